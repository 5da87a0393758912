' Edits the employment-subsidy table for one pay period (weekly, ten-day, fortnightly or monthly)
' in a grid and writes the changes to the NomSub table. Choosing a period in cmbTab sets the
' two-digit code strTabIspt and loads the matching vwSub rows into dasCdx/davCdx, which grdCdx
' shows. The user types a two-digit position in txtRen, then a lower limit, an upper limit and a
' fixed amount. Enter in txtFij adds or overwrites a row in davCdx only. Nothing reaches the
' database until the toolbar save runs Grabar_Tabla, which pushes the added, changed and deleted
' rows through dapCdx and resets the form. The shared flag bolNuevoCdx decides whether the next
' entry appends a row or edits the grid's current row.
Imports System.data
Imports System.Data.DataViewRowState
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports ControlTextBoxDecimal
Imports ControlTextBoxString

Public Class frmNom_AltaTablaSubEmp
    Inherits System.Windows.Forms.Form
    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDNom As New SqlConnection            'Conexion a la base de datos Tabla de Ispt
    Dim cnnBDNomPrv As New SqlConnection            'Conexion a la base de datos Insumo de Proveedores
    Dim cnnBDNomCom As New SqlConnection            'Conexion a la base de datos Insumo de Compras
    Dim cnnBDNomDoc As New SqlConnection            'Conexion a la base de datos Documento
    Dim cnnBDNomCdx As New SqlConnection            'Conexion a la base de datos Tabla de Ispt
    Dim cnnBDNomStk As New SqlConnection            'Conexion a la base de datos Tabla de Ispt
    Dim cnnBDNomCdxTab As New SqlConnection         'Conexion a la base de datos Tabla de Ispt
    Dim cnnBDNomPorIva As New SqlConnection         'Conexion a la base de datos Tabla de Porsentajes de Iva
    Dim cnnBDNomfolio As New SqlConnection          'Conexion a la base de datos del control de folios
    Dim claImpTxt As New claseImporteAtexto         'Clase importe a Texto
    Dim dapCnt As New SqlDataAdapter
    Dim dasCnt As New DataSet
    Dim darCnt As SqlDataReader
    Dim cmdCnt As New SqlCommand
    Dim davCnt As New DataView
    Dim strCnt As String
    Dim dapTab As New SqlDataAdapter
    Dim cmdTab As New SqlCommand
    Dim dasTab As New DataSet
    Dim darTab As SqlDataReader
    Dim strTab As String
    ''' <summary>
    ''' Grid data source, replaced by the DefaultView of tblCdx on every load, so rows added or
    ''' deleted through it land in dasCdx where Grabar_Tabla finds them.
    ''' </summary>
    Dim davCdx As New DataView
    Dim dapCdx As New SqlDataAdapter
    ''' <summary>
    ''' Holds table tblCdx, whose row states (Added, Modified, Deleted) drive the inserts, updates
    ''' and deletes in Grabar_Tabla.
    ''' </summary>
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
    Dim frmImp As New frmNom_ImpReportes
    Dim bolExisteDoc As Boolean             'Bandera para saber si existe un cdx-Docun
    Dim bolNuevoCdx As Boolean              'Bandera para para grabar el documento
    Dim bolExisteGpo As Boolean             'Bandera para saber si existe un cdx-Agrupaciones
    Dim bolExisteTab As Boolean             'Bandera para saber si existe una TablaIspt
    Dim bolError As Boolean
    Dim bolExisteAlm As Boolean
    Dim bolExisteIva As Boolean
    Dim bolExistePrv As Boolean
    Dim bolExisteIns As Boolean
    Dim bolExisteCiu As Boolean
    Dim intMensaje As Integer
    Dim Respuesta
    Dim intI, intReg, intDoc As Integer
    Dim strGrupo As String
    Dim strTemporal As String
    Dim strCiu As String
    Dim strTip As String
    Dim strMon As String
    Dim strClave As String
    Dim strClaveTab As String
    Dim strMsg As String
    ''' <summary>
    ''' Filled by Msg_Error at load; only indexes 0 through 7 are set.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim strZfac As String = "ZFACTURA"
    Dim ctrlSel(10) As System.Windows.Forms.CheckBox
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
    Dim strTabIva As String
    Dim strTiv As String
    Dim strFechaG As String
    Dim decPorIva As Decimal
    Dim decTem As Decimal
    Dim decIvaIns As Decimal
    Dim decMin As Decimal
    Dim decMax As Decimal
    Dim decPes As Decimal = 0
    Dim dr1, dr2 As DataRow
    Dim strCtaAlm, strCtaIva, strCtaPrv, strCtaPrv2 As String
    Dim strTabIspt As String
    Dim strNomAlm, strNomIva, strNomPrv, strNomPrv2 As String
    Dim strPrm, strCta, strNom, strRef, strCon As String
    Dim decDeb, decHab, decDebe, decHaber, decDif As Decimal
    Dim decTipCam As Decimal
    Dim cnnBDCnt As New SqlConnection     'Conexion a la base de datos Contable
    Dim cnnBDCnt2 As New SqlConnection     'Conexion a la base de datos Contable
    Dim cnnBDCntCdx As New SqlConnection     'Conexion a la base de datos Contable
    Dim cnnBDCntNomCta As New SqlConnection     'Conexion a la base de datos Contable para obtener el nombre de la cuenta
    Dim cnnBDCntfolio As New SqlConnection
    Dim cmdNomCta As New SqlConnection
    Dim strNomCta As String
    Dim strCtaM123, strCtaContab As String
    Dim strDesc, strDescX As String
    Dim strCtaContabAnt, strCtaContabX, strClavePol As String
    Dim bolExisteNivInf, bolExisteCnt As Boolean
    Dim bolExisteRegistro As Boolean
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
    Dim intFolio As Integer            'Variable para el número de registro en lote de folios
    Dim intFolioCheque As Integer        'Variable para el número de registro en lote de cheques
    Dim intCRI, intAut, intJ As Integer
    Dim intMaxOpc As Integer = 6
    Dim ctrlMenu(6) As MenuItem
    Dim claRegSeg As New claseRegistraSeguridad

    ''' <summary>
    ''' Order matters: messages are loaded, fields are cleared and disabled, then Carga_FormatoCdx
    ''' binds the grid before any period is chosen.
    ''' </summary>
    Private Sub frmNom_AltaTablaSubEmp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modClaveIns = ""
        Msg_Error()
        Inicializar_Campos()
        Carga_FormatoCdx()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        lblNomMes.Text = modNomMes
        txtRen.Focus()
    End Sub

    Private Sub frmNom_AltaTablaSubEmp_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Only indexes 2 (save), 4 (cancel) and 6 (print) are handled; a click on any other button
        ' does nothing.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)  'Identificando a cual botón presiono el usuario
            Case 2 : Grabar_Tabla()                         'Grabar Tabla
                ' Grabar_Tabla already ends with Proceso_cancelar, so this second call leaves the
                ' same cleared state and the user must pick a period again.
                Proceso_cancelar()
                cmbTab.Focus()
            Case 4 : Proceso_cancelar()    'Cancelar
                txtRen.Focus()
            ' The report receives the current davCdx through modDataView and the period name
            ' through modMsg. The print button is disabled when davCdx is empty, through
            ' Botones_ImprimeModifica.
            Case 6              'Imprimir 
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                modStaRei = ""
                ' With no period selected (index -1), no case matches and strMsg keeps whatever
                ' value it had before.
                Select Case cmbTab.SelectedIndex.ToString
                    Case "0" : strMsg = "Semanal" : modMsg = "SEMANAL"
                    Case "1" : strMsg = "Decenal" : modMsg = "DECENAL"
                    Case "2" : strMsg = "Quincenal" : modMsg = "QUINCENAL"
                    Case "3" : strMsg = "Mensual" : modMsg = "MENSUAL"
                End Select
                modRep = 20
                modDataView = davCdx
                frmImp.ShowDialog()
                cmbTab.Focus()
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                ' The report use is recorded as an activity of type "R" only after the report
                ' dialog closes.
                strTipo = "R" : strActividad = "Reporte: Tabla Subsidio para el empleo " + strMsg + "  "
                Registra_seguridad()
        End Select
    End Sub

    Private Sub cmbTab_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTab.SelectedIndexChanged
        ' Proceso_cancelar sets the index to -1, which raises this event; the guard keeps that
        ' reset from loading a table.
        If cmbTab.SelectedIndex >= 0 Then
            Select Case cmbTab.SelectedIndex.ToString
                ' Index 0 maps to code "07", 1 to "10", 2 to "15" and 3 to "30"; the code filters
                ' Exhibe_Cdx and Leer_Cdx and is written as the key on save.
                Case "0" : strTabIspt = "07" : grdCdx.CaptionText = "Tabla  Subsidio  para  el  Empleo  SEMANAL"
                Case "1" : strTabIspt = "10" : grdCdx.CaptionText = "Tabla  Subsidio  para  el  Empleo  DECENAL"
                Case "2" : strTabIspt = "15" : grdCdx.CaptionText = "Tabla  Subsidio  para  el  Empleo  QUINCENAL"
                Case "3" : strTabIspt = "30" : grdCdx.CaptionText = "Tabla  Subsidio  para  el  Empleo  MENSUAL"
            End Select
            ' Locked so the period cannot change while rows are being edited; only
            ' Proceso_cancelar re-enables it.
            cmbTab.Enabled = False
            Exhibe_TablaIspt()
            txtRen.Focus()
        End If
        txtRen.Focus()
    End Sub

    Private Sub txtRen_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRen.TextChanged
        ' The position is accepted once its text reaches txtRen.MaxLength, either typed directly
        ' or through the zero padding in txtRen_KeyDown.
        If Len(txtRen.Text) = txtRen.MaxLength Then
            ' Only new entries are checked for duplicates. When grdCdx_Click loads a row,
            ' bolNuevoCdx is False and the check is skipped. The lookup is against saved rows in
            ' vwSub, not the unsaved rows in davCdx.
            If bolNuevoCdx Then
                Leer_Cdx()
                If bolExisteTab Then
                    Beep()
                    ErrorProv.SetError(txtRen, "Ya existe el registro")
                    txtRen.Focus()
                    Exit Sub
                End If
            End If
            ErrorProv.SetError(txtRen, "")
            ' Locking txtRen fixes the position. ActivarInactivar_Registro(True) clears the three
            ' amount boxes before enabling them, which is why grdCdx_Click fills those boxes only
            ' after setting txtRen.Text.
            txtRen.Enabled = False
            ActivarInactivar_Registro(True)
            txtLimInf.Focus()
        End If
    End Sub

    Private Sub txtRen_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRen.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtRen.Text) <> 0 Then
                ' Left-pads with zeros to two characters, so "5" becomes "05". A two-character
                ' entry gets StrDup(0), an empty prefix, and is unchanged.
                txtRen.Text = StrDup(2 - Len(txtRen.Text), "0") + txtRen.Text
            Else
                txtRen.Focus()
            End If
        End If
    End Sub

    Private Sub txtRen_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRen.KeyPress
        ' Enter, Tab and Esc are swallowed so the key press itself inserts nothing; of the other
        ' keys, only digits and control characters get through.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then e.Handled = True Else If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then Else e.Handled = True
    End Sub

    Private Sub txtLimInf_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLimInf.LostFocus
        Try
            ' Empty or non-numeric text makes CDec throw, and the value becomes 0. The value is
            ' then redisplayed with grouping and two decimals (1234.5 shows as "1,234.50"), which
            ' CDec parses again on the next focus loss.
            decLimInf = CDec(txtLimInf.Text)
        Catch ex As Exception
            decLimInf = 0
        End Try
        txtLimInf.Text = Microsoft.VisualBasic.Format(decLimInf, "#,##0.00")
    End Sub

    Private Sub txtLimSup_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLimSup.LostFocus
        Try
            decLimSup = CDec(txtLimSup.Text)
        Catch ex As Exception
            decLimSup = 0
        End Try
        txtLimSup.Text = Microsoft.VisualBasic.Format(decLimSup, "#,##0.00")
    End Sub

    ''' <summary>
    ''' Enter or Down in the last box is the commit point. decLimInf and decLimSup already hold the
    ''' values parsed when their boxes lost focus.
    ''' </summary>
    Private Sub txtFij_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFij.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decFij = CDec(txtFij.Text)
            Catch ex As Exception
                decFij = 0
            End Try
            txtFij.Text = Microsoft.VisualBasic.Format(decFij, "#,##0.00")
            Proceso_Registrar()
        End If
    End Sub

    Private Sub txtFij_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFij.KeyPress
        ' Unlike txtRen, this box also accepts "." and "-". A second "." or a misplaced "-" still
        ' gets through, fails CDec in txtFij_KeyDown, and becomes 0.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then e.Handled = True Else If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then Else e.Handled = True
    End Sub

    Private Sub txtFij_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFij.KeyUp
        ' Esc or Up steps back to the upper-limit box.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtLimSup.Focus()
        End If
    End Sub

    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        ' DataView.Delete uses the grid's row index as a view index. A row loaded from the
        ' database stays in tblCdx marked Deleted until Grabar_Tabla sends the delete; a row added
        ' since loading is simply removed.
        If grdCdx.CurrentRowIndex <> -1 Then
            davCdx.Delete(grdCdx.CurrentRowIndex)
            Finalizar_ProcesoRegistrar()
        End If
        ' Set even when no row was current, so the next entry always appends.
        bolNuevoCdx = True
    End Sub

    Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        Proceso_Registrar()
    End Sub

    ''' <summary>
    ''' Loads the clicked row into the edit boxes and clears bolNuevoCdx, so Registra_EnGrid
    ''' overwrites this row instead of adding one.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick
        intCRI = grdCdx.CurrentRowIndex
        grdCdx.CurrentRowIndex = intCRI
        ' An empty view has no row to read, so the form stays in append mode.
        If davCdx.Count > 0 Then
            bolNuevoCdx = False
            ' Kept in strClaveTab only while editing; Grabar_Tabla replaces it with strTabIspt
            ' before writing.
            strClaveTab = davCdx.Item(grdCdx.CurrentRowIndex).Item("aCve").ToString.Trim
            ' Setting the position raises txtRen_TextChanged, which locks txtRen and clears and
            ' enables the amount boxes; the three Text assignments below must come after it.
            txtRen.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aPos").ToString.Trim
            decLimInf = davCdx.Item(grdCdx.CurrentRowIndex).Item("aInf")
            decLimSup = davCdx.Item(grdCdx.CurrentRowIndex).Item("aSup")
            decFij = davCdx.Item(grdCdx.CurrentRowIndex).Item("aFij")
            txtLimInf.Text = Microsoft.VisualBasic.Format(decLimInf, "#,##0.00")
            txtLimSup.Text = Microsoft.VisualBasic.Format(decLimSup, "#,##0.00")
            txtFij.Text = Microsoft.VisualBasic.Format(decFij, "#,##0.00")
            grdCdx.Select(grdCdx.CurrentRowIndex)
            btnBorrar.Visible = True : btnGrabar.Visible = True
            ' Save and print stay off while a row is open. Finalizar_ProcesoRegistrar turns them
            ' back on after the row is registered or deleted.
            ActivarInactivar_Grabar(False)
        End If
    End Sub

    ''' <summary>
    ''' Rebinding through Carga_FormatoCdx clears dasCdx, so any grid edits not yet sent by
    ''' Grabar_Tabla are discarded.
    ''' </summary>
    Private Sub Proceso_cancelar()
        txtRen.Enabled = False
        ActivarInactivar_Registro(False)
        cmbTab.Enabled = True
        cmbTab.SelectedIndex = -1
        Carga_FormatoCdx()
        Inicializar_Campos()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        txtRen.Focus()
    End Sub

    ''' <summary>
    ''' Changes only the in-memory grid; the database is written by Grabar_Tabla.
    ''' </summary>
    Private Sub Proceso_Registrar()
        Registra_EnGrid()
        Finalizar_ProcesoRegistrar()
    End Sub

    Private Sub Finalizar_ProcesoRegistrar()
        Inicializar_Registro()
        btnBorrar.Visible = False : btnGrabar.Visible = False
        ActivarInactivar_Grabar(True)
        txtRen.Focus()
    End Sub

    Private Sub Exhibe_TablaIspt()
        Inicializar_Tabla()
        Exhibe_Cdx()
        txtRen.Focus()
    End Sub

    Private Sub Registra_EnGrid()
        ' When appending, AddNew plus EndEdit commits a row to tblCdx in the Added state. aCon is
        ' left unset, since the insert does not use it.
        If bolNuevoCdx Then
            Try
                Dim drwCdx As DataRowView = davCdx.AddNew
                drwCdx.BeginEdit()
                drwCdx.Item("aCve") = strTabIspt
                drwCdx.Item("aPos") = txtRen.Text
                drwCdx.Item("aInf") = decLimInf
                drwCdx.Item("aSup") = decLimSup
                drwCdx.Item("aFij") = decFij
                drwCdx.EndEdit()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        Else
            ' When editing, the grid's current row is written directly, which marks a loaded row
            ' Modified for the update command.
            Try
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aCve") = strTabIspt
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aPos") = txtRen.Text
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aInf") = decLimInf
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aSup") = decLimSup
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aFij") = decFij
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
        lblReg.Text = davCdx.Count.ToString
        ' Returns to append mode whatever branch ran.
        bolNuevoCdx = True
    End Sub

    ''' <summary>
    ''' DataAdapter.Update sends each tblCdx row to the command that matches its state: Added rows
    ''' to the insert, Modified rows to the update, Deleted rows to the delete.
    ''' </summary>
    Private Sub Grabar_Tabla()
        ' Built once per save from the table code. Every inserted row gets this same value, so the
        ' weekly table gives "07".
        strClaveTab = strTabIspt
        Try
            cnnBDNomCdx.ConnectionString = modstrcnnBDNom
            cnnBDNomCdx.Open()

            ' The @aPos, @aInf, @aSup and @aFij parameters are bound to source columns by name, so
            ' the adapter copies each row's values. @aClave is a fixed value shared by every
            ' inserted row.
            Dim cmdInsert As New SqlCommand("Insert NomSub (NomSub_Cve,NomSub_Pos,NomSub_Inf,NomSub_Sup,NomSub_Fij) values (@aClave,@aPos,@aInf,@aSup,@aFij)")
            cmdInsert.Parameters.AddWithValue("@aClave", strClaveTab)
            cmdInsert.Parameters.Add("@aPos", SqlDbType.Char, 2, "aPos")
            cmdInsert.Parameters.Add("@aInf", SqlDbType.Decimal, 9, "aInf")
            cmdInsert.Parameters.Add("@aSup", SqlDbType.Decimal, 9, "aSup")
            cmdInsert.Parameters.Add("@aFij", SqlDbType.Decimal, 9, "aFij")
            cmdInsert.Connection = cnnBDNomCdx
            dapCdx.InsertCommand = cmdInsert

            ' Rows are matched on NomSub_Con, taken from the aCon column. The key column is set
            ' from a literal built by PreparaStr, not from the row's aCve.
            Dim cmdUpdate As New SqlCommand("Update NomSub Set NomSub_Cve = " + PreparaStr(strClaveTab) + ", NomSub_Pos = @aPos, NomSub_Inf = @aInf, NomSub_Sup = @aSup, NomSub_Fij = @aFij Where NomSub_Con=@aCon")
            cmdUpdate.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            cmdUpdate.Parameters.Add("@aCve", SqlDbType.Char, 4, "aCve")
            cmdUpdate.Parameters.Add("@aPos", SqlDbType.Char, 2, "aPos")
            cmdUpdate.Parameters.Add("@aInf", SqlDbType.Decimal, 9, "aInf")
            cmdUpdate.Parameters.Add("@aSup", SqlDbType.Decimal, 9, "aSup")
            cmdUpdate.Parameters.Add("@aFij", SqlDbType.Decimal, 9, "aFij")
            cmdUpdate.Connection = cnnBDNomCdx
            dapCdx.UpdateCommand = cmdUpdate

            ' For a Deleted row, the adapter takes aCon from the row's original values.
            Dim cmdDelete As New SqlCommand("Delete NomSub Where NomSub_Con=@aCon")
            cmdDelete.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            cmdDelete.Connection = cnnBDNomCdx
            dapCdx.DeleteCommand = cmdDelete

            ' No transaction is used. If one row fails, rows already sent stay in NomSub and the
            ' exception text is shown.
            dapCdx.Update(dasCdx, "tblCdx")
            Beep()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            dapCdx.Dispose()
            cnnBDNomCdx.Close()
            cnnBDNomCdx.Dispose()
        End Try
        ' Whether or not the save succeeded, the form returns to the no-period state with the grid
        ' rebound to the "00" rows.
        Proceso_cancelar()
        Inicializar_Tabla()
        txtRen.Focus()
    End Sub

    Private Sub Exhibe_Cdx()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            ' Rows are sorted by aInf, so the grid lists the brackets in ascending order of lower
            ' limit.
            strCdx = "SELECT * FROM vwSub WHERE aTab = " + PreparaStr(strTabIspt) + " ORDER BY aInf"
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDNom)
            ' A fresh DataSet each time means davCdx and dasCdx always refer to the rows just
            ' loaded, not to leftovers from another period.
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                grdCdx.DataSource = davCdx
                ' If the grid has a current row after binding, it moves to and highlights the
                ' first one.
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
        ' Print is enabled only when the period has rows.
        Botones_ImprimeModifica()
    End Sub

    Private Sub Leer_Cdx()
        Try
            ' Cleared first, so a failed query leaves the position treated as not existing.
            bolExisteTab = False
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            ' Any vwSub row with the same period code and position counts as a duplicate.
            strTab = "SELECT * FROM vwSub WHERE aCve = " + PreparaStr(strTabIspt) + " AND aPos = " + PreparaStr(txtRen.Text)
            cmdTab = New SqlCommand(strTab, cnnBDNom)
            dapTab.SelectCommand = New SqlCommand(strTab, cnnBDNom)
            darTab = cmdTab.ExecuteReader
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
            If Not darTab Is Nothing Then darTab.Close()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Cancel (index 4) stays enabled in both branches; only print (index 6) depends on there being
    ''' rows.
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

    Private Sub Carga_FormatoCdx()
        ' Key "00": the rows whose aCve equals "00" are bound so that the grid has the tblCdx
        ' columns before a period is chosen.
        strClave = StrDup(2, "0")
        Try
            dasCdx.Clear()
            cnnBDNomCdx.ConnectionString = modstrcnnBDNom
            cnnBDNomCdx.Open()
            strCdx = "SELECT * FROM vwSub WHERE aCve  = " + PreparaStr(strClave)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDNomCdx)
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

    ''' <summary>
    ''' Clearing txtRen raises TextChanged, but a length of 0 never equals MaxLength, so no position
    ''' is accepted.
    ''' </summary>
    Private Sub Inicializar_Registro()
        txtRen.Enabled = True
        txtRen.Text = ""
        ActivarInactivar_Registro(False)
    End Sub

    ''' <summary>
    ''' Save (index 2) and print (index 6) are always enabled or disabled together.
    ''' </summary>
    Private Sub ActivarInactivar_Grabar(ByVal bolValor As Boolean)
        tbaPrincipal.Buttons(2).Enabled = bolValor
        tbaPrincipal.Buttons(6).Enabled = bolValor
    End Sub

    Private Sub Inicializar_Campos()
        Inicializar_camposTxt()
        txtRen.Enabled = False
        ActivarInactivar_Registro(False)
        Inicializa_Registro()
    End Sub

    ''' <summary>
    ''' Called after a period is loaded so the user can type a position right away.
    ''' </summary>
    Private Sub Inicializar_Tabla()
        txtRen.Enabled = True
        ActivarInactivar_Registro(False)
        Inicializa_Registro()
        txtRen.Focus()
    End Sub


    ''' <summary>
    ''' The row buttons are hidden. Save and print are available only when davCdx has rows.
    ''' </summary>
    Private Sub Inicializa_Registro()
        ActivarInactivar_BotonesRegistro(False)
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If
    End Sub

    Private Sub Inicializar_camposTxt()
        txtRen.Text = ""
        Limpiar_Registro()
        lblReg.Text = ""
        ErrorProv.SetError(txtRen, "")
        ' Starts in append mode.
        bolNuevoCdx = True
    End Sub

    ''' <summary>
    ''' The boxes are always cleared before their enabled state changes.
    ''' </summary>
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
        btnBorrar.Visible = bolValor : btnGrabar.Visible = bolValor
    End Sub

    Private Sub Msg_Error()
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
    ''' Blank input gives the unquoted word NULL. Otherwise single quotes are doubled and the value
    ''' is trimmed and wrapped, so "O'Neil" becomes 'O''Neil'. Under SQL's default null handling, a
    ''' comparison "= NULL" matches no rows.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim() = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" + strValor.Trim() + "'"
    End Function

    ''' <summary>
    ''' intMensaje 1 asks a Yes/No question and stores the answer in Respuesta; 2 shows a notice;
    ''' any other value shows nothing.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1 : Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2 : MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub

    Private Sub Carga_controles()
    End Sub

    ''' <summary>
    ''' Reads the one-based character at position intAut of modOpciones. A "1" enables menu item
    ''' intJ, and any other character, or a position past the end, disables it.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

End Class
