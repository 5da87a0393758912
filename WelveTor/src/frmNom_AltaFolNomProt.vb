' Maintains the prototype payroll list: each row has a three-digit key, the index of an ISPT table
' period (weekly to annual) and a description, read from the view vwPrc and written to table
' NomPrc. On load, Exhibe_Nominas fills dataset table tblCdx and binds its default view davCdx to
' grdCdx, and Cargar_Vista fills the period name column aNtab. Typing a key, choosing a period and
' pressing Enter in the description only adds or changes a row in davCdx; bolNuevoCdx decides
' which. The database is touched only when a toolbar save or print calls Grabar_Tabla, which sends
' every pending row change through dapCdx in one Update.
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.Strings

Partial Public Class frmNom_AltaFolNomProt

    ''' <summary>
    ''' Calls the base constructor and then InitializeComponent, so the controls exist before the
    ''' Load handler touches them.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Given modstrcnnBDNom and opened by Exhibe_Nominas and Leer_Cdx, then closed and disposed in
    ''' each of their Finally blocks.
    ''' </summary>
    Dim cnnBDNom As New SqlConnection
    Dim cnnBDNomPrv As New SqlConnection
    Dim cnnBDNomCom As New SqlConnection
    Dim cnnBDNomDoc As New SqlConnection
    Dim cnnBDNom2 As New SqlConnection
    Dim cnnBDNomCdx As New SqlConnection
    Dim cnnBDNomStk As New SqlConnection
    Dim cnnBDNomCdxTab As New SqlConnection
    Dim cnnBDNomPorIva As New SqlConnection
    Dim cnnBDNomfolio As New SqlConnection
    Dim cnnBDCnt As New SqlConnection
    Dim cnnBDCnt2 As New SqlConnection
    Dim cnnBDCntCdx As New SqlConnection
    Dim cnnBDCntNomCta As New SqlConnection
    Dim cnnBDCntfolio As New SqlConnection
    Dim cmdNomCta As New SqlConnection

    'Objeto para manejar la clase de texto
    Dim claImpTxt As New claseImporteAtexto

    Dim dapCnt As New SqlDataAdapter
    Dim dasCnt As New DataSet
    Dim darCnt As SqlDataReader
    Dim cmdCnt As New SqlCommand
    Dim davCnt As New DataView
    Dim strCnt As String

    ''' <summary>
    ''' Used by Leer_Cdx, which runs cmdTab as a reader to test whether a key already exists.
    ''' </summary>
    Dim dapTab As New SqlDataAdapter
    Dim cmdTab As New SqlCommand
    Dim darTab As SqlDataReader
    Dim dasTab As New DataSet
    Dim strTab As String

    ''' <summary>
    ''' Shared grid state: dasCdx table tblCdx holds the vwPrc rows and davCdx is its default view
    ''' bound to grdCdx, so rows added, edited or deleted through davCdx stay pending in dasCdx
    ''' until Grabar_Tabla writes them.
    ''' </summary>
    Dim davCdx As New DataView
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim strCdx As String
    Dim cmdCdx As New SqlCommand
    Dim darCdx As SqlDataReader

    ''' <summary>
    ''' Used only by Leer_Nomina, so that lookup does not replace the grid's dataset.
    ''' </summary>
    Dim davCdx2 As New DataView
    Dim dapCdx2 As New SqlDataAdapter
    Dim dasCdx2 As New DataSet
    Dim datCdx2 As New DataTable
    Dim strCdx2 As String
    Dim cmdCdx2 As New SqlCommand
    Dim darCdx2 As SqlDataReader

    Dim davCdxTab As New DataView
    Dim dapCdxTab As New SqlDataAdapter
    Dim dasCdxTab As New DataSet
    Dim datCdxTab As New DataTable
    Dim strCdxTab As String
    Dim cmdCdxTab As New SqlCommand
    Dim darCdxTab As SqlDataReader

    Dim dapAlm As New SqlDataAdapter
    Dim cmdAlm As New SqlCommand
    Dim darAlm As SqlDataReader
    Dim dasAlm As New DataSet
    Dim strAlm As String

    Dim dapOpe As New SqlDataAdapter
    Dim cmdOpe As New SqlCommand
    Dim darOpe As SqlDataReader
    Dim dasOpe As New DataSet
    Dim strOpe As String

    Dim dapDoc As New SqlDataAdapter
    Dim cmdDoc As New SqlCommand
    Dim darDoc As SqlDataReader
    Dim dasDoc As New DataSet
    Dim strDoc As String

    Dim dapCompras As New SqlDataAdapter
    Dim cmdCompras As New SqlCommand
    Dim darCompras As SqlDataReader
    Dim dasCompras As New DataSet
    Dim strCompras As String

    Dim dapCiudades As New SqlDataAdapter
    Dim darCiudades As SqlDataReader
    Dim cmdCiudades As New SqlCommand
    Dim strCiudades As String
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand

    Dim cmdIva As New SqlCommand
    Dim darIva As SqlDataReader
    Dim dasIva As New DataSet
    Dim dapIva As New SqlDataAdapter
    Dim strIva As String

    Dim cmdPorIva As New SqlCommand
    Dim darPorIva As SqlDataReader
    Dim dasPorIva As New DataSet
    Dim dapPorIva As New SqlDataAdapter
    Dim strPorIva As String

    Dim dapProveedores As New SqlDataAdapter
    Dim cmdProveedores As New SqlCommand
    Dim darProveedores As SqlDataReader
    Dim dasProveedores As New DataSet
    Dim strProveedores As String

    Dim dapSel As New SqlDataAdapter
    Dim cmdSel As New SqlCommand
    Dim darSel As SqlDataReader
    Dim dasSel As New DataSet
    Dim datSel As New DataTable
    Dim davSel As New DataView
    Dim strSel As String

    Dim dapGpo As New SqlDataAdapter
    Dim cmdGpo As New SqlCommand
    Dim darGpo As SqlDataReader
    Dim dasGpo As New DataSet
    Dim strGpo As String

    Dim dapCuenta As New SqlDataAdapter
    Dim cmdCuenta As New SqlCommand
    Dim darCuenta As SqlDataReader
    Dim strCuenta As String

    Dim dapPol As New SqlDataAdapter
    Dim cmdPol As New SqlCommand
    Dim darPol As SqlDataReader
    Dim strPol As String

    Dim dapNivInf As New SqlDataAdapter
    Dim cmdNivInf As New SqlCommand
    Dim darNivInf As SqlDataReader
    Dim strNivInf As String

    Dim frmImp As New frmNom_ImpReportes

    Dim bolExisteDoc As Boolean
    ''' <summary>
    ''' True while the fields hold a new row: txtCve_TextChanged then checks for a duplicate key and
    ''' Registra_EnGrid appends. A grid click sets it False, so Registra_EnGrid overwrites the
    ''' selected row instead.
    ''' </summary>
    Dim bolNuevoCdx As Boolean
    Dim bolExisteGpo As Boolean
    ''' <summary>
    ''' Set by Leer_Cdx when at least one vwPrc row has the key in txtCve.
    ''' </summary>
    Dim bolExisteTab As Boolean
    Dim bolExisteNom As Boolean
    ''' <summary>
    ''' Set by Grabar_Tabla when the save throws; toolbar button 2 reads it to keep the form open
    ''' after a failed save.
    ''' </summary>
    Dim bolError As Boolean
    Dim bolExisteAlm As Boolean
    Dim bolExisteIva As Boolean
    Dim bolExistePrv As Boolean
    Dim bolExisteIns As Boolean
    Dim bolExisteCiu As Boolean
    Dim intMensaje As Integer
    Dim Respuesta As Object
    Dim intI As Integer
    Dim intReg As Integer
    Dim intDoc As Integer
    Dim strGrupo As String
    Dim strTemporal As String
    Dim strCiu As String
    Dim strTip As String
    Dim strMon As String
    Dim strClave As String
    Dim strClaveTab As String
    Dim strMsg As String
    ''' <summary>
    ''' Holds validation texts in entries 0 to 7, filled by Msg_Error when the form loads.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim strZfac As String = "ZFACTURA"
    Dim ctrlSel(10) As CheckBox
    Dim intMax As Integer = 10
    Dim strMax As String = "010"
    Dim decIva As Decimal
    Dim decPiv As Decimal
    Dim decTca As Decimal
    Dim decCan As Decimal
    Dim decUni As Decimal
    Dim decExt As Decimal
    Dim decTotSub As Decimal
    Dim decTotIva As Decimal
    Dim decTotTot As Decimal
    Dim decCto As Decimal
    Dim decLimInf As Decimal
    Dim decLimSup As Decimal
    Dim decFij As Decimal
    Dim decPorc As Decimal
    Dim strTabIva As String
    Dim strTiv As String
    Dim strFechaG As String
    Dim decPorIva As Decimal
    Dim decTem As Decimal
    Dim decIvaIns As Decimal
    Dim decMin As Decimal
    Dim decMax As Decimal
    Dim decPes As Decimal = 0
    ''' <summary>
    ''' Row cursor for Cargar_Vista, which walks tblCdx by position.
    ''' </summary>
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim strCtaAlm As String
    Dim strCtaIva As String
    Dim strCtaPrv As String
    Dim strCtaPrv2 As String
    ''' <summary>
    ''' Period name for the chosen combo index, for example index 3 gives "Mensual". It is stored in
    ''' aNtab for display and is never sent to NomPrc.
    ''' </summary>
    Dim strTabIspt As String
    Dim strNomAlm As String
    Dim strNomIva As String
    Dim strNomPrv As String
    Dim strNomPrv2 As String
    Dim strPrm As String
    Dim strTabDes As String
    Dim strCta As String
    Dim strNom As String
    Dim strRef As String
    Dim strCon As String
    Dim decDeb As Decimal
    Dim decHab As Decimal
    Dim decDebe As Decimal
    Dim decHaber As Decimal
    Dim decDif As Decimal
    Dim decTipCam As Decimal
    Dim strNomCta As String
    Dim strCtaM123 As String
    Dim strCtaContab As String
    Dim strDesc As String
    Dim strDescX As String
    Dim strCtaContabAnt As String
    Dim strCtaContabX As String
    Dim strClavePol As String
    Dim bolExisteNivInf As Boolean
    Dim bolExisteCnt As Boolean
    Dim bolExisteRegistro As Boolean
    Dim strTabC As String
    Dim strIncFolio As String = "EXEC dbo.sp_FolioOco "
    Dim cmdFolio As New SqlCommand
    Dim strFolio As String
    Dim intFolio As Integer
    Dim intFolioCheque As Integer
    ''' <summary>
    ''' Grid row index captured when a grid row is clicked.
    ''' </summary>
    Dim intCRI As Integer
    Dim intAut As Integer
    Dim intJ As Integer
    Dim intMaxOpc As Integer = 6
    ''' <summary>
    ''' Together with intAut and intJ, input for Autoriza_opcion, which enables or disables
    ''' ctrlMenu(intJ).
    ''' </summary>
    Dim ctrlMenu(6) As MenuItem
    Dim claRegSeg As New claseRegistraSeguridad

