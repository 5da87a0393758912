' Lets the user review employee movement rows from the vwAbm view, correct the movement date and
' the aSueDia and aSueInt amounts of one row at a time, mark rows for deletion, and write every
' pending change to the NomAbm table. Load fills the grid, and carga_Vista then writes a display
' name and a status text into each row by looking the employee up in NomEmp and its related lookup
' tables. Clicking a row copies it into the edit controls. Enter in the salary boxes, or
' btnGrabar, writes the values back into the in-memory row, and toolbar button 2 pushes all row
' changes through one SqlDataAdapter. The methods share state only through form fields such as
' davEmp, decSueDia and strClave, so the order of calls decides which values are read.
Imports System.Data.SqlClient
Public Class frmNom_ManModAbm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Provides the logo image that Load places in PicLogo.
    ''' </summary>
    Private claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Each lookup gets its own connection. Leer_Emp keeps a reader open on cnnBDNomEmp while it
    ''' calls Leer_Pue, Leer_Dep, Leer_Gpo and Leer_ClaCon, and a connection can serve only one open
    ''' reader at a time.
    ''' </summary>
    Dim cnnBDNom, cnnBDAbm, cnnBDNomPrv, cnnBDNomCla, cnnBDNomEmp, cnnBDNomDep, cnnBDNomPue, _
        cnnBDNomGpo, cnnBDNomCiu, cnnBDNomClaCon, cnnBDNomCom, cnnBDNomDoc, cnnBDNomCdx, _
        cnnBDNomStk, cnnBDNomCdxTab, cnnBDNomPorIva, cnnBDNomfolio As New System.Data.SqlClient.SqlConnection
    Dim claImpTxt As New claseImporteAtexto         'Importe a Texto

    Dim dapCnt As New SqlDataAdapter
    Dim dasCnt As New DataSet
    Dim darCnt As SqlDataReader
    Dim cmdCnt As New SqlCommand
    Dim davCnt As New DataView
    Dim strCnt As String

    Dim dapEmp As New SqlDataAdapter
    ''' <summary>
    ''' Holds the tabEmp table filled from vwAbm. carga_Vista edits its rows and Grabar_Tabla saves
    ''' them from here.
    ''' </summary>
    Dim dasEmp As New DataSet
    Dim cmdEmp As New SqlCommand
    Dim strEmp As String
    ''' <summary>
    ''' Replaced in Exhibe_grid by the default view of tabEmp and bound to grdEmp, so grid row
    ''' indexes are positions in this view and edits through it change the underlying table rows.
    ''' </summary>
    Dim davEmp As New DataView
    Dim darEmp As SqlDataReader
    Dim datEmp As New DataTable

    Dim dapPue As New SqlDataAdapter
    Dim dasPue As New DataSet
    Dim cmdPue As New SqlCommand
    Dim strPue As String
    Dim davPue As New DataView
    Dim darPue As SqlDataReader
    Dim datPue As New DataTable

    Dim dapDep As New SqlDataAdapter
    Dim dasDep As New DataSet
    Dim cmdDep As New SqlCommand
    Dim strDep As String
    Dim davDep As New DataView
    Dim darDep As SqlDataReader
    Dim datDep As New DataTable

    Dim dapTab As New SqlDataAdapter
    Dim cmdTab As New SqlCommand
    Dim darTab As SqlDataReader
    Dim dasTab As New DataSet
    Dim strTab As String

    Dim dapCla As New SqlDataAdapter
    Dim cmdCla As New SqlCommand
    Dim darCla As SqlDataReader
    Dim dasCla As New DataSet
    Dim strCla As String

    Dim dapClaCon As New SqlDataAdapter
    Dim darClaCon As SqlDataReader
    Dim dasClaCon As New DataSet
    Dim cmdClaCon As New SqlCommand
    Dim strClaCon As String
    Dim davClaCon As New DataView
    Dim datClaCon As New DataTable

    Dim davCdx As New DataView
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim strCdx As String
    Dim cmdCdx As New SqlCommand
    Dim darCdx As SqlDataReader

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

    Dim bolExisteDoc, bolNuevoCdx, bolExisteGpo, bolExisteTab, bolExisteDep, bolExisteCla, _
            bolError, bolExisteAlm, bolExisteIva, bolExistePrv, bolExisteIns, bolExisteCiu, _
            bolExistePue, bolExisteClaCon As Boolean
    Dim intMensaje As Integer           'Tipo de mensaje
    Dim Respuesta As Object             'Respuesta a los mensajes
    Dim intI, intReg, intDoc As Integer
    Dim strGrupo, strTemporal, strCiu, strTip, strMon As String
    Dim strClave, strClaveTab, strMsg As String
    ''' <summary>
    ''' Has slots 0 to 10. Msg_Error fills slots 0 to 7.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim strZfac As String = "ZFACTURA"
    Dim ctrlSel(10) As CheckBox  'Arreglo de checkbox
    ''' <summary>
    ''' Starts at 10 and is replaced by the number of grid rows once carga_Vista runs.
    ''' </summary>
    Dim intMax As Integer = 10
    Dim strMax As String = "010"
    Dim decIva, decPiv, decTca, decCan, decUni, decExt, decTotSub, decTotIva, decTotTot, decCto, _
        decLimInf, decLimSup, decFij, decPorc As Decimal
    Dim strTabIva, strTiv, strFechaG, strNomPue As String
    Dim decPorIva, decTem, decIvaIns, decMin, decMax As Decimal
    Dim decPes As Decimal = 0 'Peso
    Dim dr1, dr2 As DataRow

    Dim strCtaAlm, strCtaIva, strCtaPrv, strCtaPrv2, strTabIspt, strNomAlm, strNomIva, strNomPrv, strNomPrv2, strPrm As String
    Dim strCta, strNom, strRef, strSta, strNomCom, strFecIng, strCon, strPat, strMat, strRfc, strIms, strCur, strCvePue, strCveGpo, strNomDep, strNomCla, strNomGpo As String
    Dim decDeb, decHab, decDebe, decHaber, decDif, decTipCam, decSueInt, decSueDia As Decimal
    Dim datFecIng As Date
    Dim cnnBDCnt, cnnBDCnt2, cnnBDCntCdx, cnnBDCntNomCta, cnnBDCntfolio As New SqlConnection

    Dim cmdNomCta As New SqlConnection

    Dim strNomCta, strCtaM123 As String
    Dim strCtaContab, strDesc, strDescX, strCtaContabAnt, strCtaContabX, strClavePol As String
    Dim bolExisteNivInf, bolExisteCnt, bolExisteRegistro, bolExisteEmp As Boolean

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

    Dim strIncFolio As String = "EXEC dbo.sp_FolioOco "
    Dim cmdFolio As New SqlCommand
    Dim strFolio As String
    Dim intFolio, intFolioCheque As Integer

    ''' <summary>
    ''' Keeps the grid row chosen on the last click.
    ''' </summary>
    Dim intCRI As Integer               'CurrentRowIndex del grid
    Dim intAut, intJ As Integer
    Dim intMaxOpc As Integer = 6
    Dim ctrlMenu(6) As MenuItem

    ''' <summary>
    ''' Movement date of the selected row, copied to dtpFecMov when a row is clicked.
    ''' </summary>
    Private datFecMov As Date
    Dim claRegSeg As New claseRegistraSeguridad


    ''' <summary>
    ''' Shows the logo, loads the grid rows, fills in their names and status texts, and leaves the
    ''' row buttons hidden until a row is clicked.
    ''' </summary>
    Private Sub frmNom_ManModAbm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Carga inicial

        '******exhibe logo*******
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' Clears a module-level value shared with other forms.
        modClaveIns = ""
        ' Inicializar_Campos runs before Exhibe_grid, so its check of davEmp.Count sees the view
        ' before the query has loaded it. The later calls then set up the grid.
        Msg_Error()
        Inicializar_Campos()
        Exhibe_grid()
        carga_Vista()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        lblNomMes.Text = modNomMes

    End Sub

    Private Sub frmNom_ManModAbm_Closed(ByVal sender As Object, _
       ByVal e As System.EventArgs) _
       Handles MyBase.Closed
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) _
    Handles tbaPrincipal.ButtonClick

        ' Only the button at index 2 does anything, and ActivarInactivar_Grabar enables and
        ' disables that same button.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                ' Saves to NomAbm, then records the action. strTipo and strActividad are set just
                ' before Registra_seguridad is called.
                Grabar_Tabla()      ' Graba y sale de la rutina
                strTipo = "M"
                strActividad = "Modificación: Registros de Altas, Bajas y Modificaciones. "
                Registra_seguridad()
                ' Grabar_Tabla already called Proceso_cancelar, so this second call only repeats
                ' the field reset and the hiding of the buttons.
                Proceso_cancelar()

        End Select

    End Sub

    Private Sub txtSueDia_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSueDia.KeyDown
        ' Enter or Down converts the typed text and then moves focus to txtSueInt.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                ' The implicit conversion throws on blank or non-numeric text. Because it throws
                ' before the assignment, decSueDia keeps the value it had before.
                decSueDia = txtSueDia.Text
            Catch ex As Exception
                decPorc = 0
            End Try
            ' Shows the value again with grouping and two decimals. For example, 1234.5 is shown
            ' as 1,234.50 in a culture that groups with commas.
            txtSueDia.Text = Format(decSueDia, "#,##0.00")
            txtSueInt.Focus()
        End If
    End Sub

    Private Sub txtSueDia_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSueDia.KeyPress
        ' Enter, Tab and Esc are swallowed so they insert nothing. After that, only digits,
        ' control keys, the point and the minus sign get through. The three keys already swallowed
        ' stay swallowed, because the check below never sets Handled back to False.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then e.Handled = True
        ' Chr(9)=Tab   Chr(13)=Enter   Chr(27)=Esc
        'Si el caracter es un numero, punto, signo o una tecla de control, entonces se acepta
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "."c Or e.KeyChar = "-"c Then
        Else
            'Si el caracter no es un numero o no es una tecla de control entonces no mostrar nada
            e.Handled = True
        End If
    End Sub

    Private Sub txtSueDia_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSueDia.KeyUp
        ' Up or Escape moves focus back to the date picker, the field before this one.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            dtpFecMov.Focus()
        End If
    End Sub

    Private Sub txtSueInt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSueInt.KeyDown
        ' Enter or Down here ends the edit of the row, so both boxes are parsed again before the
        ' row is written.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                ' txtSueDia is converted again in case it was changed without pressing Enter,
                ' because Registra_EnGrid reads only the decimal fields and never the text boxes.
                decSueDia = txtSueDia.Text
            Catch ex As Exception
                decPorc = 0
            End Try
            txtSueDia.Text = Format(decSueDia, "#,##0.00")
            Try
                ' If the text is blank or invalid, the conversion fails and decSueInt keeps the
                ' value that was loaded or typed before.
                decSueInt = txtSueInt.Text
            Catch ex As Exception
                'Conserva el sueldo integrado anterior
            End Try
            txtSueInt.Text = Format(decSueInt, "#,##0.00")
            ' Writes the date and the two amounts into the current grid row, then clears the edit
            ' controls.
            Proceso_Registrar()
        End If
    End Sub

    Private Sub txtSueInt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSueInt.KeyPress
        ' Uses the same key filter as txtSueDia_KeyPress.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then e.Handled = True
        ' Chr(9)=Tab   Chr(13)=Enter   Chr(27)=Esc
        'Si el caracter es un numero, punto, signo o una tecla de control, entonces se acepta
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "."c Or e.KeyChar = "-"c Then
        Else
            'Si el caracter no es un numero o no es una tecla de control entonces no mostrar nada
            e.Handled = True
        End If
    End Sub

    Private Sub txtSueInt_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSueInt.KeyUp
        ' Up or Escape moves focus back to txtSueDia.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtSueDia.Focus()
        End If
    End Sub

    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        'Borra el registro seleccionado
        If grdEmp.CurrentRowIndex <> -1 Then
            ' Marks the row as deleted in tabEmp. Nothing is removed from NomAbm until
            ' Grabar_Tabla runs the adapter's DeleteCommand. An index of -1 means no row is
            ' selected, so nothing is deleted.
            davEmp.Delete(grdEmp.CurrentRowIndex)
            Finalizar_ProcesoRegistrar()
        End If
        ' Set even when no row was deleted.
        bolNuevoCdx = True

    End Sub

    Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        Proceso_Registrar()
    End Sub


    Private Sub grdEmp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmp.Click
        'Exhibe registro seleccionado
        intCRI = grdEmp.CurrentRowIndex
        grdEmp.CurrentRowIndex = intCRI
        ' An empty view has no row to show, so the click is ignored.
        If davEmp.Count > 0 Then
            bolNuevoCdx = False 'Ya no es nuevo registro porque esta seleccionando del grid
            ' Copies the row into fields that the KeyDown handlers and Registra_EnGrid use later.
            ' strPue is also where Leer_Pue stores its SQL text, so this value lasts only until
            ' the next lookup.
            strClave = davEmp.Item(grdEmp.CurrentRowIndex).Item("aEmp").ToString.Trim
            strNom = davEmp.Item(grdEmp.CurrentRowIndex).Item("aNom").ToString.Trim
            strSta = davEmp.Item(grdEmp.CurrentRowIndex).Item("aSta")
            strPue = davEmp.Item(grdEmp.CurrentRowIndex).Item("aPue")
            datFecMov = davEmp.Item(grdEmp.CurrentRowIndex).Item("aFecMov")
            decSueDia = davEmp.Item(grdEmp.CurrentRowIndex).Item("aSueDia")
            decSueInt = davEmp.Item(grdEmp.CurrentRowIndex).Item("aSueInt")

            txtEmp.Text = strClave
            txtNomEmp.Text = strNom.Trim
            ' The status text is converted to an integer index. For example, "1" selects the
            ' second entry. This assumes the combo items are in the same order as the status
            ' codes.
            cmbTip.SelectedIndex = strSta
            txtPue.Text = strPue.Trim
            dtpFecMov.Value = datFecMov
            txtSueDia.Text = Format(decSueDia, "#,##0.00")
            txtSueInt.Text = Format(decSueInt, "#,##0.00")

            ' Enables only the date and the two amount boxes. The key, name, status and position
            ' controls always stay read-only.
            ActivarInactivar_Registro(True)
            grdEmp.Select(grdEmp.CurrentRowIndex)
            btnBorrar.Visible = True
            btnGrabar.Visible = True
            ' The database save is disabled while a row is being edited.
            ' Finalizar_ProcesoRegistrar enables it again once the row is written back.
            ActivarInactivar_Grabar(False)
            txtSueDia.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Clears and locks the edit controls, then sets the save button according to whether the view
    ''' has rows.
    ''' </summary>
    Private Sub Proceso_cancelar()
        'Para cancelar movimiento
        ActivarInactivar_Registro(False)
        Inicializar_Campos()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
    End Sub

    ''' <summary>
    ''' Writes the edit controls into the current row first, then resets the form for the next
    ''' selection.
    ''' </summary>
    Private Sub Proceso_Registrar()
        Registra_EnGrid()
        Finalizar_ProcesoRegistrar()

    End Sub

    ''' <summary>
    ''' Clears the controls, which also blanks lblReg after Registra_EnGrid has set it, hides the
    ''' row buttons and enables saving.
    ''' </summary>
    Private Sub Finalizar_ProcesoRegistrar()
        Inicializar_Registro()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        ActivarInactivar_Grabar(True)
    End Sub

    ''' <summary>
    ''' Loads every row of vwAbm into tabEmp and binds its default view to the grid. The connection
    ''' is closed in Finally, but the DataSet and view stay in use by carga_Vista and Grabar_Tabla.
    ''' </summary>
    Private Sub Exhibe_grid()   'Para exhibir el grid
        Try
            dasEmp.Clear()
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            ' The other methods rely on these columns from the view: aEmp, aNom, aSta, aNsta,
            ' aPue, aFecMov, aFecAct, aSueDia, aSueInt and aCon.
            strEmp = "SELECT * FROM vwAbm "
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNom)
            dasEmp = New DataSet
            dapEmp.Fill(dasEmp, "tabEmp")
            datEmp = dasEmp.Tables("tabEmp")
            If Not dasEmp Is Nothing Then
                'Creamos la vista
                davEmp = New DataView
                ' Uses the table's own default view, so deletes and edits made through davEmp
                ' become row states that the adapter can save.
                davEmp = dasEmp.Tables("tabEmp").DefaultView
                grdEmp.DataSource = davEmp
                ' Selects the first row when the grid has any rows.
                If grdEmp.CurrentRowIndex <> -1 Then grdEmp.CurrentRowIndex = 0
                If grdEmp.CurrentRowIndex <> -1 Then grdEmp.Select(0)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
        ' Shows the row count even when the load failed, because this line runs after Finally.
        lblReg.Text = davEmp.Count.ToString
    End Sub

    ''' <summary>
    ''' Fills the display columns aNom and aNsta of every loaded row from the employee tables. It
    ''' does nothing when the view is empty.
    ''' </summary>
    Private Sub carga_Vista()
        If davEmp.Count > 0 Then
            intMax = davEmp.Count
            ' All lookup connections are opened once for the whole loop and closed after it,
            ' instead of once per row.
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()
            cnnBDNomClaCon.ConnectionString = modstrcnnBDNom
            cnnBDNomClaCon.Open()
            cnnBDNomPue.ConnectionString = modstrcnnBDNom
            cnnBDNomPue.Open()
            cnnBDNomDep.ConnectionString = modstrcnnBDNom
            cnnBDNomDep.Open()
            cnnBDNomGpo.ConnectionString = modstrcnnBDNom
            cnnBDNomGpo.Open()
            cnnBDNomCiu.ConnectionString = modstrcnnBDNom
            cnnBDNomCiu.Open()

            ' Goes through the table rows by position. This matches the view positions because no
            ' sort or filter is set on the view.
            For intI = 0 To davEmp.Count - 1
                Try
                    ' Setting aNom and aNsta below changes each row's state from unchanged to
                    ' modified, so Grabar_Tabla later sends an UPDATE for these rows as well.
                    dr1 = dasEmp.Tables("tabEmp").Rows(intI)
                    Try
                        strClave = dr1("aEmp")
                        ' If aEmp or aSta cannot be read, the empty inner Catch skips the rest of
                        ' that row without a message.
                        strSta = dr1("aSta")

                        'Busca emp en tabla de nom para exhibir nombre del empleado
                        Leer_Emp()
                        Try
                            ' Uses the first character of modVecNom to choose the name order. For
                            ' example, with strPat "A", strMat "B" and strNom "C", a "1" gives "A
                            ' B C" and any other value gives "C A B".
                            If Mid(modVecNom, 1, 1) = "1" Then
                                strNomCom = strPat.Trim + " " + strMat.Trim + " " + strNom.Trim + ""
                            Else
                                strNomCom = strNom.Trim + " " + strPat.Trim + " " + strMat.Trim + ""
                            End If

                        Catch exc As Exception
                            strNomCom = ""
                        End Try
                        dr1("aNom") = strNomCom.Trim
                        ' Any status other than "0", "1" or "2" leaves aNsta as loaded.
                        Select Case strSta
                            Case "0"
                                dr1("aNsta") = "ALTA"
                            Case "1"
                                dr1("aNsta") = "BAJA"
                            Case "2"
                                dr1("aNsta") = "MODIFICACION"
                        End Select


                    Catch ex As Exception
                    End Try

                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Next
            cnnBDNom.Close()
            cnnBDNom.Dispose()
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
            cnnBDNomClaCon.Close()
            cnnBDNomClaCon.Dispose()
            cnnBDNomPue.Close()
            cnnBDNomPue.Dispose()
            cnnBDNomDep.Close()
            cnnBDNomDep.Dispose()
            cnnBDNomGpo.Close()
            cnnBDNomGpo.Dispose()
            cnnBDNomCiu.Close()
            cnnBDNomCiu.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Looks up strClave in NomEmp and copies the columns it reads by position into form fields. On
    ''' a match it sets bolExisteEmp. On no match those fields keep their previous values.
    ''' </summary>
    Private Sub Leer_Emp()
        'Lee si existe la clave del empleado
        Try
            bolExisteEmp = False
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = @Cve"
            cmdEmp = New SqlCommand(strEmp, cnnBDNomEmp)
            ' A blank key becomes DBNull, and an equality test against NULL matches no row, so
            ' bolExisteEmp stays False.
            cmdEmp.Parameters.AddWithValue("@Cve", ParametroStr(strClave))
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNomEmp)
            ' This reader stays open while the nested lookups run on their own connections.
            darEmp = cmdEmp.ExecuteReader
            If darEmp.HasRows Then
                If darEmp.Read Then
                    Try
                        ' Each column is read in its own Try, so a NULL value or a column of
                        ' another type falls back to an empty string without stopping the other
                        ' reads.
                        strRfc = darEmp.GetString(1).Trim
                    Catch ex As Exception
                        strRfc = ""
                    End Try
                    Try
                        strNom = darEmp.GetString(3).Trim
                    Catch ex As Exception
                        strNom = ""
                    End Try
                    Try
                        strPat = darEmp.GetString(4).Trim
                    Catch ex As Exception
                        strPat = ""
                    End Try
                    Try
                        strMat = darEmp.GetString(5).Trim
                    Catch ex As Exception
                        strMat = ""
                    End Try
                    Try
                        strIms = darEmp.GetString(15).Trim
                    Catch ex As Exception
                        strIms = ""
                    End Try
                    Try
                        strCur = darEmp.GetString(16).Trim
                    Catch ex As Exception
                        strCur = ""
                    End Try
                    Try
                        strCvePue = darEmp.GetString(17).Trim
                        ' Leer_Pue also overwrites decSueDia and strPue as a side effect.
                        Leer_Pue()
                    Catch ex As Exception
                        strCvePue = ""
                    End Try
                    Try
                        strCveDep = darEmp.GetString(18).Trim
                        Leer_Dep()
                    Catch ex As Exception
                        strCveDep = ""
                    End Try
                    Try
                        strCveGpo = darEmp.GetString(19).Trim
                        Leer_Gpo()
                    Catch ex As Exception
                        strGpo = ""
                    End Try
                    Try
                        ' Column 35 is read as a decimal, and 0 is used when it is NULL.
                        decSueInt = darEmp.GetDecimal(35)
                    Catch ex As Exception
                        decSueInt = 0
                    End Try
                    Try
                        ' The value is passed through a short date string, which drops the time
                        ' part. If the column cannot be read, today's date is used.
                        datFecIng = darEmp.GetDateTime(36).ToShortDateString
                    Catch ex As Exception
                        datFecIng = Today.ToShortDateString
                    End Try
                    strFecIng = datFecIng.ToShortDateString

                    Try
                        strCveCla = darEmp.GetString(43).Trim
                        Leer_ClaCon()
                    Catch ex As Exception
                        strCla = ""
                    End Try

                    ' Set only after a row was read.
                    bolExisteEmp = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            darEmp.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Finds the name of department strCveDep and sets bolExisteDep. strNomDep stays blank when no
    ''' row is found.
    ''' </summary>
    Private Sub Leer_Dep()
        'Lee si existe el DEPARTAMENTO
        strNomDep = ""
        bolExisteDep = False
        Try
            strDep = "SELECT * FROM NomDep WHERE NomDep_Cve = @Cve"
            cmdDep = New SqlCommand(strDep, cnnBDNomDep)
            cmdDep.Parameters.AddWithValue("@Cve", ParametroStr(strCveDep))
            dapDep.SelectCommand = New SqlCommand(strDep, cnnBDNomDep)
            darDep = cmdDep.ExecuteReader
            If darDep.HasRows Then
                If darDep.Read Then
                    Try
                        strNomDep = darDep.GetString(1).Trim
                    Catch ex As Exception
                        strNomDep = ""
                    End Try
                    bolExisteDep = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdDep.Dispose()
            dapDep.Dispose()
            darDep.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same lookup as Leer_ClaCon, but on cnnBDNomCla.
    ''' </summary>
    Private Sub Leer_Cla()
        'Lee si existe la Clave
        Try
            bolExisteCla = False
            strCla = "SELECT * FROM NomCla WHERE NomCla_Cve = @Cve"
            cmdCla = New SqlCommand(strCla, cnnBDNomCla)
            cmdCla.Parameters.AddWithValue("@Cve", ParametroStr(strCveCla))
            dapCla.SelectCommand = New SqlCommand(strCla, cnnBDNomCla)
            darCla = cmdCla.ExecuteReader
            If darCla.HasRows Then
                If darCla.Read Then
                    Try
                        strNomCla = darCla.GetString(1).Trim
                    Catch ex As Exception
                        strNomCla = ""
                    End Try
                    bolExisteCla = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdCla.Dispose()
            dapCla.Dispose()
            darCla.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Finds position strCvePue and loads its name and its decimal column 2 into decSueDia.
    ''' bolExistePue is set only on a match.
    ''' </summary>
    Private Sub Leer_Pue()
        'Lee si existe la clave del puesto
        bolExistePue = False
        Try
            strPue = "SELECT * FROM NomPue WHERE NomPue_Cve = @Cve"
            cmdPue = New SqlCommand(strPue, cnnBDNomPue)
            cmdPue.Parameters.AddWithValue("@Cve", ParametroStr(strCvePue))
            dapPue.SelectCommand = New SqlCommand(strPue, cnnBDNomPue)
            darPue = cmdPue.ExecuteReader
            If darPue.HasRows Then
                If darPue.Read Then
                    Try
                        strNomPue = darPue.GetString(1).Trim
                    Catch ex As Exception
                        strNomPue = ""
                    End Try
                    Try
                        ' decSueDia is overwritten with the position's value. During carga_Vista,
                        ' this happens for every row that has a position.
                        decSueDia = darPue.GetDecimal(2)
                    Catch ex As Exception
                        decSueDia = 0
                    End Try
                    bolExistePue = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdPue.Dispose()
            dapPue.Dispose()
            darPue.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Finds group strCveGpo and sets strNomGpo and bolExisteGpo.
    ''' </summary>
    Private Sub Leer_Gpo()
        'Lee si existe la clave del grupo
        strNomGpo = ""
        bolExisteGpo = False
        Try
            strGpo = "SELECT * FROM NomGpo WHERE NomGpo_Cve = @Cve"
            cmdGpo = New SqlCommand(strGpo, cnnBDNomGpo)
            cmdGpo.Parameters.AddWithValue("@Cve", ParametroStr(strCveGpo))
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDNomGpo)
            darGpo = cmdGpo.ExecuteReader
            If darGpo.HasRows Then
                If darGpo.Read Then
                    Try
                        strNomGpo = darGpo.GetString(1).Trim
                    Catch ex As Exception
                        strNomGpo = ""
                    End Try
                    bolExisteGpo = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            darGpo.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Finds strCveCla in NomCla, stores the name in strNomCla and sets bolExisteClaCon.
    ''' </summary>
    Private Sub Leer_ClaCon()
        'Lee si existe la Clave
        strNomCla = ""
        bolExisteClaCon = False
        Try
            strClaCon = "SELECT * FROM NomCla WHERE NomCla_Cve = @Cve"
            cmdClaCon = New SqlCommand(strClaCon, cnnBDNomClaCon)
            cmdClaCon.Parameters.AddWithValue("@Cve", ParametroStr(strCveCla))
            dapClaCon.SelectCommand = New SqlCommand(strClaCon, cnnBDNomClaCon)
            darClaCon = cmdClaCon.ExecuteReader
            If darClaCon.HasRows Then
                If darClaCon.Read Then
                    Try
                        strNomCla = darClaCon.GetString(1).Trim
                    Catch ex As Exception
                        strNomCla = ""
                    End Try
                    bolExisteClaCon = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdClaCon.Dispose()
            dapClaCon.Dispose()
            darClaCon.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Copies the date picker and the last parsed amounts into the current row, which marks that
    ''' row modified for Grabar_Tabla. If no row is current, indexing throws and the message is
    ''' shown.
    ''' </summary>
    Private Sub Registra_EnGrid()
        'Registra el detalle ya que se capturó
        Try
            ' The values come from the decimal fields, so btnGrabar saves whatever was last parsed
            ' or loaded by the click, not the text as it now stands.
            davEmp(grdEmp.CurrentRowIndex).Item("aFecMov") = dtpFecMov.Value
            davEmp(grdEmp.CurrentRowIndex).Item("aSueDia") = decSueDia
            davEmp(grdEmp.CurrentRowIndex).Item("aSueInt") = decSueInt
        Catch Ex As Exception
            MessageBox.Show(Ex.Message)
        End Try
        lblReg.Text = davEmp.Count.ToString
        bolNuevoCdx = True
    End Sub
    ''' <summary>
    ''' Builds the insert, update and delete commands with parameters mapped to tabEmp columns, then
    ''' lets one adapter Update save every row by its state: added rows are inserted, modified rows
    ''' updated and deleted rows deleted, with modified and deleted rows keyed by aCon.
    ''' </summary>
    Private Sub Grabar_Tabla()
        'Proceso que graba los movimientos
        Dim cmmDel As SqlCommand
        Dim cmmIns As New SqlCommand("Insert NomAbm (NomAbm_Emp,NomAbm_Sta,NomAbm_Pue,NomAbm_FecMov,NomAbm_FecAct,NomAbm_SueDia,NomAbm_SueInt) values (@aEmp,@aSta,@aPue,@aFecMov,@aFecAct,@aSueDia,@aSueInt)")
        Dim cmmUpd As New SqlCommand("Update NomAbm Set NomAbm_Emp = @aEmp, NomAbm_Sta = @aSta, NomAbm_Pue = @aPue, NomAbm_FecMov = @aFecMov, NomAbm_FecAct = @aFecAct, NomAbm_SueDia = @aSueDia, NomAbm_SueInt = @aSueInt Where NomAbm_Con=@aCon")
        Try
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom   'Connection
            cnnBDNomEmp.Open()                              'Open
            ' The fourth argument names the source column, so each parameter takes its value from
            ' the row being saved.
            cmmIns.Parameters.Add("@aEmp", SqlDbType.Char, 5, "aEmp")
            cmmIns.Parameters.Add("@aSta", SqlDbType.Char, 1, "aSta")
            cmmIns.Parameters.Add("@aPue", SqlDbType.Char, 3, "aPue")
            cmmIns.Parameters.Add("@aFecMov", SqlDbType.DateTime, 8, "aFecMov")
            cmmIns.Parameters.Add("@aFecAct", SqlDbType.DateTime, 8, "aFecAct")
            cmmIns.Parameters.Add("@aSueDia", SqlDbType.Decimal, 9, "aSueDia")
            cmmIns.Parameters.Add("@aSueInt", SqlDbType.Decimal, 9, "aSueInt")

            cmmIns.Connection = cnnBDNomEmp
            dapEmp.InsertCommand = cmmIns

            ' aCon identifies the NomAbm row, and both the update and the delete use it in their
            ' WHERE clause.
            cmmUpd.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            cmmUpd.Parameters.Add("@aEmp", SqlDbType.Char, 5, "aEmp")
            cmmUpd.Parameters.Add("@aSta", SqlDbType.Char, 1, "aSta")
            cmmUpd.Parameters.Add("@aPue", SqlDbType.Char, 3, "aPue")
            cmmUpd.Parameters.Add("@aFecMov", SqlDbType.DateTime, 8, "aFecMov")
            cmmUpd.Parameters.Add("@aFecAct", SqlDbType.DateTime, 8, "aFecAct")
            cmmUpd.Parameters.Add("@aSueDia", SqlDbType.Decimal, 9, "aSueDia")
            cmmUpd.Parameters.Add("@aSueInt", SqlDbType.Decimal, 9, "aSueInt")
            cmmUpd.Connection = cnnBDNomEmp
            dapEmp.UpdateCommand = cmmUpd

            ' Deleted rows supply aCon from their original version, because a deleted row has no
            ' current values.
            cmmDel = New SqlCommand("Delete NomAbm Where NomAbm_Con=@aCon")
            cmmDel.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            cmmDel.Connection = cnnBDNomEmp
            dapEmp.DeleteCommand = cmmDel

            ' If a row fails, the adapter stops at that row and the error is shown. Rows saved
            ' before it stay saved.
            dapEmp.Update(dasEmp, "tabEmp")
            Beep() 'Indica que concluyó el proceso
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            dapEmp.Dispose()
            cnnBDNomEmp.Close()     'Close
            cnnBDNomEmp.Dispose()   'Dispose
        End Try
        ' The grid is not reloaded. Rows keep the state the adapter gave them after a successful
        ' update.
        Proceso_cancelar()
        Inicializar_Tabla()
    End Sub

    Private Sub Botones_ImprimeModifica()
    End Sub

    Private Sub Inicializar_Registro()
        'Inicializa los campos
        Limpiar_Registro()
        ActivarInactivar_Registro(False)

    End Sub

    ''' <summary>
    ''' Toolbar button 2 is the one that saves to the database.
    ''' </summary>
    Private Sub ActivarInactivar_Grabar(ByVal bolValor As Boolean)
        'Activa o desactiva el botón Grabar
        tbaPrincipal.Buttons(2).Enabled = bolValor

    End Sub


    ''' <summary>
    ''' Used at load: clears and locks the controls, hides the row buttons and enables saving only
    ''' when rows exist.
    ''' </summary>
    Private Sub Inicializar_Campos()
        'Inicializa los campos
        Limpiar_Registro()
        ActivarInactivar_Registro(False)
        Inicializa_Registro()

    End Sub

    ''' <summary>
    ''' Like Inicializar_Campos, but leaves the control values alone. Proceso_cancelar has already
    ''' cleared them.
    ''' </summary>
    Private Sub Inicializar_Tabla()
        'Inicializa los campos
        ActivarInactivar_Registro(False)
        Inicializa_Registro()

    End Sub

    ''' <summary>
    ''' Hides the row buttons. Saving is enabled only when the view has at least one row.
    ''' </summary>
    Private Sub Inicializa_Registro()
        'Inicializa cálculos y botones
        ActivarInactivar_BotonesRegistro(False)
        If davEmp.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If

    End Sub

    ''' <summary>
    ''' Only the date and the two amount boxes follow bolValor. The other controls are always
    ''' disabled.
    ''' </summary>
    Private Sub ActivarInactivar_Registro(ByVal bolValor As Boolean)
        'Activa o desactiva los campos para proceso de Altas
        txtEmp.Enabled = False
        txtNomEmp.Enabled = False
        cmbTip.Enabled = False
        txtPue.Enabled = False
        dtpFecMov.Enabled = bolValor
        txtSueDia.Enabled = bolValor
        txtSueInt.Enabled = bolValor

    End Sub

    ''' <summary>
    ''' Resets the controls to an empty row with the first status entry and today's date.
    ''' </summary>
    Private Sub Limpiar_Registro()
        'Limpia los campos
        txtEmp.Text = ""
        txtNomEmp.Text = ""
        cmbTip.SelectedIndex = 0
        txtPue.Text = ""
        dtpFecMov.Value = Today
        txtSueDia.Text = ""
        txtSueInt.Text = ""
        lblReg.Text = ""
    End Sub


    ''' <summary>
    ''' Shows or hides the Borrar and Grabar buttons together.
    ''' </summary>
    Private Sub ActivarInactivar_BotonesRegistro(ByVal bolValor As Boolean)
        'Activa o desactiva botones de proceso
        btnBorrar.Visible = bolValor
        btnGrabar.Visible = bolValor

    End Sub


    ''' <summary>
    ''' Fills the message table with its fixed texts.
    ''' </summary>
    Private Sub Msg_Error()
        'Mensajes de error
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
    ''' Builds a quoted SQL literal. For example, O'Neil becomes 'O''Neil' with the inner quote
    ''' doubled, and blank text becomes the word NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        'Esta función reemplaza las ocurrencias de comilla por dos comillas
        'Prepara los campos tipo texto para ser incluídos en el query

        If strValor.Trim = "" Then
            Return "NULL"
        End If

        strValor = Replace(strValor, "'", "''")
        Return ("'" & strValor.Trim & "'")

    End Function

    ''' <summary>
    ''' Trims the value for use as a query parameter, so " 12 " becomes "12". Blank or all-space
    ''' text becomes DBNull.Value.
    ''' </summary>
    Private Function ParametroStr(ByVal strValor As String) As Object
        'Prepara los campos tipo texto para usarse como parámetro del query

        If strValor.Trim = "" Then
            Return DBNull.Value
        End If

        Return strValor.Trim

    End Function

    ''' <summary>
    ''' Code 1 asks a yes or no question and keeps the answer in Respuesta. Code 2 only warns. Any
    ''' other code shows nothing.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        'Exhibe los mensajes
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)

            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Select
    End Sub

    Private Sub Carga_controles()

    End Sub

    ''' <summary>
    ''' Enables ctrlMenu(intJ) only when the character at position intAut of modOpciones is "1". For
    ''' example, with "101" and intAut 2 the item is disabled. A position past the end gives an
    ''' empty string, which also disables the item.
    ''' </summary>
    Private Sub Autoriza_opcion()
        'Autoriza opciones del menu
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If

    End Sub


End Class
