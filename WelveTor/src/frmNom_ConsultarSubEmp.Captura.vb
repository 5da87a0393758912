' Lets the user choose a payroll folio, filter that folio's employee grid, and edit two amounts
' per employee (shown in txtSub and txtFij). The form first loads the logo and resets the filters
' with bLoad set, then builds the grid. Once txtCve holds a full-length folio that Leer_Nom finds,
' the view is loaded and the filter and edit groups are enabled. Clicking a grid row copies aSub
' and aFij into decSub and decFij and keeps copies in decSubAnt and decFijAnt. Enter in txtFij
' then calls Proceso_grabar, which updates the database only when either value changed and
' afterwards writes the new values back into davEmp. Module-level fields (bLoad, the strCve* and
' modClave* keys, and the dec* amounts) carry state between these handlers and the lookup dialogs.
Imports System
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports System.Drawing.Printing


Partial Public Class frmNom_ConsultarSubEmp
    Inherits System.Windows.Forms.Form

    Private Sub frmNom_ConsultarSubEmp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' modClaveDep starts empty here; mnuConDep_Click treats an empty value after its dialog
        ' closes as no selection.
        modClaveDep = ""

        ' bLoad stays True while Inicializar_filtros runs, so resetting the filter boxes does not
        ' make their TextChanged handlers query the database or call Procesa_grid.
        bLoad = True
        Inicializar_filtros()
        bLoad = False

        Exhibe_grid()
        Procesa_grid()
        Tool_tips()

        modStrSort = ""

        ' When modStaRep is 1, toolbar button index 4 is disabled; tbaPrincipal_ButtonClick routes
        ' that index to Proceso_Imprimir.
        If modStaRep = 1 Then tbaPrincipal.Buttons(4).Enabled = False


        ' txtCve_TextChanged disables this box and enables GroupBox2 and GroupBox4 once a folio is
        ' found.
        txtCve.Enabled = True
        txtCve.Focus()

    End Sub
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        ' Buttons are chosen by their position in the toolbar collection, so reordering buttons
        ' changes which action runs: index 2 resets filters and reloads the grid, and index 4
        ' prints.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)

            Case 2
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                Inicializar_filtros()
                Exhibe_grid()
                Procesa_grid()
                txtCve.Focus()
                Cursor.Current = System.Windows.Forms.Cursors.Default

            Case 4
                Proceso_Imprimir()

        End Select


    End Sub
    Private Sub Proceso_Imprimir()
        strMsg = ""

        modFiltros = ""
        ' The report caption is built from the folio and whichever filters are filled, e.g. folio
        ' 00000012 with CLA 001 and DEP 005 gives "Folio: 00000012 <description>  CLA:001
        ' DEP:005".
        modFiltros = "Folio: " & txtCve.Text.Trim & " " & lblDescNom.Text.Trim

        If txtCla.Text <> "" Then modFiltros = modFiltros & "  CLA:" & txtCla.Text
        If txtDep.Text <> "" Then modFiltros = modFiltros & "  DEP:" & txtDep.Text
        If txtPue.Text <> "" Then modFiltros = modFiltros & "  PUE:" & txtPue.Text
        If txtEmp.Text <> "" Then modFiltros = modFiltros & "  EMP:" & txtEmp.Text
        If txtNombre.Text <> "" Then modFiltros = modFiltros & "  " & txtNombre.Text.Trim

        ' Mid is 1-based, so this keeps at most the first 200 characters and leaves shorter
        ' captions unchanged.
        modMsg = Mid(modFiltros, 1, 200)

        ' modRep, mTipRep and modDataView are set before frmImp.ShowDialog so the print dialog can
        ' read them; the data handed over is davEmp.
        modRep = 25

        ' strMsg was cleared at the top, so it becomes "Subsidios  " and the logged activity reads
        ' "Subsidios: Subsidios  .".
        strMsg = "Subsidios  " & strMsg

        mTipRep = 2
        modDataView = davEmp

        frmImp.ShowDialog()
        Cursor.Current = System.Windows.Forms.Cursors.Default

        ' After the print dialog closes, an entry of type "R" is recorded through
        ' Registra_seguridad.
        strTipo = "R"
        strActividad = "Subsidios: " & strMsg & "."
        Registra_seguridad()

    End Sub
    ''' <summary>
    ''' Clone copies only the schema of davCdx's table, then ImportRow copies each row in the view's
    ''' order, so datTabla holds only what the view currently exposes.
    ''' </summary>
    Private Sub Convierte_DataView_en_Tabla()

        datTabla = davCdx.Table.Clone

        For intI = 0 To davCdx.Count - 1
            datTabla.ImportRow(davCdx(intI).Row)
        Next

    End Sub
    Private Sub txtCve_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        ' Ignored while bLoad is set so that programmatic resets do not trigger a lookup.
        If bLoad Then Exit Sub

        ' The lookup runs only at full length; the zero padding in txtCve_KeyDown changes Text and
        ' so raises this handler again.
        If Len(txtCve.Text) = txtCve.MaxLength Then

            Leer_Nom()

            If bolExisteFolNom Then

                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                Exhibe_grid()
                carga_Vista()

                Cursor.Current = System.Windows.Forms.Cursors.Default
                ErrorProv.SetError(txtCve, "")

                ' Locking txtCve keeps the folio fixed while amounts are edited, because
                ' grdEmp_Click reads strFolNom from txtCve.Text.
                txtCve.Enabled = False
                GroupBox2.Enabled = True
                GroupBox4.Enabled = True

                txtNombre.Focus()
            Else
                Beep()
                ErrorProv.SetError(Me.txtCve, "No existe el folio de nómina")
                Me.txtCve.Focus()
            End If

        End If
    End Sub
    ''' <summary>
    ''' With empty text the key only keeps focus; otherwise the folio is left-padded to 8
    ''' characters, e.g. "345" gets StrDup(5, "0") and becomes "00000345".
    ''' </summary>
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then

            If Len(txtCve.Text) = 0 Then
                txtCve.Focus()
            Else
                txtCve.Text = StrDup(8 - Len(txtCve.Text), "0") & txtCve.Text
            End If

        End If
    End Sub
    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Enter, Tab and Escape are marked handled so they are not typed as characters, while
        ' KeyDown still sees Enter; digits and other control characters such as Backspace pass,
        ' and everything else is dropped.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then Exit Sub
        e.Handled = True

    End Sub
    Private Sub txtSub_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSub.KeyDown

        ' Text that CDec cannot parse, including an empty box, becomes 0; the result is shown with
        ' separators and two decimals, e.g. "1234.5" becomes "1,234.50", and focus moves on to
        ' txtFij.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then

            Try
                decSub = CDec(txtSub.Text)
            Catch ex As Exception
                decSub = 0
            End Try

            txtSub.Text = Format(decSub, "#,##0.00")
            txtFij.Focus()

        End If

    End Sub
    Private Sub txtSub_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSub.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If

        ' Besides digits, '.' and '-' are accepted so negative amounts can be typed; strings like
        ' "1-2" fail CDec in txtSub_KeyDown and turn into 0.
        If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "." Or e.KeyChar = "-" Then Exit Sub
        e.Handled = True

    End Sub
    Private Sub txtFij_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFij.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then

            Try
                decFij = CDec(txtFij.Text)
            Catch ex As Exception
                decFij = 0
            End Try

            txtFij.Text = Format(decFij, "#,##0.00")
            ' Saving starts only from txtFij, so a change made in txtSub is saved when the user
            ' presses Enter or Down in txtFij.
            Proceso_grabar()

        End If

    End Sub
    Private Sub txtFij_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFij.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "." Or e.KeyChar = "-" Then Exit Sub
        e.Handled = True
    End Sub
    Private Sub txtCla_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCla.TextChanged
        If bLoad Then Exit Sub

        ' At full length the classification key is checked by Leer_Cla over cnnBDNomCla, which is
        ' opened just for that call and closed right after.
        If Len(txtCla.Text) = txtCla.MaxLength Then

            strCveCla = txtCla.Text

            cnnBDNomCla.ConnectionString = modstrcnnBDNom
            cnnBDNomCla.Open()

            Leer_Cla()

            cnnBDNomCla.Close()
            cnnBDNomCla.Dispose()

            ' An unknown key keeps focus and Exit Sub skips Procesa_grid, while text shorter than
            ' MaxLength, such as a cleared box, still reaches Procesa_grid.
            If Not bolExisteCla Then
                Beep()
                ErrorProv.SetError(Me.txtCla, "No existe la clasificación")
                Me.txtCla.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(Me.txtCla, "")
                txtDep.Focus()
            End If
        End If
        Procesa_grid()
    End Sub
    Private Sub txtCla_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCla.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then

            If Len(txtCla.Text) = 0 Then
                txtCla.Focus()
            Else
                ' Pads to three digits, e.g. "7" becomes "007", which fires txtCla_TextChanged at
                ' full length.
                txtCla.Text = StrDup(3 - Len(txtCla.Text), "0") & txtCla.Text
            End If
        End If
    End Sub
    Private Sub txtCla_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCla.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then Exit Sub
        e.Handled = True
    End Sub
    Private Sub txtDep_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDep.TextChanged
        If bLoad Then Exit Sub

        ' Same pattern as txtCla, using Leer_Dep over cnnBDNomDep; a valid key moves focus on to
        ' txtPue.
        If Len(txtDep.Text) = txtDep.MaxLength Then

            strCveDep = txtDep.Text

            cnnBDNomDep.ConnectionString = modstrcnnBDNom
            cnnBDNomDep.Open()

            Leer_Dep()

            cnnBDNomDep.Close()
            cnnBDNomDep.Dispose()


            If Not bolExisteDep Then
                Beep()
                ErrorProv.SetError(Me.txtDep, "No existe el departamento")
                Me.txtDep.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(Me.txtDep, "")
                txtPue.Focus()
            End If
        End If
        Procesa_grid()
    End Sub
    Private Sub txtDep_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then

            If Len(txtDep.Text) = 0 Then
                txtDep.Focus()
            Else
                txtDep.Text = StrDup(3 - Len(txtDep.Text), "0") & txtDep.Text
            End If
        End If
    End Sub
    Private Sub txtDep_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDep.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then Exit Sub
        e.Handled = True
    End Sub
    Private Sub txtDep_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyUp
        ' Escape or Up moves back one box, giving reverse navigation through the classification,
        ' department, position and group chain.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then txtCla.Focus()
    End Sub
    Private Sub txtPue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPue.TextChanged
        If bLoad Then Exit Sub

        ' Same pattern, using Leer_Pue over cnnBDNomPue; a valid key moves focus to txtGpo.
        If Len(txtPue.Text) = txtPue.MaxLength Then

            strCvePue = txtPue.Text

            cnnBDNomPue.ConnectionString = modstrcnnBDNom
            cnnBDNomPue.Open()

            Leer_Pue()

            cnnBDNomPue.Close()
            cnnBDNomPue.Dispose()

            If Not bolExistePue Then
                Beep()
                ErrorProv.SetError(Me.txtPue, "No existe el puesto")
                Me.txtPue.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(Me.txtPue, "")
                txtGpo.Focus()
            End If


        End If
        Procesa_grid()
    End Sub
    Private Sub txtPue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPue.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then

            If Len(txtPue.Text) = 0 Then
                txtPue.Focus()
            Else
                txtPue.Text = StrDup(3 - Len(txtPue.Text), "0") & txtPue.Text
            End If

        End If

    End Sub
    Private Sub txtPue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPue.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then Exit Sub
        e.Handled = True
    End Sub
    Private Sub txtPue_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPue.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then txtDep.Focus()
    End Sub
    Private Sub txtGpo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        If bLoad Then Exit Sub

        ' Same pattern, using Leer_Gpo over cnnBDNomGpo; a valid key moves focus to txtNombre.
        If Len(txtGpo.Text) = txtGpo.MaxLength Then

            strCveGpo = txtGpo.Text

            cnnBDNomGpo.ConnectionString = modstrcnnBDNom
            cnnBDNomGpo.Open()

            Leer_Gpo()

            cnnBDNomGpo.Close()
            cnnBDNomGpo.Dispose()


            If Not bolExisteGpo Then
                Beep()
                ErrorProv.SetError(Me.txtGpo, "No existe el grupo")
                Me.txtGpo.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(Me.txtGpo, "")
                txtNombre.Focus()
            End If


        End If
        Procesa_grid()
    End Sub
    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then

            If Len(txtGpo.Text) = 0 Then
                txtGpo.Focus()
            Else
                txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") & txtGpo.Text
            End If
        End If
    End Sub
    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then Exit Sub
        e.Handled = True
    End Sub
    Private Sub txtGpo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then txtPue.Focus()
    End Sub
    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' The name and employee boxes have no lookup; every change calls Procesa_grid directly.
        If bLoad Then Exit Sub
        Procesa_grid()
    End Sub
    Private Sub txtEmp_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmp.TextChanged
        If bLoad Then Exit Sub
        Procesa_grid()
    End Sub
    ''' <summary>
    ''' One handler serves Click, DoubleClick and CurrentCellChanged, so moving between rows with
    ''' the keyboard also loads the row into the edit boxes.
    ''' </summary>
    Private Sub grdEmp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmp.DoubleClick, grdEmp.CurrentCellChanged, grdEmp.Click


        If grdEmp.CurrentRowIndex <> -1 Then
            'OBTIENE LA FILA ACTUAL DEL GRID
            intCRI = grdEmp.CurrentRowIndex
            'COLOCA EL CURSOR EN EL REGISTRO SELECCIONADO DEL GRID
            grdEmp.Select(grdEmp.CurrentRowIndex)
            'MUESTRA LA FILA ACTUAL EN EL GRID
            grdEmp.CurrentRowIndex = intCRI

            ' Guards against an empty view; Registro_Subsidio(True) is called before a row is
            ' loaded, and each exit of Proceso_grabar calls Registro_Subsidio(False).
            If davEmp.Count > 0 Then
                Registro_Subsidio(True)
                lblEmp.Text = davEmp(grdEmp.CurrentRowIndex).Item("aCve").ToString.Trim
                strCveEmp = lblEmp.Text
                lblNom.Text = davEmp(grdEmp.CurrentRowIndex).Item("aNomC")

                strFolNom = txtCve.Text

                decSub = davEmp(grdEmp.CurrentRowIndex).Item("aSub")
                decFij = davEmp(grdEmp.CurrentRowIndex).Item("aFij")
                ' These copies let Proceso_grabar tell whether the user changed anything.
                decSubAnt = decSub
                decFijAnt = decFij

                txtSub.Text = Format(decSub, "#,##0.00")
                txtFij.Text = Format(decFij, "#,##0.00")
                txtSub.Focus()
            End If
        End If

    End Sub
    Private Sub Proceso_grabar()

        ' Nothing is written when both values are unchanged, e.g. a row loaded as 100.00 and 0.00
        ' with "100" typed again gives decSub = decSubAnt = 100.
        If decSubAnt = decSub And decFijAnt = decFij Then

            Registro_Subsidio(False)
            Exit Sub

        End If

        Try
            ' The row is matched by employee, folio, NomNom_Tip "1" and NomNom_Pos "01", and every
            ' value passes through PreparaStr. The text is set as dapEmp.UpdateCommand on cnnBDNom
            ' and also copied to strDatos before Actualiza_datos runs.
            strEmp = "UPDATE NomNom" & _
             " SET NomNom_Sub = " & PreparaStr(decSub) & _
             " ,NomNom_Fij = " & PreparaStr(decFij) & _
             " WHERE NomNom_Emp = " & PreparaStr(strCveEmp) & _
             " AND NomNom_FolNom = " & PreparaStr(strFolNom) & _
             " AND NomNom_Tip = " & PreparaStr("1") & _
             " AND NomNom_Pos = " & PreparaStr("01")

            dapEmp.UpdateCommand = New SqlCommand(strEmp, cnnBDNom)

            strDatos = strEmp
            Actualiza_datos()

            ' The "M" audit entry records old and new values, e.g. "Sub 100.00 150.00   Fij 0.00
            ' 0.00".
            strTipo = "M"
            strActividad = "Modificación Subsidio:, " & strCveEmp & " " & lblNom.Text.Trim & _
                            "  Sub " & Format(decSubAnt, "#,##0.00") & " " & Format(decSub, "#,##0.00") & _
                            "   Fij " & Format(decFijAnt, "#,##0.00") & " " & Format(decFij, "#,##0.00")

            Registra_seguridad()

            Beep()

        Catch ex As Exception
            ' On failure the message is shown and davEmp keeps its old values, but
            ' Registro_Subsidio(False) is still called.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Registro_Subsidio(False)
            Exit Sub

        Finally

            ' Finally runs on both paths, so dapEmp is disposed even when the Catch block exits
            ' early.
            dapEmp.Dispose()

        End Try

        ' The new values reach davEmp only after a successful save, so the grid shows them without
        ' a reload; the next row click refreshes decSubAnt and decFijAnt.
        davEmp(grdEmp.CurrentRowIndex).Item("aSub") = decSub
        davEmp(grdEmp.CurrentRowIndex).Item("aFij") = decFij

        Registro_Subsidio(False)
    End Sub

    Private Sub mnuConNom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConNom.Click
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' modStaRep is reset to 0 before the folio dialog opens. An empty modClaveNom afterwards
        ' means nothing was chosen and leads to Verificar_Folio; otherwise assigning txtCve.Text
        ' raises txtCve_TextChanged, which runs the lookup.
        modStaRep = 0
        Dim frmNom_ConsultarNominas As New frmNom_ConsultarNominas
        frmNom_ConsultarNominas.ShowDialog()

        If modClaveNom = "" Then
            Verificar_Folio()
            txtCve.Focus()
        Else
            txtCve.Text = modClaveNom
        End If
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub mnuConCla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCla.Click
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim frmNom_ConsultarClasif As New frmNom_ConsultarClasif
        frmNom_ConsultarClasif.ShowDialog()
        ' Each lookup dialog returns its key through a module field, and assigning it to the box
        ' raises that box's TextChanged validation, just as typing does.
        If modClaveCla = "" Then
            txtCla.Focus()
        Else
            txtCla.Text = modClaveCla
        End If
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub mnuConDep_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConDep.Click
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim frmNom_ConsultarDeptos As New frmNom_ConsultarDeptos
        frmNom_ConsultarDeptos.ShowDialog()
        If modClaveDep = "" Then
            txtDep.Focus()
        Else
            txtDep.Text = modClaveDep
        End If
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub mnuConPue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConPue.Click
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim frmNom_consultarPuestos As New frmNom_ConsultarPuestos
        frmNom_consultarPuestos.ShowDialog()
        If modClavePue = "" Then
            txtPue.Focus()
        Else
            txtPue.Text = modClavePue
        End If
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub mnuConGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConGpo.Click
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim frmNom_ConsultarGrupos As New frmNom_ConsultarGrupos
        frmNom_ConsultarGrupos.ShowDialog()
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
        End If
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub


End Class