#Region "Eventos del Form"

    ''' <summary>
    ''' Order matters: the error texts and the empty fields are set before the grid is loaded, and
    ''' Cargar_Vista must run after Exhibe_Nominas because it walks the rows loaded there.
    ''' </summary>
    Private Sub frmNom_AltaFolNomProt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Exhibir al logo
        'Procedimiento para exhibir logo
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        'Inicializa a la variable de tabla de ispt
        modClaveIns = ""

        ' Fills MsgErr; Inicializar_camposTxt then clears and disables the fields and sets new-row
        ' mode.
        Msg_Error()
        Inicializar_camposTxt()
        Exhibe_Nominas()

        ' Only txtCve is enabled afterwards; the combo and the description unlock once a full key
        ' is typed.
        Cargar_Vista()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        lblNomMes.Text = modNomMes

        txtCve.Enabled = True
        txtCve.Focus()
    End Sub

    Private Sub frmNom_AltaFolNomProt_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
    End Sub

#End Region

#Region "Menu princimal"

    ''' <summary>
    ''' Button 2 saves and closes, button 4 clears the fields, and button 6 saves and then prints
    ''' the grid.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Grabar_Tabla()
                ' After a failed save the form stays open with its pending rows, so the user can
                ' retry.
                If bolError Then Exit Sub
                Inicializar_camposTxt()
                txtCve.Enabled = True
                Me.Close()
            Case 4
                Inicializar_camposTxt()
                txtCve.Enabled = True
                txtCve.Focus()
            Case 6
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                Grabar_Tabla()
                modStaRei = ""
                strMsg = ""
                modMsg = ""

                ' The report number and the view to print are handed to frmImp through module
                ' variables, which must be set before ShowDialog.
                modRep = 23
                modDataView = davCdx
                frmImp.ShowDialog()
                txtCve.Focus()
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

                ' strMsg was cleared above, so the logged activity carries only the fixed label.
                strTipo = "R"
                strActividad = "Reporte: Nominas Prototipo " & strMsg & "  "
                Registra_seguridad()

        End Select
    End Sub

#End Region

#Region "Eventos del Registro"

    ''' <summary>
    ''' Runs on every change but acts only when the text reaches MaxLength. Pressing Enter on "7"
    ''' pads it to "007" in txtCve_KeyDown, which triggers this check when MaxLength is three.
    ''' </summary>
    Private Sub txtCve_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        If Len(txtCve.Text) = txtCve.MaxLength Then
            ' A grid click sets bolNuevoCdx False before it fills txtCve, so editing an existing
            ' row skips the duplicate lookup.
            If bolNuevoCdx = True Then
                Leer_Cdx()
                If bolExisteTab = True Then
                    Beep()
                    ErrorProv.SetError(txtCve, "Ya existe el registro")
                    txtCve.Focus()
                    Exit Sub
                End If
            End If
            ErrorProv.SetError(txtCve, "")
            ' Locking the key keeps it fixed while the rest of the row is entered;
            ' Proceso_cancelar unlocks it again.
            txtCve.Enabled = False

            txtDes.Enabled = True
            cmbTab.Enabled = True
            cmbTab.Focus()
        End If
    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' A nonzero length counts as True here, so an empty box only keeps focus.
            If Len(txtCve.Text) Then
                ' Pads with leading zeros to three characters; for example "42" becomes "042".
                txtCve.Text = StrDup(3 - Len(txtCve.Text), "0") & txtCve.Text
            Else
                txtCve.Focus()
            End If
        End If
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Enter, Tab and Escape are swallowed so they do not reach the box; navigation is handled
        ' in KeyDown.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            ' Only digits and control keys such as Backspace get through.
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Limpiar_Registro sets index 2, so a cleared form defaults strTabIspt to "Quincenal". A grid
    ''' click also fires this handler before it reads aNtab.
    ''' </summary>
    Private Sub cmbTab_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTab.SelectedIndexChanged
        If cmbTab.SelectedIndex >= 0 Then
            ' The index is compared as text because aTab stores the same digit string, for example
            ' "2".
            Select Case cmbTab.SelectedIndex.ToString
                Case "0"
                    strTabIspt = "Semanal"
                Case "1"
                    strTabIspt = "Decenal"
                Case "2"
                    strTabIspt = "Quincenal"
                Case "3"
                    strTabIspt = "Mensual"
                Case "4"
                    strTabIspt = "Anual"

            End Select
            txtDes.Focus()
        End If
        ' The annual notice also appears when a grid row with annual period 4 is clicked.
        If cmbTab.SelectedIndex = 4 Then
            MessageBox.Show("AVISO IMPORTANTE:" & vbCr & vbCr & _
                "El SAT no publica una tabla anual de Subsidio para el Empleo." & vbCr & "El sistema calculará el ISPT sin considerar el subsidio.", "Aviso importante...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        txtDes.Focus()
    End Sub

    Private Sub cmbTab_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTab.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtDes.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter commits the fields to the grid row only; nothing is written to the database here.
    ''' </summary>
    Private Sub txtDes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Proceso_Registrar()
        End If
    End Sub

    Private Sub txtDes_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            cmbTab.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Assigning the chosen key fires txtCve_TextChanged. While bolNuevoCdx is True, a key that
    ''' already exists is then flagged with the duplicate error.
    ''' </summary>
    Private Sub mnuConNomProt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConNomProt.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        modTipNom = 0
        Dim frmCon As New frmNom_ConsultarFolNomProt
        frmCon.ShowDialog()
        If modClavePro = "" Then
            txtCve.Focus()
        Else
            txtCve.Text = modClavePro
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        If grdCdx.CurrentRowIndex <> -1 Then
            ' Deleting through the view marks the row Deleted, or drops it if it was added since
            ' the last save. NomPrc loses the row only at the next Grabar_Tabla.
            davCdx.Delete(grdCdx.CurrentRowIndex)
            Finalizar_ProcesoRegistrar()
        End If
        ' Forces new-row mode again after a delete.
        bolNuevoCdx = True
    End Sub

    Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        ' Proceso_Registrar already ends with Proceso_cancelar, so the second reset only repeats
        ' the clearing.
        Proceso_Registrar()
        Proceso_cancelar()
    End Sub

    ''' <summary>
    ''' Loads the clicked row into the fields and switches to edit mode. The save and print buttons
    ''' stay disabled until the edit is committed or removed.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick, grdCdx.Click
        intCRI = grdCdx.CurrentRowIndex
        grdCdx.CurrentRowIndex = intCRI
        If davCdx.Count > 0 Then
            ' Must come before txtCve is filled, so TextChanged skips the duplicate check yet
            ' still locks the key and enables the other fields.
            bolNuevoCdx = False
            txtCve.Text = davCdx(grdCdx.CurrentRowIndex)("aCve").ToString.Trim
            ' aTab holds the combo index as a digit, so "3" selects Mensual; the line after then
            ' restores the stored name.
            cmbTab.SelectedIndex = CInt(davCdx(grdCdx.CurrentRowIndex)("aTab").ToString.Trim)
            txtDes.Text = davCdx(grdCdx.CurrentRowIndex)("aDes").ToString.Trim
            strTabIspt = davCdx(grdCdx.CurrentRowIndex)("aNtab").ToString.Trim

            grdCdx.Select(grdCdx.CurrentRowIndex)
            btnBorrar.Visible = True
            btnGrabar.Visible = True
            ActivarInactivar_Grabar(False)
        End If
    End Sub

#End Region

#Region "Manejo de datos del Grid del Formulario"

    ''' <summary>
    ''' Loads every vwPrc row into tblCdx and binds the grid to its default view. Grabar_Tabla later
    ''' calls Update on this same dataset, so the two must keep referring to one table.
    ''' </summary>
    Private Sub Exhibe_Nominas()

        Try
            dasCdx.Clear()

            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strCdx = "SELECT * FROM vwPrc "
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDNom)
            ' A fresh DataSet replaces the one cleared above, so later edits land in this new
            ' instance.
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                ' DefaultView shares rows with tblCdx, so any edit made through davCdx changes the
                ' rows that dapCdx.Update will send.
                davCdx = dasCdx.Tables("tblCdx").DefaultView

                grdCdx.DataSource = davCdx

                ' When the grid has rows, the first one is selected.
                If grdCdx.CurrentRowIndex <> -1 Then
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
    End Sub

    ''' <summary>
    ''' Reads the rows matching txtCve into davCdx2. bolExisteNom becomes True whenever Fill
    ''' finishes without an exception, because dasCdx2 was just created, so a missing key gives True
    ''' with an empty view.
    ''' </summary>
    Private Sub Leer_Nomina()
        bolExisteNom = False
        Try
            cnnBDNom2.ConnectionString = modstrcnnBDNom
            cnnBDNom2.Open()
            strCdx2 = "SELECT * FROM vwPrc WHERE aCve = @aCve"
            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDNom2)
            dapCdx2.SelectCommand.Parameters.AddWithValue("@aCve", PreparaParam(txtCve.Text))
            dasCdx2 = New DataSet
            dapCdx2.Fill(dasCdx2, "tblCdx2")
            datCdx2 = dasCdx2.Tables("tblCdx2")
            If Not dasCdx2 Is Nothing Then
                davCdx2 = New DataView

                davCdx2 = dasCdx2.Tables("tblCdx2").DefaultView

                bolExisteNom = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            dapCdx2.Dispose()
            dasCdx2.Dispose()
            cnnBDNom2.Close()
            cnnBDNom2.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills the display column aNtab from each row's aTab digit. Walks dasCdx rows by position up
    ''' to davCdx.Count, which matches only while the view is unsorted and unfiltered, as it is
    ''' right after loading.
    ''' </summary>
    Private Sub Cargar_Vista()
        If davCdx.Count > 0 Then
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                    strTabC = CStr(dr1("aTab"))
                    Select Case strTabC
                        Case "0"
                            ' Writing aNtab turns each loaded row to Modified, so the next
                            ' Grabar_Tabla also sends an UPDATE for every loaded row.
                            dr1("aNtab") = "Semanal"
                        Case "1"
                            dr1("aNtab") = "Decenal"
                        Case "2"
                            dr1("aNtab") = "Quincenal"
                        Case "3"
                            dr1("aNtab") = "Mensual"
                        Case "4"
                            dr1("aNtab") = "Anual"
                    End Select

                Catch ex2 As Exception
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns to new-row mode: clears and disables the fields, then re-enables only txtCve for the
    ''' next key.
    ''' </summary>
    Private Sub Proceso_cancelar()
        bolNuevoCdx = True
        Limpiar_Registro()
        ActivarInactivar_Registro(False)
        ' Shows save and print only when the grid has rows.
        Inicializa_Registro()
        txtCve.Enabled = True
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        txtCve.Focus()
    End Sub

    Private Sub Proceso_Registrar()
        Registra_EnGrid()
        Finalizar_ProcesoRegistrar()
    End Sub

    Private Sub Finalizar_ProcesoRegistrar()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        ActivarInactivar_Grabar(True)
        Proceso_cancelar()
    End Sub

    ''' <summary>
    ''' bolNuevoCdx picks between appending a row and overwriting the selected grid row. Either way
    ''' the change stays in davCdx until Grabar_Tabla.
    ''' </summary>
    Private Sub Registra_EnGrid()
        If bolNuevoCdx = True Then
            'Nuevo registro
            Try
                Dim drvCdx As DataRowView = davCdx.AddNew
                drvCdx.BeginEdit()

                drvCdx("aCve") = txtCve.Text.Trim
                ' Stores the combo index as text, for example "2" for Quincenal, to match the
                ' one-character NomPrc_Tab column.
                drvCdx("aTab") = cmbTab.SelectedIndex.ToString
                drvCdx("aDes") = txtDes.Text.Trim
                drvCdx("aNtab") = strTabIspt
                drvCdx.EndEdit()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        Else
            'Modificación
            Try
                ' Edits the row at the grid's current index, which grdCdx_Click loaded into the
                ' fields.
                davCdx(grdCdx.CurrentRowIndex)("aCve") = txtCve.Text.Trim
                davCdx(grdCdx.CurrentRowIndex)("aTab") = cmbTab.SelectedIndex.ToString
                davCdx(grdCdx.CurrentRowIndex)("aDes") = txtDes.Text.Trim
                davCdx(grdCdx.CurrentRowIndex)("aNtab") = strTabIspt

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
        lblReg.Text = davCdx.Count.ToString
    End Sub

    ''' <summary>
    ''' Builds insert, update and delete commands whose parameters take values from the tblCdx
    ''' columns named as their source. dapCdx.Update then runs one of them per changed row,
    ''' according to its state. Proceso_cancelar runs even after an error, but the rows keep their
    ''' pending state.
    ''' </summary>
    Private Sub Grabar_Tabla()
        bolError = False
        Try
            cnnBDNomCdx.ConnectionString = modstrcnnBDNom
            cnnBDNomCdx.Open()
            'Inserción
            Dim cmdCdxIns As New SqlCommand("Insert NomPrc " & _
                                            "(NomPrc_Cve,NomPrc_Tab,NomPrc_Des) " & _
                                            "values (@aCve,@aTab,@aDes); " & _
                                            "SELECT CAST(SCOPE_IDENTITY() AS int) AS aCon")

            ' The trailing SELECT returns the new identity as aCon; by default the adapter copies
            ' that value back into the added row, so later updates and deletes can find it.
            cmdCdxIns.Parameters.Add("@aCve", SqlDbType.Char, 3, "aCve")
            cmdCdxIns.Parameters.Add("@aTab", SqlDbType.Char, 1, "aTab")
            cmdCdxIns.Parameters.Add("@aDes", SqlDbType.Char, 80, "aDes")

            cmdCdxIns.Connection = cnnBDNomCdx
            dapCdx.InsertCommand = cmdCdxIns

            'Modificación
            Dim cmdCdxUpd As New SqlCommand("Update NomPrc Set " & _
                                             "NomPrc_Cve = @aCve, " & _
                                             "NomPrc_Tab = @aTab, " & _
                                             "NomPrc_Des = @aDes " & _
                                             "Where NomPrc_Con=@aCon")
            ' Updates and deletes match on aCon, the row's identity, not on the key, so changing
            ' the key of an existing row updates that same record.
            cmdCdxUpd.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")

            cmdCdxUpd.Parameters.Add("@aCve", SqlDbType.Char, 3, "aCve")
            cmdCdxUpd.Parameters.Add("@aTab", SqlDbType.Char, 1, "aTab")
            cmdCdxUpd.Parameters.Add("@aDes", SqlDbType.Char, 80, "aDes")

            cmdCdxUpd.Connection = cnnBDNomCdx
            dapCdx.UpdateCommand = cmdCdxUpd

            'Baja
            Dim cmdCdxDlt As New SqlCommand("Delete NomPrc Where NomPrc_Con=@aCon")
            cmdCdxDlt.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            cmdCdxDlt.Connection = cnnBDNomCdx
            dapCdx.DeleteCommand = cmdCdxDlt
            ' Deleted rows carry their original aCon, so the delete hits the loaded record; an
            ' empty change set sends nothing.
            dapCdx.Update(dasCdx, "tblCdx")
            Beep()

        Catch ex As Exception
            ' bolError lets the caller know the save failed and keep the form open.
            bolError = True
            MessageBox.Show(ex.Message)
        Finally
            dapCdx.Dispose()
            cnnBDNomCdx.Close()
            cnnBDNomCdx.Dispose()
        End Try
        Proceso_cancelar()
        txtCve.Focus()
    End Sub

    ''' <summary>
    ''' Sets bolExisteTab when at least one vwPrc row has the key in txtCve. PreparaParam turns a
    ''' blank key into DBNull, which matches no rows, so a blank key is never found.
    ''' </summary>
    Private Sub Leer_Cdx()
        Try
            bolExisteTab = False
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strTab = "SELECT * FROM vwPrc WHERE aCve = @aCve"

            cmdTab = New SqlCommand(strTab, cnnBDNom)
            cmdTab.Parameters.AddWithValue("@aCve", PreparaParam(txtCve.Text))
            dapTab.SelectCommand = New SqlCommand(strTab, cnnBDNom)
            dapTab.SelectCommand.Parameters.AddWithValue("@aCve", PreparaParam(txtCve.Text))
            darTab = cmdTab.ExecuteReader

            If darTab.HasRows = True Then
                ' One Read is enough, because only existence matters here.
                If darTab.Read Then bolExisteTab = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdTab.Dispose()
            dapTab.Dispose()
            If darTab IsNot Nothing Then darTab.Close()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The clear button stays enabled at all times; printing needs at least one row.
    ''' </summary>
    Private Sub Botones_ImprimeModifica()
        If davCdx.Count > 0 Then
            tbaPrincipal.Buttons(4).Enabled = True
            tbaPrincipal.Buttons(6).Enabled = True
        Else
            tbaPrincipal.Buttons(4).Enabled = True
            tbaPrincipal.Buttons(6).Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' strClave is three zeros, so the grid is refilled with the rows whose key is "000" and
    ''' rebound to the new view.
    ''' </summary>
    Private Sub Carga_FormatoCdx()

        strClave = StrDup(3, "0")
        Try
            dasCdx.Clear()

            cnnBDNomCdx.ConnectionString = modstrcnnBDNom
            cnnBDNomCdx.Open()
            strCdx = "SELECT * FROM vwPrc WHERE aCve  = @aCve"

            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDNomCdx)
            dapCdx.SelectCommand.Parameters.AddWithValue("@aCve", PreparaParam(strClave))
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

