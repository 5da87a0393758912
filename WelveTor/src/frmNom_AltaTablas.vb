' Maintains the ISPT bracket tables of the payroll database, one per period code (07, 10, 15, 30
' or 12). Each row holds a two-digit position, a lower and an upper limit, a fixed amount and a
' percentage. Choosing a table in cmbTab loads its rows into dasCdx and shows them in grdCdx
' through davCdx. Rows are added, edited and deleted only in that in-memory table, and the Save
' button sends every pending change at once through dapCdx. Import replaces a whole table from a
' comma-separated file by deleting its rows and reinserting them with literal SQL, and export
' writes a table out in the same four-column line format. Form-level fields such as strTabIspt,
' bolNuevoCdx and the decimal amounts carry state between event handlers, so the steps must run in
' order: select a table, type a position, fill the amounts, then register the row.
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Drawing
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO

''' <summary>
''' The grid, the text boxes and the toolbar are driven entirely by the event handlers and helpers
''' below, which share the form-level fields that follow.
''' </summary>
Public Class frmNom_AltaTablas
    Inherits System.Windows.Forms.Form

    Private claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Opened and closed by several helpers. Grabar_tablaIspt keeps it open across a whole loop of
    ''' Actualiza_datos2 calls, which expect it to be open already.
    ''' </summary>
    Private cnnBDNom As New SqlConnection
    ''' <summary>
    ''' Used only by Carga_FormatoCdx and Grabar_Tabla, each of which sets its connection string,
    ''' opens it and closes it again.
    ''' </summary>
    Private cnnBDNomCdx As New SqlConnection
    Private strDatos As String
    Private cmdDatos As New SqlCommand
    Private dapTab As New SqlDataAdapter
    Private cmdTab As New SqlCommand
    Private darTab As SqlDataReader
    Private dasTab As New DataSet
    Private davTab As New DataView
    Private strTab As String
    ''' <summary>
    ''' DefaultView of table "tblCdx", bound to grdCdx; grid row indexes are used directly as
    ''' indexes into this view.
    ''' </summary>
    Private davCdx As New DataView
    Private dapCdx As New SqlDataAdapter
    ''' <summary>
    ''' Holds table "tblCdx". Exhibe_Cdx replaces it with a new DataSet on every load, while
    ''' Carga_FormatoCdx clears and refills the current one; its pending row changes are what
    ''' Grabar_Tabla sends to the database.
    ''' </summary>
    Private dasCdx As New DataSet
    Private datCdx As New DataTable
    Private strCdx As String
    Private cmdCdx As New SqlCommand
    Private darCdx As SqlDataReader
    Private frmImp As New frmNom_ImpReportes
    ''' <summary>
    ''' True means the next registered row is added as a new row; a grid click sets it False so
    ''' Registra_EnGrid overwrites the current row instead. It is set back to True after each
    ''' register, delete or field reset.
    ''' </summary>
    Private bolNuevoCdx As Boolean
    Private bolExisteTab As Boolean
    Private bolError As Boolean
    Private intMensaje As Integer
    Private Respuesta As Object
    Private intI As Integer
    Private intReg As Integer
    Private intDoc As Integer
    Private strTemporal As String
    Private strClave As String
    Private strClaveTab As String
    Private strMsg As String
    Private MsgErr(10) As String
    Private ctrlSel(10) As CheckBox
    Private intMax As Integer = 10
    Private strMax As String = "010"
    Private decLimInf As Decimal
    Private decLimSup As Decimal
    Private decFij As Decimal
    Private decPorc As Decimal
    Private dr1 As DataRow
    Private dr2 As DataRow
    ''' <summary>
    ''' Holds either the selected item's display text, used in Load, import and export only to test
    ''' that something is selected, or the two-digit period code set by cmbTab_SelectedIndexChanged
    ''' and strTabla_Ispt. Every SQL statement expects the code.
    ''' </summary>
    Private strTabIspt As String
    Private intCRI As Integer
    Private intAut As Integer
    Private intJ As Integer
    Private intMaxOpc As Integer = 6
    ''' <summary>
    ''' Indexed by intJ in Autoriza_opcion.
    ''' </summary>
    Private ctrlMenu(6) As MenuItem
    Private claRegSeg As New claseRegistraSeguridad
    ' para la importacioon y exportacion
    Private opfExplorador As OpenFileDialog = New OpenFileDialog
    Private stmRuta As Stream
    ''' <summary>
    ''' Mid takes the first two characters of the current directory, the drive letter and colon, so
    ''' a current directory of "D:\Nomina" gives "D:\SierraDocs\".
    ''' </summary>
    Private strPathDocs As String = Mid(CurDir(), 1, 2) + "\SierraDocs\"
    Private strTxt As String
    Private strLinea As String
    Private strTabla As String
    Private strPos As String
    Private strArch As String
    Private intKont As Integer
    Private intPos As Integer
    'Declarar la variable de streaming
    Dim objStreamReader As StreamReader
    Dim objStreamWriter As StreamWriter

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub


