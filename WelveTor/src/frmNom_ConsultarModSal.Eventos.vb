' Event handling for a payroll query form that lists employee movements (registration, leave,
' salary change or a magnetic-media export, chosen by mStaOpc) and filters them by classification,
' department, position, group, name and date range. Load and the toolbar Refresh button run the
' same sequence: Inicializar_filtros, Exhibe_grid, carga_Vista (which fills each row's movement
' code), then Procesa_grid. Every filter box and date picker calls Procesa_grid again on change,
' but only while bLoad is False, so the setup in Load does not re-query once per control.
' Selecting a row either records a leave cause in NomAbm or copies the row out through
' Asigna_campos and closes the form.
Imports System.Data.SqlClient
Imports System.IO


Partial Public Class frmNom_ConsultarModSal
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "


#End Region

    ''' <summary>
    ''' The form's title and extra panels depend on mStaOpc, and the padded registry value and
    ''' bimester index are ready before the first grid fill.
    ''' </summary>
    Private Sub frmNom_ConsultarModSal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' When the variable reads AMD64 the x86 Program Files folder is used, otherwise the plain
        ' one. strPF later prefixes strDirUti to find notepad.exe for the Explorador button.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        modClaveDep = ""
        ' While bLoad is True the TextChanged and ValueChanged handlers skip Procesa_grid, so
        ' initializing the filters does not re-query the grid.
        bLoad = True
        Inicializar_filtros()
        dtpFecMod.Enabled = False

        'Inicializar fechas
        intMes = Today.Month
        ' Each pair of months maps to one bimester index. For example, month 8 gives index 3,
        ' which Definir_Fechas turns into the range from July 2 to September 1.
        Select Case intMes
            Case 1, 2
                cmbBim.SelectedIndex = 0
            Case 3, 4
                cmbBim.SelectedIndex = 1
            Case 5, 6
                cmbBim.SelectedIndex = 2
            Case 7, 8
                cmbBim.SelectedIndex = 3
            Case 9, 10
                cmbBim.SelectedIndex = 4
            Case 11, 12
                cmbBim.SelectedIndex = 5
        End Select
        Tool_tips()

        modStrSort = ""

        ' Button 4 is the Exit button that copies the selection back through Asigna_campos, so
        ' when modStaRep is 1 that path is turned off.
        If modStaRep = 1 Then
            tbaPrincipal.Buttons(4).Enabled = False
        End If

        Select Case mStaOpc
            Case 0
                Me.Text = "Sistema de Nómina  -  Comunicación de Inscripción de trabajadores al IMSS"

            Case 1
                Me.Text = "Sistema de Nómina  -  Comunicación de baja de trabajadores al IMSS"
                ' Only the leave option shows the cause-of-leave frame and checkbox, which
                ' grdEmp_DoubleClick uses to write NomAbm_CauBaj.
                fraCauBaj.Visible = True
                chkModCauBaj.Visible = True
            Case 2
                Me.Text = "Sistema de Nómina  -  Comunicación de Modificación de Salarios al IMSS"

            Case 3
                Me.Text = "Sistema de Nómina  -  Comunicación al SUA en dispositivos magnéticos"
                fraMov.Visible = True
        End Select

        Try
            strRegPat = modImss.Trim
            ' Pads on the right to exactly 11 characters. For example, an 8-character value gets 3
            ' spaces. A value longer than 11 gives StrDup a negative count, which throws, so the
            ' Catch falls back to 11 spaces.
            strRegPat = strRegPat & StrDup(11 - Len(strRegPat), " ")
            strRegPat = strRegPat.ToUpper
        Catch ex As Exception
            strRegPat = StrDup(11, " ")
        End Try
        strRegPat = strRegPat.ToUpper

        ' Order matters: carga_Vista walks davEmp, and it does nothing when the view has no rows.
        Exhibe_grid()
        carga_Vista()
        Procesa_grid()

        bLoad = False

        txtNombre.Focus()

    End Sub

    ''' <summary>
    ''' Buttons are dispatched by their position in the toolbar, so reordering buttons in the
    ''' designer changes which case runs.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                'Refresh
                Cursor.Current = Cursors.WaitCursor
                ' Repeats the Load sequence, but bLoad stays False here.
                Inicializar_filtros()
                Exhibe_grid()
                carga_Vista()
                Procesa_grid()
                Cursor.Current = Cursors.Default

            Case 4
                ' Exit
                Try
                    ' If Asigna_campos throws, the error is shown and Close is skipped, so the
                    ' form stays open.
                    Asigna_campos()
                    ' If Asigna_campos throws, the error is shown and Close is skipped, so the
                    ' form stays open.
                    Me.Close()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case 6
                'Imprimir

                Proceso_Imprimir()

            Case 8  '''Explorador
                opfExplorador.Reset()
                opfExplorador.InitialDirectory = mPathImss
                opfExplorador.Filter = "key files (*.*)|*.*"
                opfExplorador.FilterIndex = 2
                opfExplorador.RestoreDirectory = True
                If opfExplorador.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' The stream is opened only to confirm the chosen file is readable. It is
                    ' closed at once, and the path is handed to the editor.
                    stmRuta = opfExplorador.OpenFile
                    If stmRuta IsNot Nothing Then
                        strTxt = opfExplorador.FileName.Trim
                        stmRuta.Close()
                        Try
                            proProc = New System.Diagnostics.Process
                            proProc.StartInfo.FileName = strPF & strDirUti & "\notepad.exe"
                            proProc.StartInfo.Arguments = strTxt
                            proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                            proProc.Start()
                            ' Blocks this form until the editor is closed.
                            proProc.WaitForExit()
                            proProc.Close()
                        Catch ex As Exception
                            MessageBox.Show(ex.Message)
                        End Try
                    End If
                End If
            Case 10  '''Browser
                Cursor.Current = Cursors.WaitCursor
                ' Opens the fixed web address through the shell, which uses the default browser.
                Process.Start("http://idse.imss.gob.mx/imss/")
                Cursor.Current = Cursors.Default

            Case 12  '''Grupo de trabajo
                Cursor.Current = Cursors.WaitCursor
                Dim frmMdiGpo As frmNom_ConsultarModSal2
                frmMdiGpo = New frmNom_ConsultarModSal2
                frmMdiGpo.ShowDialog()
                Cursor.Current = Cursors.Default

        End Select

    End Sub


    ''' <summary>
    ''' Builds the report header values, shows the shared print dialog over davEmp, writes the text
    ''' file when there are rows, and logs the action.
    ''' </summary>
    Private Sub Proceso_Imprimir()

        Cursor.Current = Cursors.WaitCursor
        strMsg = ""
        modFiltros = ""

        ' The yyyyMMdd format gives eight digits in year-month-day order, so comparing the strings
        ' orders them the same way as the dates.
        strFec1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFec2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        strFilFecha = "(NomAbm_FecMov >= " & PreparaStr(strFec1) & " AND NomAbm_FecMov <= " & PreparaStr(strFec2) & ")"

        ' Each non-empty filter is appended with a leading comma and two spaces. For example, CLA
        ' 001 and DEP 002 give ",  CLA 001,  DEP 002".
        If txtCla.Text <> "" Then
            modFiltros = modFiltros & ",  CLA " & txtCla.Text
        End If
        If txtDep.Text <> "" Then
            modFiltros = modFiltros & ",  DEP " & txtDep.Text
        End If
        If txtPue.Text <> "" Then
            modFiltros = modFiltros & ",  PUE " & txtPue.Text
        End If
        If txtNombre.Text <> "" Then
            modFiltros = modFiltros & ",  " & txtNombre.Text.Trim
        End If
        'Si filtros excede tamaño de etiqueta -> truncar
        modMsg = Mid(modFiltros, 1, 200)

        strFec1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFec2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        mRegPat = "REGISTRO PATRONAL  " & modImss & "          NUMERO DE GUIA  " & "01400"
        ' modFiltros is reused for the date-range caption. The filter list survives only in
        ' modMsg, cut to its first 200 characters.
        modFiltros = "Del " & dtpFechaIni.Value.Date.ToShortDateString & " al " & dtpFechaFin.Value.Date.ToShortDateString

        Procesa_grid()
        ' Picks the report number and the activity text for the current option: 0→67, 1→68, 2→66
        ' and 3→70.
        Select Case mStaOpc
            Case 0    ' Inscripcion
                modRep = 67
                strActividad = "Reporte: Insripción del trabajador " & strMsg & "."
            Case 1
                modRep = 68
                strActividad = "Reporte: Baja del trabajador " & strMsg & "."
            Case 2
                modRep = 66
                strActividad = "Reporte: Modificación de salario integrado " & strMsg & "."
            Case 3    ' Archivo para SUA
                modRep = 70
                strActividad = "Reporte: Archivo para SUA " & strMsg & "."
        End Select


        ' frmImp reads the rows to print from modDataView, so it must point at davEmp before the
        ' dialog opens.
        modDataView = davEmp
        '--- Los parametros a enviar son independientes de la impresora , tamaño, etc.
        frmImp.ShowDialog()
        If davEmp.Count > 0 Then
            Crear_ArchivoTxt()
        End If

        strTipo = "R"
        ' The activity text is cut to 200 characters before Registra_seguridad records it with
        ' type R.
        strActividad = Mid(strActividad, 1, 200)
        Registra_seguridad()
        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Once the box is full (length equals MaxLength), the key is checked against the database
    ''' before the grid is refreshed. A partial or empty entry refreshes the grid directly. An
    ''' unknown key sets the error mark and exits without refreshing.
    ''' </summary>
    Private Sub txtCla_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCla.TextChanged

        If Not bLoad Then
            If Len(txtCla.Text) = txtCla.MaxLength Then
                strCveCla = txtCla.Text

                ' The connection string is set again before each Open so the same object can be
                ' opened on the next lookup after the Dispose below.
                cnnBDNomCla.ConnectionString = modstrcnnBDNom
                cnnBDNomCla.Open()
                Leer_Cla()
                cnnBDNomCla.Close()
                cnnBDNomCla.Dispose()

                If Not bolExisteCla Then
                    Beep()
                    ErrorProv.SetError(txtCla, "No existe la clasificación")
                    txtCla.Focus()
                    Exit Sub
                Else
                    ErrorProv.SetError(txtCla, "")
                    ' A valid key moves focus along the chain Cla→Dep→Pue→Gpo→Nombre.
                    txtDep.Focus()
                End If
            End If

            Procesa_grid()
        End If

    End Sub


    Private Sub txtCla_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCla.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCla.Text) <> 0 Then
                ' Left-pads with zeros to 3 characters. For example, "7" becomes "007". Setting
                ' Text fires TextChanged, which then validates the key if that fills MaxLength. An
                ' empty box just keeps focus.
                txtCla.Text = StrDup(3 - Len(txtCla.Text), "0") & txtCla.Text
            Else
                txtCla.Focus()
            End If
        End If

    End Sub


    Private Sub txtCla_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCla.KeyPress
        ' Enter, Tab and Escape are swallowed so they neither insert a character nor beep. Apart
        ' from control keys, only numeric characters are accepted.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
                e.Handled = True
            End If
        End If

    End Sub


    ''' <summary>
    ''' Same full-length lookup rule as txtCla, using Leer_Dep and bolExisteDep. On success, focus
    ''' moves to txtPue.
    ''' </summary>
    Private Sub txtDep_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDep.TextChanged

        If Not bLoad Then
            If Len(txtDep.Text) = txtDep.MaxLength Then
                strCveDep = txtDep.Text

                cnnBDNomDep.ConnectionString = modstrcnnBDNom
                cnnBDNomDep.Open()
                Leer_Dep()
                cnnBDNomDep.Close()
                cnnBDNomDep.Dispose()

                If Not bolExisteDep Then
                    Beep()
                    ErrorProv.SetError(txtDep, "No existe el departamento")
                    txtDep.Focus()
                    Exit Sub
                Else
                    ErrorProv.SetError(txtDep, "")
                    txtPue.Focus()
                End If
            End If

            Procesa_grid()
        End If

    End Sub


    Private Sub txtDep_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtDep.Text) <> 0 Then
                ' Left-pads the department key with zeros to 3 characters, in the same way as
                ' txtCla.
                txtDep.Text = StrDup(3 - Len(txtDep.Text), "0") & txtDep.Text
            Else
                txtDep.Focus()
            End If
        End If

    End Sub


    Private Sub txtDep_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDep.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
                e.Handled = True
            End If
        End If

    End Sub

    Private Sub txtDep_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyUp
        ' Escape or Up moves back to the previous filter box in the chain.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then 'flechas
            txtCla.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Same full-length lookup rule as txtCla, using Leer_Pue and bolExistePue. On success, focus
    ''' moves to txtGpo.
    ''' </summary>
    Private Sub txtPue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPue.TextChanged

        If Not bLoad Then
            If Len(txtPue.Text) = txtPue.MaxLength Then
                strCvePue = txtPue.Text

                cnnBDNomPue.ConnectionString = modstrcnnBDNom
                cnnBDNomPue.Open()
                Leer_Pue()
                cnnBDNomPue.Close()
                cnnBDNomPue.Dispose()

                If Not bolExistePue Then
                    Beep()
                    ErrorProv.SetError(txtPue, "No existe el puesto")
                    txtPue.Focus()
                    Exit Sub
                Else
                    ErrorProv.SetError(txtPue, "")
                    txtGpo.Focus()
                End If
            End If

            Procesa_grid()
        End If

    End Sub


    Private Sub txtPue_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPue.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtPue.Text) <> 0 Then
                txtPue.Text = StrDup(3 - Len(txtPue.Text), "0") & txtPue.Text
            Else
                txtPue.Focus()
            End If
        End If

    End Sub


    Private Sub txtPue_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPue.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
                e.Handled = True
            End If
        End If

    End Sub

    Private Sub txtPue_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPue.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then 'flechas
            txtDep.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Same full-length lookup rule, using Leer_Gpo and bolExisteGpo. On success, focus moves to
    ''' the name box.
    ''' </summary>
    Private Sub txtGpo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged

        If Not bLoad Then
            If Len(txtGpo.Text) = txtGpo.MaxLength Then
                strCveGpo = txtGpo.Text

                cnnBDNomGpo.ConnectionString = modstrcnnBDNom
                cnnBDNomGpo.Open()
                Leer_Gpo()
                cnnBDNomGpo.Close()
                cnnBDNomGpo.Dispose()

                If Not bolExisteGpo Then
                    Beep()
                    ErrorProv.SetError(txtGpo, "No existe el grupo")
                    txtGpo.Focus()
                    Exit Sub
                Else
                    ErrorProv.SetError(txtGpo, "")
                    txtNombre.Focus()
                End If
            End If

            Procesa_grid()
        End If

    End Sub


    Private Sub txtGpo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtGpo.Text) <> 0 Then
                txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") & txtGpo.Text
            Else
                txtGpo.Focus()
            End If
        End If

    End Sub

    Private Sub txtGpo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
                e.Handled = True
            End If
        End If

    End Sub

    Private Sub txtGpo_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then 'flechas
            txtPue.Focus()
        End If
    End Sub


    ''' <summary>
    ''' The name filter has no lookup. Every change re-filters the grid, except during Load.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If Not bLoad Then
            Procesa_grid()
        End If

    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        If Not bLoad Then
            Procesa_grid()
        End If
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If Not bLoad Then
            Procesa_grid()
        End If

    End Sub

    ''' <summary>
    ''' Bound to both Click and CurrentCellChanged, so keyboard moves also highlight the whole row.
    ''' A CurrentRowIndex of -1 means there is no current row.
    ''' </summary>
    Private Sub grdEmp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmp.CurrentCellChanged, grdEmp.Click

        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.Select(grdEmp.CurrentRowIndex)   ' Selecciona renglon de grid
        End If

    End Sub


    Private Sub grdEmp_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmp.DoubleClick

        If grdEmp.CurrentRowIndex <> -1 Then
            ' With the cause checkbox on, a double-click stores the combo's index as the leave
            ' cause, both in the view row and in the NomAbm record keyed by aCon. The form stays
            ' open and a beep confirms the change. Otherwise the row is handed back through
            ' Asigna_campos and the form closes.
            If chkModCauBaj.Checked Then
                davEmp(grdEmp.CurrentRowIndex).Item("aCauBaj") = cmbCauBaj.SelectedIndex
                'Actualizar registro seleccionado
                strCon = CStr(davEmp(grdEmp.CurrentRowIndex).Item("aCon"))
                'Actualiza  NomAbm
                strDatos = "UPDATE NomAbm SET NomAbm_CauBaj = " & PreparaStr(CStr(cmbCauBaj.SelectedIndex)) & " WHERE NomAbm_Con = " & PreparaStr(strCon)
                Actualiza_datos()
                grdEmp.Select(grdEmp.CurrentRowIndex)   ' Selecciona renglon de grid
                Beep()
            Else
                Asigna_campos()
                Me.Close()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Opens the classification picker modally. An empty modClaveCla means nothing was picked.
    ''' Otherwise, assigning the key fires txtCla_TextChanged, which validates it and refreshes the
    ''' grid.
    ''' </summary>
    Private Sub mnuConCla_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConCla.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmConCla As frmNom_ConsultarClasif
        frmConCla = New frmNom_ConsultarClasif
        frmConCla.ShowDialog()
        If modClaveCla = "" Then
            txtCla.Focus()
        Else
            txtCla.Text = modClaveCla
        End If
        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Same picker pattern for departments, reading modClaveDep, which Load clears to "".
    ''' </summary>
    Private Sub mnuConDep_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConDep.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmConDep As frmNom_ConsultarDeptos
        frmConDep = New frmNom_ConsultarDeptos
        frmConDep.ShowDialog()
        If modClaveDep = "" Then
            txtDep.Focus()
        Else
            txtDep.Text = modClaveDep
        End If
        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Same picker pattern for positions, reading modClavePue.
    ''' </summary>
    Private Sub mnuConPue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConPue.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmConPue As frmNom_ConsultarPuestos
        frmConPue = New frmNom_ConsultarPuestos
        frmConPue.ShowDialog()
        If modClavePue = "" Then
            txtPue.Focus()
        Else
            txtPue.Text = modClavePue
        End If
        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Same picker pattern for groups, reading modClaveGpo.
    ''' </summary>
    Private Sub mnuConGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConGpo.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmConGpo As frmNom_ConsultarGrupos
        frmConGpo = New frmNom_ConsultarGrupos
        frmConGpo.ShowDialog()
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs the SQL already placed in strDatos on cnnBDNom2, which the caller must have open.
    ''' Errors are shown rather than raised, and the command is disposed either way.
    ''' </summary>
    Private Sub Actualiza_datos2()

        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDNom2)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            cmdDatos.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Turns the bimester index into a date range in year modAno. Each range runs from day 2 of its
    ''' first month to day 1 two months later. Index 5 ends on January 1 of modAno + 1.
    ''' </summary>
    Private Sub Definir_Fechas()
        Select Case cmbBim.SelectedIndex
            Case 0
                datFec1 = DateSerial(modAno, 1, 2)
                datFec2 = DateSerial(modAno, 3, 1)
            Case 1
                datFec1 = DateSerial(modAno, 3, 2)
                datFec2 = DateSerial(modAno, 5, 1)
            Case 2
                datFec1 = DateSerial(modAno, 5, 2)
                datFec2 = DateSerial(modAno, 7, 1)
            Case 3
                datFec1 = DateSerial(modAno, 7, 2)
                datFec2 = DateSerial(modAno, 9, 1)
            Case 4
                datFec1 = DateSerial(modAno, 9, 2)
                datFec2 = DateSerial(modAno, 11, 1)
            Case 5
                datFec1 = DateSerial(modAno, 11, 2)
                datFec2 = DateSerial(modAno + 1, 1, 1)
        End Select
    End Sub

    ''' <summary>
    ''' Fills each view row's aTipMov from its aSta status. For the SUA option it also runs
    ''' Asignar_PrestamoInfonavit per row. The three connections are opened once before the loop and
    ''' closed after it.
    ''' </summary>
    Private Sub carga_Vista()
        If davEmp.Count > 0 Then
            ' The row count sets the progress bar range, and the bar advances one step per row.
            intMax = davEmp.Count
            Parametros_ProgressBar()
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()
            cnnBDNomAbm.ConnectionString = modstrcnnBDNom
            cnnBDNomAbm.Open()

            strFec1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
            strFec2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
            strFilFecha = "(NomAbm_FecMov >= " & PreparaStr(strFec1) & " AND NomAbm_FecMov <= " & PreparaStr(strFec2) & ")"

            'OjO reset index del grid cuando vista cambia 

            For intI = 0 To davEmp.Count - 1
                PBar1.PerformStep()
                ' The grid's current row is moved to each index in turn, and the row is read back
                ' through davEmp at that index. This assumes the grid shows davEmp in the same
                ' order.
                grdEmp.CurrentRowIndex = intI
                grdEmp.UnSelect(intI)

                strCveEmp = davEmp(grdEmp.CurrentRowIndex)("aEmp").ToString
                strSta = davEmp(grdEmp.CurrentRowIndex)("aSta").ToString
                Leer_Emp()
                ' Status to movement code: "0"→"08", "1"→"02", "2"→"07", "3"→"12". Any other
                ' status leaves strTipMov as set by the previous row.
                Select Case strSta
                    Case "0"
                        strTipMov = "08"
                    Case "1" 'Baja
                        strTipMov = "02"
                    Case "2" 'Modificación
                        strTipMov = "07"
                    Case "3" 'Modificación
                        strTipMov = "12"

                End Select
                davEmp(grdEmp.CurrentRowIndex).Item("aTipMov") = strTipMov
                ' mStaOpc is compared with the string "3" here, which relies on Visual Basic's
                ' implicit conversion.
                If mStaOpc = "3" Then
                    Asignar_PrestamoInfonavit()
                End If

            Next
            cnnBDNom.Close()
            cnnBDNom.Dispose()
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
            cnnBDNomAbm.Close()
            cnnBDNomAbm.Dispose()
            PBar1.Visible = False
        End If


    End Sub

End Class