#End Region

#Region "Inicial y registra"

    ''' <summary>
    ''' Buttons 2 and 6 both save, so they are enabled and disabled together.
    ''' </summary>
    Private Sub ActivarInactivar_Grabar(ByVal bolValor As Boolean)
        tbaPrincipal.Buttons(2).Enabled = bolValor
        tbaPrincipal.Buttons(6).Enabled = bolValor
    End Sub

    Private Sub Inicializa_Registro()
        ActivarInactivar_BotonesRegistro(False)
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If
    End Sub

    Private Sub Inicializar_camposTxt()
        Limpiar_Registro()
        ActivarInactivar_Registro(False)

        ErrorProv.SetError(txtCve, "")
        bolNuevoCdx = True
    End Sub

    ''' <summary>
    ''' Setting index 2 fires cmbTab_SelectedIndexChanged, which resets strTabIspt to "Quincenal".
    ''' </summary>
    Private Sub Limpiar_Registro()
        txtCve.Text = ""
        txtDes.Text = ""
        cmbTab.SelectedIndex = 2
        strTabDes = ""
    End Sub

    Private Sub ActivarInactivar_Registro(ByVal bolValor As Boolean)
        txtCve.Enabled = bolValor
        cmbTab.Enabled = bolValor
        txtDes.Enabled = bolValor
    End Sub

    Private Sub ActivarInactivar_BotonesRegistro(ByVal bolValor As Boolean)
        btnBorrar.Visible = bolValor
        btnGrabar.Visible = bolValor
    End Sub

#End Region

#Region "Mensajes"

    Private Sub Msg_Error()
        'Mensajes de Errores
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Solo números"
        MsgErr(3) = "Solo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub

    ''' <summary>
    ''' Builds an SQL literal: a blank string gives NULL, and "a'b" becomes "'a''b'" because each
    ''' quote is doubled.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    ''' <summary>
    ''' Returns a trimmed value for command parameters, or DBNull when it is blank, so an empty key
    ''' is sent as NULL and not as spaces.
    ''' </summary>
    Private Function PreparaParam(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            Return DBNull.Value
        Else
            Return strValor.Trim
        End If
    End Function

    ''' <summary>
    ''' intMensaje must be set first; for case 1 the user's Yes or No answer is left in Respuesta.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje

            Case 1 'Borrar
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case 2 'No se puede borrar opción
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub

#End Region

#Region "Manejo de Seguridad"

    Private Sub Carga_controles()

    End Sub

    ''' <summary>
    ''' Mid is 1-based, so intAut selects one character of modOpciones. For example, with "101" and
    ''' intAut 2 the character is "0" and ctrlMenu(intJ) is disabled.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

#End Region

End Class