#End Region

    ''' <summary>
    ''' The message table is filled and the fields are reset before Carga_FormatoCdx binds the grid,
    ''' so the form opens with an empty layout and no table chosen.
    ''' </summary>
    Private Sub frmNom_AltaTablas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modClaveIns = ""
        Msg_Error()
        Inicializar_Campos()
        Carga_FormatoCdx()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        lblNomMes.Text = modNomMes
        Try
            ' SelectedItem is Nothing when no item is selected, so ToString throws and the catch
            ' leaves strTabIspt empty; that empty value is what disables import (8) and export
            ' (10) below.
            strTabIspt = cmbTab.SelectedItem.ToString()
        Catch exc As Exception
            strTabIspt = ""
        End Try
        If strTabIspt = "" Then
            tbaPrincipal.Buttons(8).Enabled = False
            tbaPrincipal.Buttons(10).Enabled = False
        Else
            tbaPrincipal.Buttons(8).Enabled = True
            tbaPrincipal.Buttons(10).Enabled = True
        End If
        txtRen.Focus()
    End Sub

    Private Sub frmNom_AltaTablas_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
    End Sub


    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 ' Guardar
                ' Grabar_Tabla already ends by calling Proceso_cancelar, so the form is back in
                ' the no-table state here and focus goes to the table selector for the next
                ' choice.
                Grabar_Tabla()
                Proceso_cancelar()
                cmbTab.Focus()
            Case 4 ' Cancelar
                Proceso_cancelar()
                txtRen.Focus()
            Case 6 ' imprimir
                Cursor.Current = Cursors.WaitCursor
                modStaRei = ""
                ' strMsg goes into the security log text and modMsg is left in a module variable
                ' for the report form. A selected index outside 0–4 leaves both with their
                ' previous values.
                Select Case cmbTab.SelectedIndex.ToString
                    Case "0"
                        strMsg = "Semanal"
                        modMsg = "SEMANAL"
                    Case "1"
                        strMsg = "Decenal"
                        modMsg = "DECENAL"
                    Case "2"
                        strMsg = "Quincenal"
                        modMsg = "QUINCENAL"
                    Case "3"
                        strMsg = "Mensual"
                        modMsg = "MENSUAL"
                    Case "4"
                        strMsg = "Anual"
                        modMsg = "ANUAL"
                End Select
                ' The report form is handed its data through module variables (modRep and
                ' modDataView, here the grid's current view) and is shown modally.
                modRep = 10
                modDataView = davCdx
                frmImp.ShowDialog()
                cmbTab.Focus()
                Cursor.Current = Cursors.Default
                ' Runs only after the report dialog closes: the activity is logged through
                ' Registra_seguridad with type "R" and the table label.
                strTipo = "R" ' Reportes
                strActividad = "Reporte: Tabla Ispt " + strMsg + "  "
                Call Registra_seguridad()
            Case 8 ' Importar tabla de ISPT
                Importar_Tabla()
            Case 10 ' Exportar tabla de ISPT
                Exportar_Tabla()
        End Select
    End Sub

    Private Sub cmbTab_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTab.SelectedIndexChanged
        ' Index -1 occurs when Proceso_cancelar clears the selection; the guard keeps that reset
        ' from loading anything.
        If cmbTab.SelectedIndex >= 0 Then
            Select Case cmbTab.SelectedIndex.ToString
                Case "0"
                    strTabIspt = "07"
                    grdCdx.CaptionText = "Tabla  de  ISPT  SEMANAL"
                Case "1"
                    strTabIspt = "10"
                    grdCdx.CaptionText = "Tabla  de  ISPT  DECENAL"
                Case "2"
                    strTabIspt = "15"
                    grdCdx.CaptionText = "Tabla  de  ISPT  QUINCENAL"
                Case "3"
                    strTabIspt = "30"
                    grdCdx.CaptionText = "Tabla  de  ISPT  MENSUAL"
                Case "4"
                    strTabIspt = "12"
                    grdCdx.CaptionText = "Tabla  de  ISPT  ANUAL"
            End Select
            ' Disabling the selector locks the chosen table until a cancel or a save resets the
            ' form.
            cmbTab.Enabled = False
            Exhibe_TablaIspt()
            tbaPrincipal.Buttons(8).Enabled = True
            tbaPrincipal.Buttons(10).Enabled = True
            txtRen.Focus()
        End If
        txtRen.Focus()

    End Sub

    Private Sub txtRen_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRen.TextChanged
        ' Fires only when the text reaches txtRen.MaxLength, whether typed or produced by the zero
        ' padding in txtRen_KeyDown. Setting the text from a grid click also fires it, but
        ' bolNuevoCdx is False then, so the duplicate lookup is skipped.
        If Len(txtRen.Text) = txtRen.MaxLength Then
            If bolNuevoCdx = True Then
                ' Leer_Cdx checks the database view for the same code and position; rows added in
                ' the grid but not yet saved are not part of that query.
                Leer_Cdx()
                If bolExisteTab = True Then
                    Beep()
                    ErrorProv.SetError(txtRen, "Ya existe el registro")
                    txtRen.Focus()
                    Exit Sub
                End If
            End If
            ErrorProv.SetError(txtRen, "")
            txtRen.Enabled = False
            ' ActivarInactivar_Registro(True) clears the four amount boxes as it enables them,
            ' which is why grdCdx_Click fills those boxes only after it sets txtRen.Text.
            ActivarInactivar_Registro(True)
            txtLimInf.Focus()
        End If
    End Sub

    Private Sub txtRen_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRen.KeyDown
        ' Enter or Down pads the position on the left with zeros to two characters, so "5" becomes
        ' "05". A nonzero Len counts as True in the If; with an empty box focus simply stays.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtRen.Text) Then
                txtRen.Text = StrDup(2 - Len(txtRen.Text), "0") + txtRen.Text
            Else
                txtRen.Focus()
            End If
        End If
    End Sub

    Private Sub txtRen_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRen.KeyPress
        ' Enter, Tab and Escape are marked handled so they never reach the box as characters.
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        Else
            ' Si el caracter es un digito o es un caracter 
            ' de control, el evento esta OK; en caso
            ' contrario, el evento se cancela.
            ' sólo aceptar números y retroceso
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The text is converted to Decimal implicitly; empty or non-numeric text throws and the catch
    ''' stores 0. The box is then rewritten with group separators and two decimals, so "1500" shows
    ''' as "1,500.00".
    ''' </summary>
    Private Sub txtLimInf_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLimInf.LostFocus
        Try
            decLimInf = txtLimInf.Text
        Catch exc As Exception
            decLimInf = 0
        End Try
        txtLimInf.Text = Format(decLimInf, "#,##0.00")
    End Sub

    ''' <summary>
    ''' Same conversion and reformatting as the lower limit, stored in decLimSup.
    ''' </summary>
    Private Sub txtLimSup_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLimSup.LostFocus
        Try
            decLimSup = txtLimSup.Text
        Catch exc As Exception
            decLimSup = 0
        End Try
        txtLimSup.Text = Format(decLimSup, "#,##0.00")
    End Sub

    ''' <summary>
    ''' Same conversion and reformatting as the lower limit, stored in decFij.
    ''' </summary>
    Private Sub txtFij_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFij.LostFocus
        Try
            decFij = txtFij.Text
        Catch exc As Exception
            decFij = 0
        End Try
        txtFij.Text = Format(decFij, "#,##0.00")
    End Sub

    Private Sub txtPorc_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPorc.KeyDown
        ' The percentage is converted on Enter or Down rather than on LostFocus, and the same key
        ' registers the row, so this is the point at which an entry is committed to the grid.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decPorc = txtPorc.Text
            Catch exc As Exception
                decPorc = 0
            End Try
            txtPorc.Text = Format(decPorc, "#,##0.00")
            Proceso_Registrar()
        End If
    End Sub

    Private Sub txtPorc_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPorc.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        Else
            ' Si el caracter es un digito o es un caracter 
            ' de control, el evento esta OK; en caso
            ' contrario, el evento se cancela.
            ' sólo aceptar números, punto ,menos para numeros negativos  y retroceso
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = ChrW(46) Or e.KeyChar = ChrW(45) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtPorc_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPorc.KeyUp
        ' Escape or Up moves back to the fixed-amount box.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtFij.Focus()
        End If
    End Sub

    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        ' Deleting through the view marks a row loaded from the database as Deleted, and it stays
        ' in the table until Grabar_Tabla sends the DeleteCommand. A row added since the last load
        ' is removed outright.
        If grdCdx.CurrentRowIndex <> -1 Then
            davCdx.Delete(grdCdx.CurrentRowIndex)
            Finalizar_ProcesoRegistrar()
        End If
        bolNuevoCdx = True
    End Sub

    Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        ' The button becomes visible only after a grid click, so this registers changes to the
        ' selected row.
        Proceso_Registrar()
    End Sub

    ''' <summary>
    ''' Handles both Click and DoubleClick, so either one loads the current row into the edit boxes.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick, grdCdx.Click
        intCRI = grdCdx.CurrentRowIndex
        grdCdx.CurrentRowIndex = intCRI
        ' With an empty view nothing is loaded and the form stays in add mode.
        If davCdx.Count > 0 Then
            bolNuevoCdx = False
            strClaveTab = davCdx.Item(grdCdx.CurrentRowIndex)("aCve").ToString().Trim()
            ' Setting the position may fire txtRen_TextChanged, which clears and enables the
            ' amount boxes; for that reason the boxes are filled only after this line.
            txtRen.Text = davCdx.Item(grdCdx.CurrentRowIndex)("aPos").ToString().Trim()
            decLimInf = davCdx.Item(grdCdx.CurrentRowIndex)("aInf")
            decLimSup = davCdx.Item(grdCdx.CurrentRowIndex)("aSup")
            decFij = davCdx.Item(grdCdx.CurrentRowIndex)("aFij")
            decPorc = davCdx.Item(grdCdx.CurrentRowIndex)("aPor")

            txtLimInf.Text = Format(decLimInf, "#,##0.00")
            txtLimSup.Text = Format(decLimSup, "#,##0.00")
            txtFij.Text = Format(decFij, "#,##0.00")
            txtPorc.Text = Format(decPorc, "#,##0.00")
            grdCdx.Select(grdCdx.CurrentRowIndex)
            btnBorrar.Visible = True
            btnGrabar.Visible = True
            ' Save and Print stay disabled while a row is being edited, until
            ' Finalizar_ProcesoRegistrar turns them back on.
            ActivarInactivar_Grabar(False)
        End If

    End Sub

    Private Sub Proceso_cancelar()
        txtRen.Enabled = False
        ActivarInactivar_Registro(False)
        cmbTab.Enabled = True
        ' Setting the index to -1 fires cmbTab_SelectedIndexChanged again, and its guard ignores
        ' it.
        cmbTab.SelectedIndex = -1
        ' Carga_FormatoCdx clears dasCdx, so any changes that were registered but not saved are
        ' discarded here.
        Carga_FormatoCdx()
        Inicializar_Campos()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        txtRen.Focus()
    End Sub

    Private Sub Proceso_Registrar()
        Registra_EnGrid()
        Finalizar_ProcesoRegistrar()
    End Sub

    Private Sub Finalizar_ProcesoRegistrar()
        ' Clears and re-enables the position box and hides the row buttons, so the form is ready
        ' for the next new row.
        Inicializar_Registro()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        ActivarInactivar_Grabar(True)
        txtRen.Focus()
    End Sub

    Private Sub Exhibe_TablaIspt()
        ' Enables the position box before Exhibe_Cdx reloads the rows of the selected code.
        Inicializar_Tabla()
        Exhibe_Cdx()
        txtRen.Focus()
    End Sub

    Private Sub Registra_EnGrid()
        ' A new row is created with AddNew and committed with EndEdit, which puts it in tblCdx as
        ' Added; aCon is not set here. Otherwise the values overwrite the row at the grid's
        ' current index, which becomes Modified. Both cases stay in memory until Grabar_Tabla
        ' runs.
        If bolNuevoCdx = True Then
            Try
                Dim dr As DataRowView
                dr = davCdx.AddNew
                dr.BeginEdit()
                dr("aCve") = strTabIspt
                dr("aPos") = txtRen.Text
                dr("aInf") = decLimInf
                dr("aSup") = decLimSup
                dr("aFij") = decFij
                dr("aPor") = decPorc
                dr.EndEdit()
                ' Si marco error con el datatable, este envia un rollback a la base de datos, 
                ' y ya no se puede manipular el regstro (renglones) de la forma normal. 
            Catch excep As Exception
                MessageBox.Show(excep.Message)
            End Try
        Else
            Try
                davCdx.Item(grdCdx.CurrentRowIndex)("aCve") = strTabIspt
                davCdx.Item(grdCdx.CurrentRowIndex)("aPos") = txtRen.Text
                davCdx.Item(grdCdx.CurrentRowIndex)("aInf") = decLimInf
                davCdx.Item(grdCdx.CurrentRowIndex)("aSup") = decLimSup
                davCdx.Item(grdCdx.CurrentRowIndex)("aFij") = decFij
                davCdx.Item(grdCdx.CurrentRowIndex)("aPor") = decPorc
            Catch excep As Exception
                MessageBox.Show(excep.Message)
            End Try
        End If
        ' The count includes rows added since the load and excludes rows deleted through the view.
        lblReg.Text = davCdx.Count.ToString()
        bolNuevoCdx = True
    End Sub

    Private Sub Grabar_Tabla()
        ' This one value is used for every row the adapter writes. It is the period code alone,
        ' so table "15" gives "15".
        strClaveTab = strTabIspt
        Try
            ' Instrucciones INSERT, UPDATE Y DELETE
            cnnBDNomCdx.ConnectionString = modstrcnnBDNom
            ' dapCdx.Update walks tblCdx and sends Added rows through InsertCommand, Modified rows
            ' through UpdateCommand and Deleted rows through DeleteCommand; unchanged rows are
            ' skipped. Each parameter given a source column takes its value from the row being
            ' sent.
            cnnBDNomCdx.Open()

            Dim cmdInsertarCdx As New SqlCommand("Insert NomTab " & _
                "(NomTab_Cve,NomTab_Pos,NomTab_Inf,NomTab_Sup,NomTab_Fij, NomTab_Por) " & _
                "values (@aCveTab,@aPos,@aInf,@aSup,@aFij,@aPor)")
            cmdInsertarCdx.Parameters.AddWithValue("@aCveTab", strClaveTab)
            cmdInsertarCdx.Parameters.Add("@aPos", SqlDbType.Char, 2, "aPos")
            cmdInsertarCdx.Parameters.Add("@aInf", SqlDbType.Decimal, 9, "aInf")
            cmdInsertarCdx.Parameters.Add("@aSup", SqlDbType.Decimal, 9, "aSup")
            cmdInsertarCdx.Parameters.Add("@aFij", SqlDbType.Decimal, 9, "aFij")
            cmdInsertarCdx.Parameters.Add("@aPor", SqlDbType.Decimal, 9, "aPor")

            cmdInsertarCdx.Connection = cnnBDNomCdx
            dapCdx.InsertCommand = cmdInsertarCdx

            ' The code is written into the SQL text as a literal, so "15" becomes "Cve = '15'",
            ' and the target row is found by NomTab_Con taken from the row's aCon column.
            Dim cmdEditarCdx As New SqlCommand("Update NomTab Set NomTab_" & _
               "Cve = " & PreparaStr(strClaveTab) & ", NomTab_" & _
                "Pos = @aPos, NomTab_" & _
                "Inf = @aInf, NomTab_" & _
                "Sup = @aSup, NomTab_" & _
                "Fij = @aFij, NomTab_" & _
                "Por = @aPor Where NomTab_" & _
                "Con=@aCon")
            cmdEditarCdx.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            cmdEditarCdx.Parameters.Add("@aCve", SqlDbType.Char, 4, "aCve")
            cmdEditarCdx.Parameters.Add("@aPos", SqlDbType.Char, 2, "aPos")
            cmdEditarCdx.Parameters.Add("@aInf", SqlDbType.Decimal, 9, "aInf")
            cmdEditarCdx.Parameters.Add("@aSup", SqlDbType.Decimal, 9, "aSup")
            cmdEditarCdx.Parameters.Add("@aFij", SqlDbType.Decimal, 9, "aFij")
            cmdEditarCdx.Parameters.Add("@aPor", SqlDbType.Decimal, 9, "aPor")

            cmdEditarCdx.Connection = cnnBDNomCdx
            dapCdx.UpdateCommand = cmdEditarCdx

            Dim cmdBorrarCdx As New SqlCommand("Delete NomTab Where NomTab_Con=@aCon")
            cmdBorrarCdx.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")

            cmdBorrarCdx.Connection = cnnBDNomCdx
            dapCdx.DeleteCommand = cmdBorrarCdx

            ' "tblCdx" must be the table filled by Exhibe_Cdx. On failure the message is only
            ' shown, and the reset that follows still clears the form, dropping any changes that
            ' did not reach the database.
            dapCdx.Update(dasCdx, "tblCdx")
            Beep()

        Catch excep As Exception
            MessageBox.Show(excep.Message)
        Finally
            dapCdx.Dispose()
            cnnBDNomCdx.Close()
            cnnBDNomCdx.Dispose()
        End Try

        ' After the save the form has no table selected, and Inicializar_Tabla then enables the
        ' position box.
        Proceso_cancelar()
        Inicializar_Tabla()

        txtRen.Focus()
    End Sub

    Private Sub Exhibe_Cdx()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            ' This load filters on aTab while Leer_Cdx and Exhibe_Tab filter on aCve. Ordering by
            ' aInf lists the brackets from the lowest lower limit up, e.g. "SELECT * FROM vwTab
            ' WHERE aTab = '15' ORDER BY aInf".
            strCdx = "SELECT * FROM vwTab WHERE aTab = " & PreparaStr(strTabIspt) & " ORDER BY aInf"
            Dim cmdCdx As New SqlCommand(strCdx, cnnBDNom)
            dapCdx.SelectCommand = cmdCdx
            ' A new DataSet on every call means the view and the grid are rebound to fresh data
            ' each time.
            dasCdx = New DataSet()
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")

            If Not (dasCdx Is Nothing) Then
                davCdx = New DataView()
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                grdCdx.DataSource = davCdx
                ' When the grid has a current row, it moves to the first row and highlights it.
                If (grdCdx.CurrentRowIndex <> -1) Then
                    grdCdx.CurrentRowIndex = 0
                    grdCdx.Select(0)
                End If
            End If
        Catch excep As Exception
            MessageBox.Show(excep.Message)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
        ' Print is enabled only if rows came back.
        Botones_ImprimeModifica()
    End Sub

    Private Sub Leer_Cdx()
        Try
            ' Reset before the query so that a failed query leaves it False.
            bolExisteTab = False
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            ' Code "15" and position "03" give "SELECT * FROM vwTab WHERE aCve = '15' AND aPos =
            ' '03'"; any row returned marks the position as taken.
            strTab = "SELECT * FROM vwTab WHERE " & _
                "aCve = " & PreparaStr(strTabIspt) & " " & _
                "AND aPos = " & PreparaStr(txtRen.Text)

            cmdTab = New SqlCommand(strTab, cnnBDNom)
            dapTab.SelectCommand = New SqlCommand(strTab, cnnBDNom)
            darTab = cmdTab.ExecuteReader()
            If darTab.HasRows Then
                If darTab.Read() Then
                    bolExisteTab = True
                End If
            End If
        Catch excep As Exception
            MessageBox.Show(excep.Message)
        Finally
            cmdTab.Dispose()
            dapTab.Dispose()
            ' The reader is closed only if one was assigned.
            If Not (darTab Is Nothing) Then
                darTab.Close()
            End If
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    Private Sub Botones_ImprimeModifica()
        ' Cancel (4) stays enabled in both branches; Print (6) follows whether the view has rows.
        If (davCdx.Count > 0) Then
            tbaPrincipal.Buttons(4).Enabled = True
            tbaPrincipal.Buttons(6).Enabled = True
        Else
            tbaPrincipal.Buttons(4).Enabled = True
            tbaPrincipal.Buttons(6).Enabled = False
        End If
    End Sub

    Private Sub Carga_FormatoCdx()
        ' The key is "00". Fill creates the tblCdx columns even when no row matches, so the grid
        ' shows the view's layout before a table is chosen.
        strClave = StrDup(2, "0")
        Try
            ' Clearing first keeps the refill from adding to rows left over from the previous
            ' table.
            dasCdx.Clear()
            cnnBDNomCdx.ConnectionString = modstrcnnBDNom
            cnnBDNomCdx.Open()

            strCdx = "SELECT * FROM vwTab WHERE aCve  = " & PreparaStr(strClave)
            Dim cmdCdxCdx As New SqlCommand(strCdx, cnnBDNomCdx)
            dapCdx.SelectCommand = cmdCdxCdx

            dapCdx.Fill(dasCdx, "tblCdx")
            davCdx = New DataView()
            davCdx = dasCdx.Tables("tblCdx").DefaultView
            grdCdx.DataSource = davCdx

        Catch excep As Exception
            MessageBox.Show(excep.Message)
        Finally
            dapCdx.Dispose()
            cnnBDNomCdx.Close()
            cnnBDNomCdx.Dispose()
        End Try
    End Sub

    Private Sub Inicializar_Registro()
        txtRen.Enabled = True
        txtRen.Text = ""
        ActivarInactivar_Registro(False)
    End Sub

    Private Sub ActivarInactivar_Grabar(ByVal bolValor As Boolean)
        ' Save (2) and Print (6) are always switched together.
        tbaPrincipal.Buttons(2).Enabled = bolValor
        tbaPrincipal.Buttons(6).Enabled = bolValor
    End Sub

    Private Sub Inicializar_Campos()
        Inicializar_camposTxt()
        ' Unlike Inicializar_Tabla, this leaves the position box disabled, because no table is
        ' selected yet.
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
        ' Hides the row buttons; Save and Print are enabled only when the view has rows.
        ActivarInactivar_BotonesRegistro(False)
        If (davCdx.Count > 0) Then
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
        bolNuevoCdx = True
    End Sub

    Private Sub ActivarInactivar_Registro(ByVal bolValor As Boolean)
        ' The amount boxes are cleared on every call, whether they are being enabled or disabled.
        Limpiar_Registro()
        txtLimInf.Enabled = bolValor
        txtLimSup.Enabled = bolValor
        txtFij.Enabled = bolValor
        txtPorc.Enabled = bolValor
    End Sub

    Private Sub Limpiar_Registro()
        txtLimInf.Text = ""
        txtLimSup.Text = ""
        txtFij.Text = ""
        txtPorc.Text = ""
    End Sub

    Private Sub ActivarInactivar_BotonesRegistro(ByVal bolValor As Boolean)
        btnBorrar.Visible = bolValor
        btnGrabar.Visible = bolValor
    End Sub

    Private Sub Msg_Error()
        ' Indexes 0 to 7 are filled; the array has room for 0 to 10.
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
        ' A blank value becomes the unquoted keyword NULL. Otherwise quotes are doubled and the
        ' value is wrapped, so "15" gives "'15'" and "a'b" gives "'a''b'". Decimal arguments are
        ' converted to text implicitly, so 1234.5 gives "'1234.5'" in the current culture's
        ' format.
        If strValor.Trim() = "" Then
            Return ("NULL")
        End If
        strValor = Replace(strValor, "'", "''")
        Return ("'" & strValor.Trim() & "'")
    End Function

    Private Sub Exhibe_mensaje()
        ' intMensaje chooses the message: 1 asks yes or no and keeps the answer in Respuesta, 2
        ' shows a notice, and any other value shows nothing.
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
        ' Verificar si tiene asignada la opcion
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If

    End Sub

    Private Sub Importar_Tabla()
        Try
            ' The display text is used only to test that a table is selected; strTabla_Ispt turns
            ' it into the code before any SQL runs.
            strTabIspt = cmbTab.SelectedItem.ToString()
        Catch exc As Exception
            strTabIspt = ""
        End Try
        If strTabIspt = "" Then
            Beep()
            MessageBox.Show("Debe selecciona una tabla de ISPT", "No autorizado.", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Beep()
        Respuesta = MessageBox.Show("¿ Desea importar tabla " & cmbTab.SelectedItem.ToString() & " ?" + Chr(13) + Chr(13) + "Confirmar...", "Importar tabla " _
            , MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If Respuesta = vbYes Then
            Cursor.Current = Cursors.WaitCursor
            opfExplorador.Reset()
            opfExplorador.InitialDirectory = mstrPathDocNom
            opfExplorador.Filter = "key files (*.*)|*.*"
            opfExplorador.FilterIndex = 2
            opfExplorador.RestoreDirectory = True

            If opfExplorador.ShowDialog() = DialogResult.OK Then
                Try
                    ' If the file cannot be opened, for example because it is locked, the stream
                    ' is left Nothing and the import stops after the message.
                    stmRuta = opfExplorador.OpenFile()
                Catch excep As Exception
                    stmRuta = Nothing
                    MessageBox.Show("El archivo está en uso..", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Try
                If Not (stmRuta Is Nothing) Then
                    strArch = opfExplorador.FileName.Trim
                    Cursor.Current = Cursors.WaitCursor
                    ' Calcular_registros reopens the file by name to count its lines; the stream
                    ' opened above is only closed, never read.
                    Calcular_registros()
                    Cursor.Current = Cursors.Default
                    stmRuta.Close()
                    ' An empty file stops the import before anything is deleted.
                    If intKont = 0 Then
                        Beep()
                        MessageBox.Show("El archivo seleccionado no tiene registros", "No autorizado.", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    Respuesta = MessageBox.Show("El archivo archivo seleccionado " & Chr(13) & _
                        "contiene la tabla " & cmbTab.SelectedItem.ToString() & _
                        " con " & intKont.ToString() & " registros ?." & Chr(13) & Chr(13) & "Confirmar...", "Importar tabla. " _
                    , MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                    If Respuesta = vbYes Then
                        strTabla_Ispt()
                        ' The existing rows of the table are deleted first. Actualiza_datos only
                        ' shows an error, so the inserts below still run if the delete fails.
                        strDatos = "DELETE NomTab WHERE NomTab_Cve = " & strTabIspt
                        Call Actualiza_datos()
                        ' Each line of the file becomes one inserted row.
                        Call Grabar_tablaIspt()
                        strTipo = "P" ' Proceso
                        strActividad = "Importación tabla " & cmbTab.SelectedItem.ToString()
                        Call Registra_seguridad()
                        ' Reloads the grid from the database so it shows the imported rows.
                        Exhibe_TablaIspt()
                        MessageBox.Show("Fin de proceso...", "Importar tabla ISPT.", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub strTabla_Ispt()
        ' Index 0 gives "07", 1 gives "10", 2 gives "15", 3 gives "30" and 4 gives "12". Any other
        ' index leaves strTabIspt unchanged.
        Select Case cmbTab.SelectedIndex
            Case 0
                strTabIspt = "07"
            Case 1
                strTabIspt = "10"
            Case 2
                strTabIspt = "15"
            Case 3
                strTabIspt = "30"
            Case 4
                strTabIspt = "12"
        End Select
    End Sub

    Private Sub Exportar_Tabla()

        Try
            strTabIspt = cmbTab.SelectedItem.ToString()
        Catch exc As Exception
            strTabIspt = ""
        End Try
        If strTabIspt = "" Then
            Beep()
            MessageBox.Show("Debe selecciona una tabla de ISPT", "No autorizado.", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Beep()
        Respuesta = MessageBox.Show("¿ Desea exportar tabla " & cmbTab.SelectedItem.ToString() + _
            "" & Chr(13) & Chr(13) & "Confirmar...", "Exportar tabla. " _
        , MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If Respuesta = vbYes Then
            strTabla_Ispt()
            ' Exhibe_Tab loads the table's rows into davTab, which the loop below walks.
            Exhibe_Tab()

            ' The file is named after the selected item's text with a ".csv" extension, inside
            ' mstrPathDocNom.
            strArch = mstrPathDocNom & cmbTab.SelectedItem.ToString() & ".csv"
            Try
                ' Any existing file is deleted first and errors, such as a missing file, are
                ' ignored. Because the writer below appends, this is what starts each export with
                ' an empty file.
                Kill(strArch)
            Catch excep As Exception
            End Try

            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            bolError = False
            ' With no rows the loop writes nothing and no file is created.
            For intI = 0 To davTab.Count - 1

                Try
                    ' A null or missing value falls back to 0, and the same holds for the three
                    ' amounts below.
                    decLimInf = davTab(intI)("aInf")
                Catch excep As Exception
                    decLimInf = 0
                End Try
                Try
                    decLimSup = davTab(intI)("aSup")
                Catch excep As Exception
                    decLimSup = 0
                End Try
                Try
                    decFij = davTab(intI)("aFij")
                Catch excep As Exception
                    decFij = 0
                End Try
                Try
                    decPorc = davTab(intI)("aPor")
                Catch excep As Exception
                    decPorc = 0
                End Try
                ' Each line is lower limit, upper limit, fixed amount and percentage, the order
                ' Grabar_tablaIspt reads back; values 0.01, 578.52, 0 and 1.92 give
                ' "0.01,578.52,0,1.92".
                strLinea = decLimInf.ToString + "," _
                    + decLimSup.ToString + "," _
                    + decFij.ToString + "," _
                    + decPorc.ToString()

                Try
                    Dim objStreamWriter As StreamWriter
                    ' The writer is reopened in append mode and closed for every row, so each line
                    ' is on disk before the next is written.
                    objStreamWriter = My.Computer.FileSystem.OpenTextFileWriter(strArch, True) 'True para a Agregar "True" No adenda false
                    objStreamWriter.WriteLine(strLinea, False)
                    objStreamWriter.Close()
                Catch excep As Exception
                    MessageBox.Show(excep.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' The first write failure ends the loop and suppresses the completion message;
                    ' the security record below is still written.
                    bolError = True
                    Exit For
                End Try
            Next
            strTipo = "P" ' Proceso
            strActividad = "Exportación tabla " & cmbTab.SelectedItem.ToString()
            Call Registra_seguridad()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
            If Not bolError Then
                Beep()
                MessageBox.Show("Fin de proceso...", "Exportar tabla ISPT...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    Private Sub Calcular_registros()
        Dim objStreamReader As StreamReader
        Dim strTxt As String
        ' Counts every line up to the end of the stream, blank lines included, and leaves the
        ' total in intKont.
        objStreamReader = My.Computer.FileSystem.OpenTextFileReader(strArch)
        intKont = 0
        Do While objStreamReader.EndOfStream <> True
            strTxt = objStreamReader.ReadLine()
            intKont = intKont + 1
        Loop
        objStreamReader.Close()
    End Sub

    Private Sub Grabar_tablaIspt()
        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()
        intPos = 0
        Dim objStreamReader As StreamReader
        Dim strTxt As String
        ' Each line is split on commas into the four amounts. A missing or non-numeric field
        ' becomes 0, so a blank line produces a row of zeros.
        objStreamReader = My.Computer.FileSystem.OpenTextFileReader(strArch)
        Do While objStreamReader.EndOfStream <> True
            strTxt = objStreamReader.ReadLine()
            Dim varArr() As String
            varArr = Split(strTxt, ",")
            Try
                decLimInf = varArr(0)
            Catch excep As Exception
                decLimInf = 0
            End Try
            Try
                decLimSup = varArr(1)
            Catch excep As Exception
                decLimSup = 0
            End Try
            Try
                decFij = varArr(2)
            Catch excep As Exception
                decFij = 0
            End Try
            Try
                decPorc = varArr(3)
            Catch excep As Exception
                decPorc = 0
            End Try
            ' Positions are numbered by line: the third line gets "03" and the twelfth gets "12".
            intPos = intPos + 1
            strPos = StrDup(2 - Len(intPos.ToString), "0") + intPos.ToString
            Proceso_Grabar()
        Loop
        cnnBDNom.Close()
        cnnBDNom.Dispose()
        objStreamReader.Close()
    End Sub

    Private Sub Proceso_Grabar()

        ' VALUES has no column list, so the six values must follow NomTab's column order. Every
        ' value, the decimals included, is passed through PreparaStr and quoted.
        strTab = "INSERT INTO NomTab " & _
            "VALUES (" & _
            PreparaStr(strTabIspt) & "," & _
            PreparaStr(strPos) & "," & _
            PreparaStr(decLimInf) & "," & _
            PreparaStr(decLimSup) & "," & _
                PreparaStr(decFij) & "," & _
                PreparaStr(decPorc) & ")"

        dapTab.InsertCommand = New SqlCommand(strTab, cnnBDNom)
        strDatos = strTab
        ' Execution goes through strDatos and Actualiza_datos2 on the connection that
        ' Grabar_tablaIspt left open.
        Call Actualiza_datos2()

    End Sub

    Private Sub Actualiza_datos()
        ' Opens and closes its own connection. Errors are shown and not rethrown, so the caller
        ' goes on with its next step.
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch excep As Exception
            MessageBox.Show(excep.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    Private Sub Actualiza_datos2()
        Try
            ' Expects cnnBDNom to be open already. An error on one row is shown and the caller's
            ' loop goes on to the next line.
            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch excep As Exception
            MessageBox.Show(excep.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    Private Sub Exhibe_Tab()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            ' Filters on aCve and has no ORDER BY, so the export's line order, and with it the
            ' positions assigned on a later import, follows the order the server returns.
            strTab = "SELECT * FROM vwTab WHERE " + "aCve = " & PreparaStr(strTabIspt)
            dapTab.SelectCommand = New SqlCommand(strTab, cnnBDNom)
            dasTab = New DataSet()
            dapTab.Fill(dasTab, "tabTab")

            If Not (dasTab Is Nothing) Then
                davTab = New DataView()
                davTab = dasTab.Tables("tabTab").DefaultView
            End If
        Catch excep As Exception
            MessageBox.Show(excep.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTab.Dispose()
            dasTab.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

End Class
