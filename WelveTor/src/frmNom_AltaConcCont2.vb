' Windows Forms screen for maintaining the numbered name/description entries of one contract in
' table NomCt2. Typing a full key in txtCve runs Proceso_Cve: Leer_Contrato checks NomCto, then
' Exhibe_Cdx loads that contract's rows from vwCt2 into dasCdx and binds them to grdCdx through
' davCdx. The user picks a position in cmbNum, types name and description, and Registra_EnGrid
' adds or changes a row in davCdx only; nothing reaches the database until the Save toolbar button
' runs Grabar_Tabla. bolNuevoCdx decides whether the next registration adds a row (True) or
' overwrites the grid's current row (False). strPos must be set before each Leer_Cdx call, which
' reports back through bolExisteCt2 and strDes.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Drawing.Printing


Public Class frmNom_AltaConcCont2

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregue cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    ''' <summary>
    ''' Form-level state shared by the handlers below; several fields (strPos, strDes, bolExisteCt2,
    ''' bolNuevoCdx) act as hidden parameters and results between methods.
    ''' </summary>
    Dim claExhibeLogo As New claseExhibeLogo
    Dim frmConCto As New frmNom_ConsultarContratos
    Dim frmAltCto As New frmNom_AltaCont
    Dim cnnBDNom As New SqlClient.SqlConnection
    Dim cnnBDCto As New SqlClient.SqlConnection
    Dim cnnBDCt2 As New SqlClient.SqlConnection
    Dim cnnBDNomCdx As New SqlClient.SqlConnection
    Dim dapCt2 As New SqlClient.SqlDataAdapter
    Dim cmdCt2 As New SqlClient.SqlCommand
    Dim darCt2 As SqlClient.SqlDataReader
    Dim dasCt2 As New DataSet
    Dim strCt2 As String
    Dim dapCto As New SqlClient.SqlDataAdapter
    Dim cmdCto As New SqlClient.SqlCommand
    Dim darCto As SqlClient.SqlDataReader
    Dim dasCto As New DataSet
    Dim strCto As String
    ''' <summary>
    ''' davCdx is the DefaultView of dasCdx's "tblCdx" table and the grid's data source; rows added,
    ''' edited or deleted through it are what dapCdx.Update later sends to the database.
    ''' </summary>
    Dim davCdx As New DataView
    Dim dapCdx As New SqlClient.SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim strCdx As String
    Dim cmdCdx As New SqlClient.SqlCommand
    Dim darCdx As SqlClient.SqlDataReader
    Dim frmImp As New frmNom_ImpReportes
    ''' <summary>
    ''' True means the next Registra_EnGrid appends a new row; grdCdx_Click sets it False so the
    ''' selected row is overwritten instead.
    ''' </summary>
    Dim bolNuevoCdx As Boolean
    Dim bolExisteCto As Boolean
    Dim bolExisteCt2 As Boolean
    Dim bolError As Boolean
    Dim intMensaje As Integer
    Dim Respuesta As Object
    Dim intI As Integer
    Dim strTemporal As String
    Dim strClave As String
    Dim strClaveTab As String
    Dim strMsg As String
    Dim MsgErr(10) As String
    Dim strZfac As String = "ZFACTURA"
    Dim ctrlSel(10) As CheckBox
    ''' <summary>
    ''' Upper bound of the print loop: positions 1 to 20 are read when building the report.
    ''' </summary>
    Dim intMax As Integer = 20
    Dim strMax As String = "010"
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim strNom As String
    Dim strDes As String
    Dim strPos As String
    Dim intCRI As Integer
    Dim intAut As Integer
    Dim intJ As Integer
    Dim intMaxOpc As Integer = 6
    Dim ctrlMenu(6) As MenuItem
    Dim claRegSeg As New claseRegistraSeguridad

    ''' <summary>
    ''' Order matters: the error texts and blank fields are set up first, then Carga_FormatoCdx
    ''' binds the grid before the user can enter a key.
    ''' </summary>
    Private Sub frmNom_AltaConcCont2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modClaveIns = ""
        Msg_Error()
        Inicializar_Campos()
        Carga_FormatoCdx()

        btnBorrar.Visible = False
        btnGrabar.Visible = False

        lblNomMes.Text = modNomMes

        txtCve.Enabled = True
        txtCve.Focus()

    End Sub

    Private Sub frmNom_AltaConcCont2_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Exit Sub

    End Sub

    ''' <summary>
    ''' Buttons are identified only by index (2 Save, 4 Cancel, 6 Print), so reordering the toolbar
    ''' changes which action runs.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Dim ctlBoton As Windows.Forms.ToolBarButton

        ctlBoton = e.Button
        Select Case tbaPrincipal.Buttons.IndexOf(ctlBoton)
            Case 2
                Grabar_Tabla()
                txtCve.Enabled = True
                txtCve.Focus()
            Case 4
                Proceso_cancelar()
                txtCve.Enabled = True
                txtCve.Focus()
            Case 6
                Cursor.Current = Cursors.WaitCursor
                ' Builds a two-digit position for each slot, e.g. 7 gives "07" and 12 gives "12",
                ' and reads it from the database, so rows added in the grid but not yet saved do
                ' not appear in the report.
                For intI = 1 To intMax
                    strPos = Microsoft.VisualBasic.StrDup(2 - Len(intI.ToString.Trim), "0") & intI.ToString.Trim
                    Leer_Cdx()
                    If bolExisteCt2 Then
                        m(intI) = strDes
                    Else
                        m(intI) = ""
                    End If
                Next intI
                modStaRei = ""
                If chkImp.Checked Then
                    modImp = "1"
                Else
                    modImp = "0"
                End If
                modRep = 44
                frmImp.ShowDialog()
                txtCve.Focus()
                Cursor.Current = Cursors.Default
                ' Logs the print action with the contract key and name after the report dialog
                ' closes.
                strTipo = "R"
                strActividad = "Reporte: Contrato " & txtCve.Text & " " & lblCto.Text.Trim
                Registra_seguridad()
        End Select

    End Sub

    ''' <summary>
    ''' The lookup starts by itself once the key fills the box's MaxLength; shorter keys wait for
    ''' Enter or Down to pad them.
    ''' </summary>
    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged

        If Len(txtCve.Text) = txtCve.MaxLength Then
            Proceso_Cve()
        End If

    End Sub

    ''' <summary>
    ''' Pads the key with leading zeros to three characters, e.g. "7" becomes "007"; that change
    ''' fires TextChanged, which starts the lookup when the length then equals MaxLength.
    ''' </summary>
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCve.Text) Then
                txtCve.Text = Microsoft.VisualBasic.StrDup(3 - Len(txtCve.Text), "0") & txtCve.Text
            Else
                txtCve.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape are swallowed so they neither insert nor beep; apart from them only
    ''' digits and control keys such as Backspace get through.
    ''' </summary>
    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Acts only in add mode; in edit mode grdCdx_Click sets SelectedIndex after clearing
    ''' bolNuevoCdx, so this handler then does nothing.
    ''' </summary>
    Private Sub cmbNum_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNum.SelectedIndexChanged

        If bolNuevoCdx Then
            strPos = cmbNum.SelectedItem
            Leer_Cdx()
            ' A position is taken if it is already saved in the database (set by Leer_Cdx) or is
            ' present in the grid, which also catches rows added but not yet saved.
            For Each drvPos As DataRowView In davCdx
                If drvPos.Item("aPos").ToString.Trim = strPos Then bolExisteCt2 = True
            Next
            If bolExisteCt2 Then
                Beep()
                ErrorProv.SetError(cmbNum, "Ya existe el registro")
                cmbNum.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(cmbNum, "")
            End If
            cmbNum.Enabled = False
            Limpiar_Registro()
            ActivarInactivar_Registro(True)
            txtNom.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Enter or Down moves on to editing without the duplicate-position check done in
    ''' SelectedIndexChanged.
    ''' </summary>
    Private Sub cmbNum_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNum.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            cmbNum.Enabled = False
            Limpiar_Registro()
            ActivarInactivar_Registro(True)
            txtNom.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Escape or Up abandons the entry being typed and returns to choosing a position.
    ''' </summary>
    Private Sub txtNom_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNom.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            Limpiar_Registro()
            ActivarInactivar_Registro(False)
            ActivarInactivar_BotonesRegistro(False)
            cmbNum.Focus()
        End If

    End Sub

    Private Sub txtNom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNom.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtDes.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Enter or Down on the last field registers the row in the grid.
    ''' </summary>
    Private Sub txtDes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Proceso_Registrar()
        End If

    End Sub

    Private Sub txtDes_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtNom.Focus()
        End If

    End Sub

    ''' <summary>
    ''' A key chosen in the lookup dialog is put into txtCve, which starts the normal lookup through
    ''' TextChanged when its length equals MaxLength.
    ''' </summary>
    Private Sub mnuConCto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConCto.Click
        Cursor.Current = Cursors.WaitCursor
        frmConCto.ShowDialog()
        If modClaveRep = "" Then
            txtCve.Focus()
        Else
            txtCve.Text = modClaveRep
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltCto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltCto.Click
        Cursor.Current = Cursors.WaitCursor
        frmAltCto.ShowDialog()
        txtCve.Focus()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' DataView.Delete marks a loaded row as deleted, so the adapter's DeleteCommand removes it on
    ''' save; a row added since the last load is just dropped.
    ''' </summary>
    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        If grdCdx.CurrentRowIndex <> -1 Then
            davCdx.Delete(grdCdx.CurrentRowIndex)
            Finalizar_ProcesoRegistrar()
        End If
        bolNuevoCdx = True

    End Sub

    Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        Proceso_Registrar()

    End Sub

    ''' <summary>
    ''' Loads the clicked row into the editor and switches to edit mode; bolNuevoCdx is cleared
    ''' before SelectedIndex changes so the duplicate check in cmbNum_SelectedIndexChanged is
    ''' skipped.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick
        intCRI = grdCdx.CurrentRowIndex
        grdCdx.CurrentRowIndex = intCRI
        If davCdx.Count > 0 Then
            bolNuevoCdx = False
            strClaveTab = davCdx(grdCdx.CurrentRowIndex).Item("aCve").ToString.Trim
            ' Positions are two-digit text, and the combo index is the position minus one, e.g.
            ' "05" selects index 4; this relies on the combo items being listed in position order
            ' starting at 1.
            cmbNum.SelectedIndex = CInt(davCdx(grdCdx.CurrentRowIndex).Item("aPos").ToString.Trim) - 1
            strNom = CStr(davCdx(grdCdx.CurrentRowIndex).Item("aNom"))
            strDes = CStr(davCdx(grdCdx.CurrentRowIndex).Item("aDes"))
            txtNom.Text = strNom.Trim
            txtDes.Text = strDes.Trim
            grdCdx.Select(grdCdx.CurrentRowIndex)
            btnBorrar.Visible = True
            btnGrabar.Visible = True
            ' Save and Print are disabled while a row is being edited, and
            ' Finalizar_ProcesoRegistrar enables them again.
            ActivarInactivar_Grabar(False)
            cmbNum.Enabled = False
            ActivarInactivar_Registro(True)
            txtNom.Focus()
        End If
    End Sub

    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        txtCve.Enabled = bolValor
        tbaPrincipal.Buttons(2).Enabled = bolValor
        tbaPrincipal.Buttons(4).Enabled = bolValor
        tbaPrincipal.Buttons(6).Enabled = bolValor
    End Sub

    ''' <summary>
    ''' On success the key box is locked so the loaded rows cannot be saved under a different
    ''' contract key while they are being edited.
    ''' </summary>
    Private Sub Proceso_Cve()
        ActivarInactivar_campos(True)

        Leer_Contrato()
        If Not bolExisteCto Then
            Beep()
            ErrorProv.SetError(txtCve, "No existe el contrato")
            txtCve.Enabled = True
            txtCve.Focus()
            Exit Sub
        End If
        Exhibe_Cdx()
        txtCve.Enabled = False

        cmbNum.Enabled = True
        cmbNum.Focus()

    End Sub

    ''' <summary>
    ''' Returns the screen to its starting state and discards any unsaved grid changes, because
    ''' Carga_FormatoCdx reloads the table.
    ''' </summary>
    Private Sub Proceso_cancelar()
        cmbNum.Enabled = False
        Limpiar_Registro()
        ActivarInactivar_Registro(False)
        Carga_FormatoCdx()
        Inicializar_Campos()

        btnBorrar.Visible = False
        btnGrabar.Visible = False
        txtCve.Enabled = True
        txtCve.Focus()

    End Sub

    Private Sub Proceso_Registrar()
        Registra_EnGrid()
        Finalizar_ProcesoRegistrar()
    End Sub

    ''' <summary>
    ''' ActivarInactivar_Botones runs after ActivarInactivar_Grabar(True), so the final state of
    ''' Save and Print depends on whether the grid has rows.
    ''' </summary>
    Private Sub Finalizar_ProcesoRegistrar()
        Inicializar_Registro()

        btnBorrar.Visible = False
        btnGrabar.Visible = False


        ActivarInactivar_Grabar(True)
        ActivarInactivar_Botones()

        cmbNum.Enabled = True
        cmbNum.Focus()
    End Sub


    Private Sub Exhibe_Campos()
        Inicializar_Tabla()
        Exhibe_Cdx()
        cmbNum.Focus()
    End Sub

  
    ''' <summary>
    ''' Sets bolExisteCto only when a NomCto row matches the key; lblCto gets the row's second
    ''' column, and if that read fails the contract still counts as found.
    ''' </summary>
    Private Sub Leer_Contrato()
        Try
            bolExisteCto = False
            cnnBDCto.ConnectionString = modstrcnnBDNom
            cnnBDCto.Open()
            ' PreparaStr quotes the key, or turns a blank key into NULL, which matches no row
            ' under standard SQL null comparison.
            strCto = "SELECT * FROM NomCto WHERE NomCto_Cve = " & PreparaStr(txtCve.Text)
            cmdCto = New Data.SqlClient.SqlCommand(strCto, cnnBDCto)
            dapCto.SelectCommand = New SqlClient.SqlCommand(strCto, cnnBDCto)
            darCto = cmdCto.ExecuteReader()
            If darCto.HasRows Then
                If darCto.Read Then
                    Try
                        lblCto.Text = darCto.GetString(1).Trim
                    Catch ex As Exception
                    End Try
                    bolExisteCto = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdCto.Dispose()
            dapCto.Dispose()
            If darCto IsNot Nothing Then darCto.Close()
            cnnBDCto.Close()
            cnnBDCto.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Changes only the in-memory view; the Save button is what writes them. Either path resets
    ''' bolNuevoCdx to True so the following entry is an addition.
    ''' </summary>
    Private Sub Registra_EnGrid()
        If bolNuevoCdx Then
            Try
                Dim drwNewRow As DataRowView
                ' AddNew plus EndEdit commits the row to tblCdx in the Added state, which later
                ' makes dapCdx run its InsertCommand.
                drwNewRow = davCdx.AddNew()
                With drwNewRow
                    .BeginEdit()
                    .Item("aCve") = txtCve.Text
                    .Item("aPos") = cmbNum.SelectedItem
                    .Item("aNom") = txtNom.Text.Trim
                    .Item("aDes") = txtDes.Text.Trim
                    .EndEdit()
                End With
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        Else
            Try
                davCdx(grdCdx.CurrentRowIndex).Item("aCve") = txtCve.Text
                davCdx(grdCdx.CurrentRowIndex).Item("aPos") = cmbNum.SelectedItem
                davCdx(grdCdx.CurrentRowIndex).Item("aNom") = txtNom.Text.Trim
                davCdx(grdCdx.CurrentRowIndex).Item("aDes") = txtDes.Text.Trim
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
        lblReg.Text = davCdx.Count.ToString
        bolNuevoCdx = True

    End Sub

    ''' <summary>
    ''' DataAdapter.Update sends each changed row of tblCdx through the matching command: Added rows
    ''' to the insert, Modified rows to the update, and Deleted rows to the delete, which uses the
    ''' row's aCon value.
    ''' </summary>
    Private Sub Grabar_Tabla()
        Try
            cnnBDNomCdx.ConnectionString = modstrcnnBDNom
            cnnBDNomCdx.Open()

            'comando para insertar Cdx
            Dim cmdInsertCdx As New SqlClient.SqlCommand("Insert NomCt2 (NomCt2_Cve,NomCt2_Pos,NomCt2_Nom,NomCt2_Des) values (@aCve,@aPos,@aNom,@aDes)")
            cmdInsertCdx.Parameters.AddWithValue("@aCve", txtCve.Text)
            ' Parameters with a source column take each row's value of that column at update time,
            ' while @aCve is fixed to the key in the text box.
            cmdInsertCdx.Parameters.Add("@aPos", SqlDbType.Char, 2, "aPos")
            cmdInsertCdx.Parameters.Add("@aNom", SqlDbType.Char, 20, "aNom")
            cmdInsertCdx.Parameters.Add("@aDes", SqlDbType.Char, 80, "aDes")
            cmdInsertCdx.Connection = cnnBDNomCdx
            dapCdx.InsertCommand = cmdInsertCdx

            Dim cmdActualizaCdx As New SqlClient.SqlCommand("Update NomCt2 Set NomCt2_Cve = " & PreparaStr(txtCve.Text) & ", NomCt2_Pos = @aPos, NomCt2_Nom = @aNom, NomCt2_Des = @aDes Where NomCt2_Con=@aCon")
            cmdActualizaCdx.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            cmdActualizaCdx.Parameters.Add("@aCve", SqlDbType.Char, 4, "aCve")
            cmdActualizaCdx.Parameters.Add("@aPos", SqlDbType.Char, 2, "aPos")
            cmdActualizaCdx.Parameters.Add("@aNom", SqlDbType.Char, 20, "aNom")
            cmdActualizaCdx.Parameters.Add("@aDes", SqlDbType.Char, 80, "aDes")
            cmdActualizaCdx.Connection = cnnBDNomCdx
            dapCdx.UpdateCommand = cmdActualizaCdx

            Dim cmdEliminaCdx As New SqlClient.SqlCommand("Delete NomCt2 Where NomCt2_Con=@aCon")
            cmdEliminaCdx.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            cmdEliminaCdx.Connection = cnnBDNomCdx
            dapCdx.DeleteCommand = cmdEliminaCdx

            'Actualizar tabla
            dapCdx.Update(dasCdx, "tblCdx")
            Beep()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            ' On failure the method leaves before resetting the screen, so the unsaved edits stay
            ' in the grid for another try; the Finally block still closes the connection.
            Exit Sub
        Finally
            dapCdx.Dispose()
            cnnBDNomCdx.Close()
            cnnBDNomCdx.Dispose()
        End Try

        ' After a successful save, the screen goes back to the empty format and the contract key
        ' is cleared.
        Proceso_cancelar()
        Inicializar_Tabla()
        cmbNum.Focus()

    End Sub

    ''' <summary>
    ''' A new DataSet is created for each contract so rows of the previous contract are not merged
    ''' in; rows come sorted by position.
    ''' </summary>
    Private Sub Exhibe_Cdx()

        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            strCdx = "SELECT * FROM vwCt2 WHERE aCve = " & PreparaStr(txtCve.Text) & " ORDER BY aPos"
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDNom)

            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")

            If dasCdx IsNot Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                grdCdx.DataSource = davCdx
                ' Makes the first row current when the grid has one.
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
        ' Refreshes the Cancel and Print buttons to match the number of loaded rows.
        Botones_ImprimeModifica()

    End Sub

    ''' <summary>
    ''' Looks up one position (strPos) of the current contract in the database; on a hit it sets
    ''' bolExisteCt2 and puts the sixth column of the view into strDes, using "" if that value
    ''' cannot be read as a string.
    ''' </summary>
    Private Sub Leer_Cdx()
        Try
            bolExisteCt2 = False
            cnnBDCt2.ConnectionString = modstrcnnBDNom
            cnnBDCt2.Open()
            strCt2 = "SELECT * FROM vwCt2 WHERE aCve = " & PreparaStr(txtCve.Text) & " AND aPos = " & PreparaStr(strPos)
            cmdCt2 = New Data.SqlClient.SqlCommand(strCt2, cnnBDCt2)
            dapCt2.SelectCommand = New SqlClient.SqlCommand(strCt2, cnnBDCt2)
            darCt2 = cmdCt2.ExecuteReader()
            If darCt2.HasRows Then
                If darCt2.Read Then
                    Try
                        strDes = darCt2.GetString(5).Trim
                    Catch ex As Exception
                        strDes = ""
                    End Try
                    bolExisteCt2 = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdCt2.Dispose()
            dapCt2.Dispose()
            If darCt2 IsNot Nothing Then darCt2.Close()
            cnnBDCt2.Close()
            cnnBDCt2.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Cancel stays enabled in both cases; Print is enabled only when the contract has rows.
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
    ''' Loads vwCt2 for the key "00" so the grid is bound to the view's columns before any contract
    ''' is chosen; Clear first removes rows left from a previous contract.
    ''' </summary>
    Private Sub Carga_FormatoCdx()

        strClave = Microsoft.VisualBasic.StrDup(2, "0")

        Try
            dasCdx.Clear()
            cnnBDNomCdx.ConnectionString = modstrcnnBDNom
            cnnBDNomCdx.Open()

            strCdx = "SELECT * FROM vwCt2 WHERE aCve  = " & PreparaStr(strClave)
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDNomCdx)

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
        cmbNum.Enabled = True
        Limpiar_Registro()
        ActivarInactivar_Registro(False)
    End Sub

    Private Sub ActivarInactivar_Grabar(ByVal bolValor As Boolean)
        tbaPrincipal.Buttons(2).Enabled = bolValor
        tbaPrincipal.Buttons(6).Enabled = bolValor
    End Sub

    ''' <summary>
    ''' Save and Print follow the row count: both on with at least one row, both off otherwise.
    ''' </summary>
    Private Sub ActivarInactivar_Botones()
        If davCdx.Count > 0 Then
            tbaPrincipal.Buttons(2).Enabled = True
            tbaPrincipal.Buttons(6).Enabled = True
        Else
            tbaPrincipal.Buttons(2).Enabled = False
            tbaPrincipal.Buttons(6).Enabled = False
        End If

    End Sub

    Private Sub Inicializar_Campos()
        Inicializar_camposTxt()
        cmbNum.Enabled = False
        Limpiar_Registro()
        ActivarInactivar_Registro(False)
        Inicializa_Registro()

    End Sub

    Private Sub Inicializar_Tabla()
        txtCve.Enabled = True
        Limpiar_Registro()
        ActivarInactivar_Registro(False)
        Inicializa_Registro()
        cmbNum.Focus()
    End Sub

    ''' <summary>
    ''' Hides the row Delete and Save buttons and sets the toolbar's Save and Print from the grid's
    ''' row count.
    ''' </summary>
    Private Sub Inicializa_Registro()
        ActivarInactivar_BotonesRegistro(False)
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If

    End Sub

    ''' <summary>
    ''' Clears the key, contract name, editor and counter, and puts the form back in add mode.
    ''' </summary>
    Private Sub Inicializar_camposTxt()
        txtCve.Text = ""
        lblCto.Text = ""
        cmbNum.SelectedItem = 0
        Limpiar_Registro()
        lblReg.Text = ""

        ErrorProv.SetError(txtCve, "")

        bolNuevoCdx = True
    End Sub

    Private Sub ActivarInactivar_Registro(ByVal bolValor As Boolean)
        txtNom.Enabled = bolValor
        txtDes.Enabled = bolValor
    End Sub

    Private Sub Limpiar_Registro()
        txtNom.Text = ""
        txtDes.Text = ""
    End Sub

    Private Sub ActivarInactivar_BotonesRegistro(ByVal bolValor As Boolean)
        btnBorrar.Visible = bolValor
        btnGrabar.Visible = bolValor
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
    ''' Builds a SQL literal: blank input becomes the bare word NULL; otherwise single quotes are
    ''' doubled and the trimmed value is quoted, e.g. O'Neil becomes 'O''Neil' and " 12 " becomes
    ''' '12'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If

    End Function

    ''' <summary>
    ''' intMensaje selects the message; case 1 stores the Yes/No choice in Respuesta for the caller
    ''' to test.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select

    End Sub

    Private Sub Carga_controles()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Maps menu slots 1 to 6 to character positions 3, 5, 7, 42, 4 and 43 of modOpciones; intJ and
    ''' intAut are passed to Autoriza_opcion through form fields.
    ''' </summary>
    Private Sub Autoriza_Opciones()

        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 3
                    Autoriza_opcion()
                Case 2
                    intAut = 5
                    Autoriza_opcion()
                Case 3
                    intAut = 7
                    Autoriza_opcion()
                Case 4
                    intAut = 42
                    Autoriza_opcion()
                Case 5
                    intAut = 4
                    Autoriza_opcion()
                Case 6
                    intAut = 43
                    Autoriza_opcion()
            End Select
        Next intJ

    End Sub

    ''' <summary>
    ''' Enables menu slot intJ only when the character at position intAut of modOpciones is "1"; for
    ''' example, with intAut 42 the 42nd character decides ctrlMenu(4).
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If

    End Sub

End Class
