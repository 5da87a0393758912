' Maintains the vacation and aguinaldo table stored in NomVac, with one row per year of service
' (two-digit key aCve) holding vacation days, aguinaldo and prima. Rows are read from view vwVac
' into DataSet table tblCdx and shown through davCdx in grdCdx. They are edited only in memory,
' then written back in one batch by Grabar_Tabla through the insert, update and delete commands of
' dapCdx. bolNuevoCdx decides whether Registra_EnGrid appends a row or overwrites the grid's
' current row, while decVac, decAgu and decPri carry the values between the input boxes and the
' grid. Toolbar button 10 fills years 1 to 50 automatically, and button 12 marks every row deleted
' until the next save.
Imports System.Math
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine

Public Class frmNom_AltaTabAguVac
    Private claExhibeLogo As New claseExhibeLogo

    Private cnnBDNom, cnnBDNomPrv, cnnBDNomCom, cnnBDNomDoc, cnnBDNomCdx, cnnBDNomStk As New SqlClient.SqlConnection
    Private cnnBDNomCdxTab, cnnBDNomPorIva, cnnBDNomfolio As New SqlClient.SqlConnection
    Private claImpTxt As New claseImporteAtexto

    Private dapCnt As New SqlClient.SqlDataAdapter
    Private dasCnt As New DataSet
    Private darCnt As SqlClient.SqlDataReader
    Private cmdCnt As New SqlClient.SqlCommand
    Private davCnt As New DataView
    Private strCnt As String

    Private dapTab As New SqlClient.SqlDataAdapter
    Private cmdTab As New SqlClient.SqlCommand
    Private darTab As SqlClient.SqlDataReader
    Private dasTab As New DataSet
    Private strTab As String

    ''' <summary>
    ''' View bound to grdCdx. Carga_FormatoCdx and Exhibe_Cdx replace it with the DefaultView of
    ''' table tblCdx rather than refilling it, so every method reads whichever instance is current.
    ''' </summary>
    Private davCdx As New DataView
    Private dapCdx As New SqlClient.SqlDataAdapter
    ''' <summary>
    ''' Holds table tblCdx, whose columns aCon, aCve, aVac, aAgu and aPri are read by the grid code
    ''' and mapped to parameters in Grabar_Tabla.
    ''' </summary>
    Private dasCdx As New DataSet
    Private datCdx As New DataTable
    Private strCdx As String
    Private cmdCdx As New SqlClient.SqlCommand
    Private darCdx As SqlClient.SqlDataReader

    Private davCdx2 As New DataView
    Private dapCdx2 As New SqlClient.SqlDataAdapter
    Private dasCdx2 As New DataSet
    Private datCdx2 As New DataTable
    Private strCdx2 As String
    Private cmdCdx2 As New SqlClient.SqlCommand
    Private darCdx2 As SqlClient.SqlDataReader

    Private davCdxTab As New DataView
    Private dapCdxTab As New SqlClient.SqlDataAdapter
    Private dasCdxTab As New DataSet
    Private datCdxTab As New DataTable
    Private strCdxTab As String
    Private cmdCdxTab As New SqlClient.SqlCommand
    Private darCdxTab As SqlClient.SqlDataReader

    Private dapAlm As New SqlClient.SqlDataAdapter
    Private cmdAlm As New SqlClient.SqlCommand
    Private darAlm As SqlClient.SqlDataReader
    Private dasAlm As New DataSet
    Private strAlm As String

    Private dapOpe As New SqlClient.SqlDataAdapter
    Private cmdOpe As New SqlClient.SqlCommand
    Private darOpe As SqlClient.SqlDataReader
    Private dasOpe As New DataSet
    Private strOpe As String

    Private dapDoc As New SqlClient.SqlDataAdapter
    Private cmdDoc As New SqlClient.SqlCommand
    Private darDoc As SqlClient.SqlDataReader
    Private dasDoc As New DataSet
    Private strDoc As String

    Private dapCompras As New SqlClient.SqlDataAdapter
    Private cmdCompras As New SqlClient.SqlCommand
    Private darCompras As SqlClient.SqlDataReader
    Private dasCompras As New DataSet
    Private strCompras As String

    Private dapCiudades As New SqlClient.SqlDataAdapter
    Private darCiudades As SqlClient.SqlDataReader
    Private cmdCiudades As New SqlClient.SqlCommand
    Private strCiudades As String

    Private strDatos As String
    Private cmdDatos As New SqlClient.SqlCommand

    Private cmdIva As New SqlClient.SqlCommand
    Private darIva As SqlClient.SqlDataReader
    Private dasIva As New DataSet
    Private dapIva As New SqlClient.SqlDataAdapter
    Private strIva As String

    Private cmdPorIva As New SqlClient.SqlCommand
    Private darPorIva As SqlClient.SqlDataReader
    Private dasPorIva As New DataSet
    Private dapPorIva As New SqlClient.SqlDataAdapter
    Private strPorIva As String

    Private dapProveedores As New SqlClient.SqlDataAdapter
    Private cmdProveedores As New SqlClient.SqlCommand
    Private darProveedores As SqlClient.SqlDataReader
    Private dasProveedores As New DataSet
    Private strProveedores As String

    Private dapSel As New SqlClient.SqlDataAdapter
    Private cmdSel As New SqlClient.SqlCommand
    Private darSel As SqlClient.SqlDataReader
    Private dasSel As New DataSet
    Private datSel As New DataTable
    Private davSel As New DataView
    Private strSel As String

    Private dapGpo As New SqlClient.SqlDataAdapter
    Private cmdGpo As New SqlClient.SqlCommand
    Private darGpo As SqlClient.SqlDataReader
    Private dasGpo As New DataSet
    Private strGpo As String
    Private frmImp As New frmNom_ImpReportes

    Private bolExisteDoc As Boolean
    ''' <summary>
    ''' True makes Registra_EnGrid add a new row and makes txtRen_TextChanged check the database for
    ''' the key. False makes Registra_EnGrid overwrite the grid's current row. Registra_EnGrid and
    ''' Inicializar_camposTxt set it back to True.
    ''' </summary>
    Private bolNuevoCdx As Boolean
    Private bolExisteGpo As Boolean
    ''' <summary>
    ''' Set by Leer_Cdx: True when vwVac already has a row for strAno.
    ''' </summary>
    Private bolExisteTab As Boolean
    Private bolError As Boolean
    Private bolExisteAlm, bolExisteIva, bolExistePrv, bolExisteIns, bolExisteCiu As Boolean
    Private intMensaje As Integer
    Private Respuesta
    Private intI As Integer
    Private intReg As Integer
    ''' <summary>
    ''' intAno is the loop counter of the automatic fill, and Asigna_Vacaciones reads it directly
    ''' rather than taking a parameter.
    ''' </summary>
    Private intDoc, intAno As Integer

    Private strGrupo, strTemporal, strCiu, strTip, strMon As String
    Private strClave, strClaveTab As String
    Private strMsg As String
    Private MsgErr(10) As String
    Private strZfac As String = "ZFACTURA"

    Private ctrlSel(10) As CheckBox
    Private intMax As Integer = 10
    Private strMax As String = "010"

    Private decIva, decPiv, decTca, decCan, decUni, decExt As Decimal
    Private decTotSub, decTotIva, decTotTot As Decimal
    ''' <summary>
    ''' decVac, decAgu and decPri hold the row being entered; the LostFocus, KeyDown and grid click
    ''' handlers fill them and Registra_EnGrid copies them into the row.
    ''' </summary>
    Private decCto, decVac, decAgu, decPri As Decimal
    Private strTabIva, strTiv, strFechaG As String
    Private decPorIva, decTem As Decimal

    Private decIvaIns, decMin, decMax As Decimal
    Private decPes As Decimal = 0

    Private dr1, dr2 As DataRow

    Private strCtaAlm, strCtaIva, strCtaPrv, strCtaPrv2 As String
    Private strTabIspt As String
    Private strNomAlm, strNomIva, strNomPrv, strNomPrv2 As String
    Private strPrm, strAno, strCta, strNom, strRef, strCon As String
    Private decDeb, decHab, decDebe, decHaber, decDif, decTipCam As Decimal

    Private cnnBDCnt, cnnBDCnt2, cnnBDCntCdx, cnnBDCntNomCta As New SqlClient.SqlConnection
    Private cnnBDCntfolio As New SqlClient.SqlConnection
    Private cmdNomCta As New SqlClient.SqlConnection
    Private strNomCta, strCtaM123, strCtaContab, strDesc, strDescX, strCtaContabAnt, strCtaContabX, strClavePol As String
    Private bolExisteNivInf, bolExisteCnt, bolExisteRegistro As Boolean

    Private dapCuenta As New SqlClient.SqlDataAdapter
    Private cmdCuenta As New SqlCommand
    Private darCuenta As SqlDataReader
    Private strCuenta As String

    Private dapPol As New SqlClient.SqlDataAdapter
    Private cmdPol As New SqlCommand
    Private darPol As SqlDataReader
    Private strPol As String

    Private dapNivInf As New SqlClient.SqlDataAdapter
    Private cmdNivInf As New SqlCommand
    Private darNivInf As SqlDataReader
    Private strNivInf As String

    Private strIncFolio As String = "EXEC dbo.sp_FolioOco "
    Private cmdFolio As New SqlClient.SqlCommand
    Private strFolio As String
    Private intFolio, intFolioCheque, intCRI As Integer

    Private intAut, intJ As Integer
    Private intMaxOpc As Integer = 6
    ''' <summary>
    ''' intMaxOpc is 6, so the array has seven elements, indexes 0 to 6, addressed by intJ in
    ''' Autoriza_opcion.
    ''' </summary>
    Private ctrlMenu(intMaxOpc) As MenuItem

    Private claRegSeg As New claseRegistraSeguridad

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Carga_FormatoCdx runs first, and then Exhibe_TablaVacAgu replaces its DataSet with one
    ''' holding every row ordered by key. Verifica_Botones runs after that so the Save, Print and
    ''' Delete-table buttons reflect the loaded row count.
    ''' </summary>
    Private Sub frmNom_AltaTabAguVac_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        modClaveIns = ""

        Msg_Error()

        Inicializar_Campos()
        Carga_FormatoCdx()
        btnBorrar.Visible = False
        btnGrabar.Visible = False

        lblNomMes.Text = modNomMes
        Exhibe_TablaVacAgu()
        Verifica_Botones()

        txtRen.Focus()
    End Sub

    Private Sub frmNom_AltaTabAguVac_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' The case numbers are toolbar button indexes and must match the indexes enabled in
        ' Verifica_Botones, Botones_ImprimeModifica and ActivarInactivar_Grabar.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                ' Save runs Grabar_Tabla, then resets the form and closes it.
                Grabar_Tabla()
                Proceso_cancelar()
                Me.Close()
            Case 4
                Proceso_cancelar()
                Me.Close()

            Case 6		    'Imprimir
                Cursor.Current = Cursors.WaitCursor
                modStaRei = ""
                strMsg = ""
                modRep = 11
                ' The report form receives the view itself, so it prints the rows as the grid
                ' currently shows them, including changes not yet saved.
                modDataView = davCdx

                frmImp.ShowDialog()
                txtRen.Focus()
                Cursor.Current = Cursors.Default

                strTipo = "R"
                ' strMsg is cleared before the dialog, so the logged activity text carries only
                ' what is in strMsg after the dialog returns.
                strActividad = "Reporte: Tabla Vacaciones y Aguinaldo " + strMsg + "  "
                Registra_seguridad()

            Case 10
                Respuesta = MessageBox.Show("Crear tabla automáticamente?", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                If Respuesta = vbYes Then
                    ' Empty default boxes fall back to the module values mdecAgu and mdecPri;
                    ' otherwise CDec parses the box, which the LostFocus handlers have already
                    ' reformatted as a number.
                    If Len(txtCntAgu.Text) = 0 Then
                        decAgu = mdecAgu
                    Else
                        decAgu = CDec(txtCntAgu.Text)
                    End If
                    If Len(txtCntPri.Text) = 0 Then
                        decPri = mdecPri
                    Else
                        decPri = CDec(txtCntPri.Text)
                    End If

                    ' One connection stays open for all 50 Leer_Cdx calls; Leer_Cdx does not open
                    ' it itself.
                    cnnBDNom.ConnectionString = modstrcnnBDNom
                    cnnBDNom.Open()

                    For intAno = 1 To 50
                        ' Left-pads to two digits to match the Char(2) key: intAno 7 gives "07"
                        ' and 12 gives "12".
                        strAno = StrDup(2 - Len(intAno.ToString()), "0") + intAno.ToString()
                        Leer_Cdx()
                        ' Passes the database result into Existe_AnoEnGrid. The grid decides
                        ' first: a live row with that key blocks the year, and a deleted row with
                        ' that key lets it be recreated. For example, if "05" is saved but was
                        ' deleted in the grid, a new "05" row is added.
                        If Not Existe_AnoEnGrid(strAno, bolExisteTab) Then
                            bolNuevoCdx = True
                            ' Every generated row gets the vacation days from Asigna_Vacaciones
                            ' and the same aguinaldo and prima defaults read above.
                            Asigna_Vacaciones()
                            Registra_EnGrid()
                        End If
                    Next

                    Verifica_Botones()
                    cnnBDNom.Close()
                    cnnBDNom.Dispose()
                End If

            Case 12
                Respuesta = MessageBox.Show("Desea Borrar la Tabla?", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                If Respuesta = vbYes Then
                    ' The DataView drops deleted rows, so deleting index 0 repeatedly walks
                    ' through all of them. The loop end is computed once, before any delete, so it
                    ' runs exactly the original row count times.
                    grdCdx.CurrentRowIndex = 0
                    For intI = 0 To davCdx.Count - 1
                        davCdx.Delete(0)
                    Next
                    Verifica_Botones()
                    ' Save is re-enabled so the pending deletes can be sent to NomVac; nothing is
                    ' removed from the database until then.
                    tbaPrincipal.Buttons(2).Enabled = True
                End If
        End Select
    End Sub

    Private Sub Asigna_Vacaciones()
        ' Maps years of service to vacation days: 6, 8 and 10 for years 1 to 3, then 12 for years
        ' 4 to 8, rising by 2 every five years up to 30 for years 49 and 50. For example, year 17
        ' falls in 14 To 18 and gives 16. Outside 1 to 50, decVac keeps its previous value.
        Select Case intAno
            Case 1
                decVac = 6
            Case 2
                decVac = 8
            Case 3
                decVac = 10
            Case 4 To 8
                decVac = 12
            Case 9 To 13
                decVac = 14
            Case 14 To 18
                decVac = 16
            Case 19 To 23
                decVac = 18
            Case 24 To 28
                decVac = 20
            Case 29 To 33
                decVac = 22
            Case 34 To 38
                decVac = 24
            Case 39 To 43
                decVac = 26
            Case 44 To 48
                decVac = 28
            Case 49 To 50
                decVac = 30
        End Select
    End Sub

    Private Sub txtRen_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRen.TextChanged
        ' Acts only once the key box is full; padding in txtRen_KeyDown and the key assignment in
        ' grdCdx_Click both reach here through the text change.
        If Len(txtRen.Text) = txtRen.MaxLength Then
            strAno = txtRen.Text
            ' Only new entries are checked, and only against the database through Leer_Cdx, which
            ' needs cnnBDNom opened around it.
            If bolNuevoCdx Then
                cnnBDNom.ConnectionString = modstrcnnBDNom
                cnnBDNom.Open()
                Leer_Cdx()
                cnnBDNom.Close()
                cnnBDNom.Dispose()
                If bolExisteTab = True Then
                    Beep()
                    ErrorProv.SetError(txtRen, "Ya existe el año")
                    txtRen.Focus()
                    Exit Sub
                End If
            End If
            ErrorProv.SetError(txtRen, "")
            txtRen.Enabled = False
            ' ActivarInactivar_Registro clears the detail boxes before enabling them, so the
            ' defaults must be copied in afterwards. When grdCdx_Click sets the key, it writes the
            ' row's own values after this handler returns.
            ActivarInactivar_Registro(True)
            txtLimSup.Text = txtCntAgu.Text
            txtFij.Text = txtCntPri.Text
            txtLimInf.Focus()
        End If
    End Sub
    Private Sub txtRen_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRen.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtRen.Text) <> 0 Then
                ' Left-pads a one-digit key, so "5" becomes "05"; a key that already has two
                ' digits gets an empty prefix.
                txtRen.Text = StrDup(2 - Len(txtRen.Text), "0") + txtRen.Text
            Else
                txtRen.Focus()
            End If
        End If
    End Sub
    Private Sub txtRen_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRen.KeyPress
        ' Enter, Tab and Escape are swallowed here because KeyDown and KeyUp already act on them.
        ' Apart from those, only digits and control characters reach the box.
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtLimInf_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLimInf.LostFocus
        Try
            ' CDec parses with the current culture; text it rejects, including an empty box,
            ' becomes 0 and is shown as 0.00.
            decVac = CDec(txtLimInf.Text)
        Catch ex As Exception
            decVac = 0
        End Try
        txtLimInf.Text = Format(decVac, "#,##0.00")
    End Sub
    Private Sub txtLimSup_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLimSup.LostFocus
        Try
            decAgu = CDec(txtLimSup.Text)
        Catch ex As Exception
            decAgu = 0
        End Try
        txtLimSup.Text = Format(decAgu, "#,##0.00")
    End Sub
    ''' <summary>
    ''' Prima is parsed on Enter or Down, not on LostFocus, and either key also registers the row.
    ''' btnGrabar parses it the same way. Unparseable text becomes 0.
    ''' </summary>
    Private Sub txtFij_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFij.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decPri = CDec(txtFij.Text)
            Catch ex As Exception
                decPri = 0
            End Try
            ' Prima is shown with four decimals, unlike the two used for the other amounts.
            txtFij.Text = Format(decPri, "#,##0.0000")
            Proceso_Registrar()
        End If
    End Sub
    Private Sub txtFij_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFij.KeyPress
        ' Allows digits, control characters, the point and the minus sign, so a negative prima can
        ' be typed.
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtFij_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFij.KeyUp
        ' Escape or Up steps focus back to the aguinaldo box.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtLimSup.Focus()
        End If
    End Sub

    Private Sub txtCntAgu_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCntAgu.LostFocus
        Try
            ' mdecAgu and mdecPri are the defaults reused by the automatic fill, by
            ' txtRen_TextChanged through the box text, and by Inicializar_camposTxt.
            mdecAgu = CDec(txtCntAgu.Text)
        Catch ex As Exception
            mdecAgu = 0
        End Try
        txtCntAgu.Text = Format(mdecAgu, "#,##0.00")
    End Sub
    Private Sub txtCntPri_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCntPri.LostFocus
        Try
            mdecPri = CDec(txtCntPri.Text)
        Catch ex As Exception
            mdecPri = 0
        End Try
        txtCntPri.Text = Format(mdecPri, "#,##0.00")
    End Sub
    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        ' CurrentRowIndex is -1 when the grid has no current row, in which case nothing is deleted
        ' but the form still returns to new-entry mode.
        If Not grdCdx.CurrentRowIndex = -1 Then
            davCdx.Delete(grdCdx.CurrentRowIndex)
            Finalizar_ProcesoRegistrar()
        End If
        bolNuevoCdx = True
    End Sub
    Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        Try
            ' Only the prima is parsed here; vacation days and aguinaldo use whatever the last
            ' LostFocus of their boxes stored in decVac and decAgu.
            decPri = CDec(txtFij.Text)
        Catch ex As Exception
            decPri = 0
        End Try
        Proceso_Registrar()
    End Sub
    Private Sub Verifica_Botones()
        ' Save, Print and Delete-table (indexes 2, 6 and 12) are usable only while the view shows
        ' at least one row.
        If davCdx.Count > 0 Then
            tbaPrincipal.Buttons(2).Enabled = True
            tbaPrincipal.Buttons(6).Enabled = True
            tbaPrincipal.Buttons(12).Enabled = True
        Else
            tbaPrincipal.Buttons(2).Enabled = False
            tbaPrincipal.Buttons(6).Enabled = False
            tbaPrincipal.Buttons(12).Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Handles both click and double click. Reassigning CurrentRowIndex to itself re-applies the
    ''' row that was clicked before it is read.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick
        intCRI = grdCdx.CurrentRowIndex
        grdCdx.CurrentRowIndex = intCRI

        If davCdx.Count > 0 Then
            ' Set before the key is written to txtRen, so the TextChanged it triggers skips the
            ' duplicate-key check and Registra_EnGrid later edits this row instead of adding one.
            bolNuevoCdx = False

            txtRen.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aCve").ToString().Trim()
            strAno = txtRen.Text

            decVac = davCdx.Item(grdCdx.CurrentRowIndex).Item("aVac")
            decAgu = davCdx.Item(grdCdx.CurrentRowIndex).Item("aAgu")
            decPri = davCdx.Item(grdCdx.CurrentRowIndex).Item("aPri")

            txtLimInf.Text = Format(decVac, "#,##0.00")
            txtLimSup.Text = Format(decAgu, "#,##0.00")
            txtFij.Text = Format(decPri, "#,##0.0000")

            grdCdx.Select(grdCdx.CurrentRowIndex)
            btnBorrar.Visible = True
            btnGrabar.Visible = True
            ' Save and Print stay disabled while a row is open for editing;
            ' Finalizar_ProcesoRegistrar re-enables them.
            ActivarInactivar_Grabar(False)

        End If
    End Sub

    Private Sub Proceso_cancelar()
        txtRen.Enabled = False
        ActivarInactivar_Registro(False)
        ' Carga_FormatoCdx clears the DataSet, so any edits not yet saved leave the grid.
        Carga_FormatoCdx()
        Inicializar_Campos()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        txtRen.Focus()
    End Sub
    Private Sub Proceso_Registrar()
        ' Registra_EnGrid must run before the reset, because Finalizar_ProcesoRegistrar clears the
        ' boxes and re-enables the key box for the next entry.
        Registra_EnGrid()
        Finalizar_ProcesoRegistrar()
    End Sub

    Private Sub Finalizar_ProcesoRegistrar()
        Inicializar_Registro()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        ActivarInactivar_Grabar(True)
        txtRen.Focus()
    End Sub
    Private Sub Exhibe_TablaVacAgu()
        Inicializar_Tabla()
        Exhibe_Cdx()
        txtRen.Focus()
    End Sub

    Private Sub Registra_EnGrid()
        Dim objFila As DataRowView

        ' AddNew plus BeginEdit/EndEdit commits a complete new row to the view, which appears in
        ' the grid as Added until saved.
        If bolNuevoCdx Then
            Try
                objFila = davCdx.AddNew()
                objFila.BeginEdit()
                objFila.Item("aCve") = strAno
                objFila.Item("aVac") = decVac
                objFila.Item("aAgu") = decAgu
                objFila.Item("aPri") = decPri
                objFila.EndEdit()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        Else
            Try
                ' Edits the grid's current row in place, including its key, so a changed key is
                ' not checked for duplicates here.
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aCve") = strAno
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aVac") = decVac
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aAgu") = decAgu
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aPri") = decPri
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
        lblReg.Text = davCdx.Count.ToString()
        ' Always returns to insert mode, so each edit of an existing row needs a fresh grid click.
        bolNuevoCdx = True
    End Sub
    Private Sub Grabar_Tabla()
        Try
            cnnBDNomCdx.ConnectionString = modstrcnnBDNom
            cnnBDNomCdx.Open()

            ' The adapter sends each Added row through this insert, each Modified row through the
            ' update and each Deleted row through the delete, taking parameter values from the
            ' columns named in Parameters.Add. The insert sends no aCon.
            Dim icmdInsertaCdx As New SqlCommand("Insert NomVac (NomVac_Cve,NomVac_Vac,NomVac_Agu,NomVac_Pri) values (@aCve,@aVac,@aAgu,@aPri)")
            icmdInsertaCdx.Parameters.Add("@aCve", SqlDbType.Char, 2, "aCve")
            icmdInsertaCdx.Parameters.Add("@aVac", SqlDbType.Decimal, 9, "aVac")
            icmdInsertaCdx.Parameters.Add("@aAgu", SqlDbType.Decimal, 9, "aAgu")
            icmdInsertaCdx.Parameters.Add("@aPri", SqlDbType.Decimal, 9, "aPri")
            icmdInsertaCdx.Connection = cnnBDNomCdx
            dapCdx.InsertCommand = icmdInsertaCdx

            ' Rows are matched by aCon, so the key aCve can itself be changed by an update.
            Dim ucmdActualizaCdx As New SqlCommand("Update NomVac Set NomVac_Cve = @aCve, NomVac_Vac = @aVac, NomVac_Agu = @aAgu, NomVac_Pri = @aPri Where NomVac_Con=@aCon")
            ucmdActualizaCdx.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            ucmdActualizaCdx.Parameters.Add("@aCve", SqlDbType.Char, 2, "aCve")
            ucmdActualizaCdx.Parameters.Add("@aVac", SqlDbType.Decimal, 9, "aVac")
            ucmdActualizaCdx.Parameters.Add("@aAgu", SqlDbType.Decimal, 9, "aAgu")
            ucmdActualizaCdx.Parameters.Add("@aPri", SqlDbType.Decimal, 9, "aPri")
            ucmdActualizaCdx.Connection = cnnBDNomCdx
            dapCdx.UpdateCommand = ucmdActualizaCdx

            Dim dcmdBorraCdx As New SqlCommand("Delete NomVac Where NomVac_Con=@aCon")
            dcmdBorraCdx.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            dcmdBorraCdx.Connection = cnnBDNomCdx
            dapCdx.DeleteCommand = dcmdBorraCdx

            ' Only rows whose state is Added, Modified or Deleted in tblCdx are sent; unchanged
            ' rows produce no command.
            dapCdx.Update(dasCdx, "tblCdx")
            Beep()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            dapCdx.Dispose()
            cnnBDNomCdx.Close()
            cnnBDNomCdx.Dispose()
        End Try

        ' Runs even after a failed update, once the message is shown, and Carga_FormatoCdx then
        ' clears the DataSet the rows were in.
        Proceso_cancelar()
        Inicializar_Tabla()
        txtRen.Focus()
    End Sub
    Private Sub Exhibe_Cdx()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            ' Loads every row ordered by key into a fresh DataSet, replacing the one
            ' Carga_FormatoCdx filled.
            strCdx = "SELECT * FROM vwVac  ORDER BY aCve"
            dapCdx.SelectCommand() = New SqlClient.SqlCommand(strCdx, cnnBDNom)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")

            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                grdCdx.DataSource = davCdx

                ' With at least one row loaded, the grid has a current row, so the first row is
                ' selected.
                If Not grdCdx.CurrentRowIndex = -1 Then
                    grdCdx.CurrentRowIndex = 0
                    grdCdx.Select(0)
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try

        ' Refreshes Cancel and Print from the new row count.
        Botones_ImprimeModifica()
    End Sub
    Private Sub Leer_Cdx()
        Try
            bolExisteTab = False
            ' Uses the caller's open cnnBDNom and a parameter with the trimmed key, and only reads
            ' whether a row exists.
            strTab = "SELECT * FROM vwVac WHERE aCve = @aCve"
            cmdTab = New SqlClient.SqlCommand(strTab, cnnBDNom)
            cmdTab.Parameters.AddWithValue("@aCve", strAno.Trim())
            dapTab.SelectCommand() = New SqlClient.SqlCommand(strTab, cnnBDNom)
            darTab = cmdTab.ExecuteReader()
            If darTab.HasRows Then
                If darTab.Read Then
                    bolExisteTab = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdTab.Dispose()
            dapTab.Dispose()
            If Not darTab Is Nothing Then
                ' The reader is closed on every path, because the automatic fill runs this again
                ' on the same connection and a connection cannot take a new command while a reader
                ' is open on it.
                darTab.Close()
            End If
        End Try
    End Sub

    Private Function Existe_AnoEnGrid(ByVal strValor As String, ByVal bolEnBD As Boolean) As Boolean
        ' A year shown in the grid exists; a saved year whose row is marked deleted does not.
        Dim objRow As DataRow
        ' Walks the table rather than the view, because deleted rows are hidden from the view but
        ' still hold their original key.
        For Each objRow In davCdx.Table.Rows
            If objRow.RowState = DataRowState.Deleted Then
                If objRow("aCve", DataRowVersion.Original).ToString().Trim() = strValor Then
                    bolEnBD = False
                End If
            ElseIf objRow("aCve").ToString().Trim() = strValor Then
                Return True
            End If
        Next
        ' bolEnBD is ByVal, so the change made above affects only this return value and not the
        ' caller's bolExisteTab.
        Return bolEnBD
    End Function

    Private Sub Botones_ImprimeModifica()
        ' Cancel (index 4) is enabled in both branches; only Print depends on there being rows.
        If davCdx.Count > 0 Then
            tbaPrincipal.Buttons(4).Enabled = True
            tbaPrincipal.Buttons(6).Enabled = True
        Else
            tbaPrincipal.Buttons(4).Enabled = True
            tbaPrincipal.Buttons(6).Enabled = False
        End If
    End Sub

    Private Sub Carga_FormatoCdx()
        ' Key "00" is never produced by the entry box, whose padded keys start at "0" plus a
        ' digit, or by the automatic fill, which starts at "01". The query therefore gives the
        ' grid the view's columns while holding only rows keyed "00".
        strClave = StrDup(2, "0")
        Try
            ' Clear empties every table in the DataSet, discarding pending changes along with the
            ' rows.
            dasCdx.Clear()

            cnnBDNomCdx.ConnectionString = modstrcnnBDNom
            cnnBDNomCdx.Open()

            ' The key is built into the SQL text by PreparaStr, which quotes it and doubles any
            ' single quote.
            strCdx = "SELECT * FROM vwVac WHERE aCve  = " + PreparaStr(strClave)
            dapCdx.SelectCommand() = New SqlClient.SqlCommand(strCdx, cnnBDNomCdx)
            dapCdx.Fill(dasCdx, "tblCdx")

            davCdx = New DataView
            davCdx = dasCdx.Tables("tblCdx").DefaultView
            grdCdx.DataSource = davCdx

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            dapCdx.Dispose()
            cnnBDNomCdx.Close()
            cnnBDNomCdx.Dispose()
        End Try
    End Sub

    Private Sub Inicializar_Registro()
        ' Re-enables and empties the key box for the next entry; ActivarInactivar_Registro also
        ' clears and disables the detail boxes.
        txtRen.Enabled = True
        txtRen.Text = ""
        ActivarInactivar_Registro(False)
    End Sub

    Private Sub ActivarInactivar_Grabar(ByVal bolValor As Boolean)
        ' Save and Print (indexes 2 and 6) are switched together.
        tbaPrincipal.Buttons(2).Enabled = bolValor
        tbaPrincipal.Buttons(6).Enabled = bolValor
    End Sub

    ''' <summary>
    ''' Used on load, and from Proceso_cancelar after the table reload. It leaves the key box
    ''' disabled, whereas Inicializar_Tabla re-enables it.
    ''' </summary>
    Private Sub Inicializar_Campos()
        Inicializar_camposTxt()
        txtRen.Enabled = False
        ActivarInactivar_Registro(False)
        Inicializa_Registro()
    End Sub

    Private Sub Inicializar_Tabla()
        txtRen.Enabled = True
        ActivarInactivar_Registro(False)
        Inicializa_Registro()
        txtRen.Focus()
    End Sub

    Private Sub Inicializa_Registro()
        ActivarInactivar_BotonesRegistro(False)
        ' Hides the row buttons and enables Save and Print only when the current view has rows.
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If
    End Sub

    Private Sub Inicializar_camposTxt()
        txtRen.Text = ""
        ' Shows the module defaults and resets to insert mode, so the next key typed starts a new
        ' row.
        txtCntAgu.Text = Format(mdecAgu, "#,##0.00")
        txtCntPri.Text = Format(mdecPri, "#,##0.00")
        Limpiar_Registro()
        lblReg.Text = ""
        ErrorProv.SetError(txtRen, "")
        bolNuevoCdx = True
    End Sub

    Private Sub ActivarInactivar_Registro(ByVal bolValor As Boolean)
        Limpiar_Registro()
        txtLimInf.Enabled = bolValor
        txtLimSup.Enabled = bolValor
        txtFij.Enabled = bolValor
    End Sub
    Private Sub Limpiar_Registro()
        txtLimInf.Text = ""
        txtLimSup.Text = ""
        txtFij.Text = ""
    End Sub
    Private Sub ActivarInactivar_BotonesRegistro(ByVal bolValor As Boolean)
        btnBorrar.Visible = bolValor
        btnGrabar.Visible = bolValor
    End Sub

    Private Sub Msg_Error()
        ' Fills indexes 0 to 7 of MsgErr; indexes 8 to 10 stay Nothing.
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Solo números"
        MsgErr(3) = "Solo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' A blank value becomes the unquoted word NULL. Otherwise single quotes are doubled and
        ' the trimmed text is wrapped in quotes, so a'b becomes 'a''b'.
        If strValor.Trim = "" Then
            Return ("NULL")
        End If
        strValor = Replace(strValor, Chr(39), Chr(39) + Chr(39))
        Return (Chr(39) + strValor.Trim + Chr(39))
    End Function
    Private Sub Exhibe_mensaje()
        ' Case 1 leaves the Yes/No answer in Respuesta for the caller; case 2 only informs, and
        ' any other value shows nothing.
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub

    Private Sub Carga_controles()
    End Sub

    Private Sub Autoriza_opcion()
        ' Mid is 1-based, so intAut picks the flag at that position in modOpciones; only "1"
        ' enables menu item intJ, and a position past the end reads "" and disables it.
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub
End Class
