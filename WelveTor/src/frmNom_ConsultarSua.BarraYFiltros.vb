' Drives a modal employee lookup for IMSS and SUA communications. It narrows a grid by
' classification, department, position, group, name and date filters, then either hands back the
' chosen row through Asigna_campos or prints a report. Load keeps bLoad set while it initializes
' the filters, bimester and caption, so the TextChanged and ValueChanged handlers skip refiltering
' until Procesa_grid has run once. Each code textbox takes digits only and pads to three
' characters on Enter or Down. Once a code reaches MaxLength it is checked in the database and
' focus moves to the next field. Module-level variables carry state between these routines and the
' dialogs they open.
Imports System.IO
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient

Partial Public Class frmNom_ConsultarSua
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

#End Region

#Region "Código Generado por el Diseñador de Windows Forms "

#End Region

    Private Sub frmNom_ConsultarSua_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The logo must be loaded by clase_ExhibeLogo before clase_imgLogo is read.
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' When processor_architecture reports AMD64 the x86 Program Files folder is used. strPF is
        ' later joined with strDirUti to locate notepad.exe for the file-viewer button.
        strPF = System.Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = System.Environment.GetEnvironmentVariable("programfiles")
        End If

        ' modClaveDep is cleared so the department dialog result starts empty. bLoad stays True
        ' until the end of Load, so the filter handlers do not call Procesa_grid while controls
        ' are being filled.
        modClaveDep = ""
        bLoad = True
        Inicializar_filtros()
        dtpFecMod.Enabled = False
        ' Preselects the bimester containing today. Months are paired 1-2, 3-4 and so on, so July
        ' (7) gives index 3, the fourth bimester, matching the ranges in Definir_Fechas.
        intMes = Today.Month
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

        ' With modStaRep equal to 1, the button at index 4 is disabled; that button returns the
        ' selection and closes.
        If modStaRep = 1 Then
            tbaPrincipal.Buttons(4).Enabled = False
        End If

        ' mStaOpc picks the caption for the communication type, and only option 3 also shows
        ' fraMov. Proceso_Imprimir branches on the same values.
        Select Case mStaOpc
            Case 0
                Me.Text = "Sistema de Nómina  -  Comunicación de Inscripción de trabajadores al IMSS"
            Case 1
                Me.Text = "Sistema de Nómina  -  Comunicación de baja de trabajadores al IMSS"
            Case 2
                Me.Text = "Sistema de Nómina  -  Comunicación de Modificación de Salarios al IMSS"
            Case 3
                Me.Text = "Sistema de Nómina  -  Comunicación al SUA en dispositivos magnéticos"
                fraMov.Visible = True
        End Select

        ' Same grid sequence as the Inicializa toolbar button. It runs while bLoad is still True,
        ' so setting filter controls here does not trigger extra refilters.
        Exhibe_grid()
        carga_Vista()
        Procesa_grid()
        bLoad = False
        txtNombre.Focus()

    End Sub
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Buttons are matched by their position in the toolbar, so reordering tbaPrincipal.Buttons
        ' changes which action each case runs.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Inicializa
                Cursor.Current = Cursors.WaitCursor
                Inicializar_filtros()
                Exhibe_grid()
                carga_Vista()
                Procesa_grid()
                Cursor.Current = Cursors.Default
            Case 4 'Salir
                ' If Asigna_campos throws, Close is skipped and the error message is shown.
                Try
                    Asigna_campos()
                    Me.Close()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                End Try
            Case 6 'Impresión
                Proceso_Imprimir()


            Case 8
                ' The chosen file is opened only to confirm it can be read, then closed and passed
                ' by name to notepad.exe under strPF and strDirUti. WaitForExit blocks this form
                ' until Notepad closes.
                opfExplorador.Reset()
                opfExplorador.InitialDirectory = mPathImss
                opfExplorador.Filter = "key files (*.*)|*.*"
                opfExplorador.FilterIndex = 2
                opfExplorador.RestoreDirectory = True

                If opfExplorador.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    stmRuta = opfExplorador.OpenFile
                    If Not stmRuta Is Nothing Then
                        strTxt = opfExplorador.FileName.Trim()
                        stmRuta.Close()
                        Try
                            proProc = New Process
                            proProc.StartInfo.FileName = strPF & strDirUti & "\notepad.exe"
                            proProc.StartInfo.Arguments = strTxt
                            proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                            proProc.Start()
                            proProc.WaitForExit()
                            proProc.Close()
                        Catch ex As Exception
                            MessageBox.Show(ex.Message)
                        End Try
                    End If
                End If
            Case 10 'Sitio WEB IMSS
                Cursor.Current = Cursors.WaitCursor
                ' Opens the IMSS site in the default browser through the shell.
                Process.Start("http://idse.imss.gob.mx/imss/")
                Cursor.Current = Cursors.Default
            Case 12 'Str mov IMSS
                Cursor.Current = Cursors.WaitCursor
                Dim frmCoSD As New frmNom_ConsultarModSal2
                frmCoSD.ShowDialog()
                Cursor.Current = Cursors.Default
        End Select

    End Sub
    Private Sub Proceso_Imprimir()
        Cursor.Current = Cursors.WaitCursor

        ' strMsg is reset so the activity text logged below ends with just a period unless
        ' something else fills it.
        strMsg = ""

        ' modFiltros first collects the non-empty filters as a comma-separated summary, which is
        ' copied into modMsg capped at 200 characters. It is then overwritten with the date-range
        ' text.
        modFiltros = ""
        strFec1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFec2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        ' strFilFecha bounds NomAbm_FecMov inclusively using yyyyMMdd strings, whose text order
        ' matches date order.
        strFilFecha = "(NomAbm_FecMov >= " & PreparaStr(strFec1) & " AND " & "NomAbm_FecMov <= " & PreparaStr(strFec2) & ")"
        If txtCla.Text <> "" Then
            modFiltros = modFiltros & ",  " & "CLA " & txtCla.Text
        End If
        If txtDep.Text <> "" Then
            modFiltros = modFiltros & ",  " & "DEP " & txtDep.Text
        End If
        If txtPue.Text <> "" Then
            modFiltros = modFiltros & ",  " & "PUE " & txtPue.Text
        End If
        If txtNombre.Text <> "" Then
            modFiltros = modFiltros & ",  " & txtNombre.Text.Trim
        End If
        modMsg = Mid(modFiltros, 1, 200)
        strFec1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFec2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        ' mRegPat combines modImss with a fixed guide number for the report.
        mRegPat = "REGISTRO PATRONAL  " & modImss & "          NUMERO DE GUIA  01400"
        modFiltros = "Del " & dtpFechaIni.Value.Date.ToShortDateString & " al " & dtpFechaFin.Value.Date.ToShortDateString
        ' Refilters with the current controls so the printed data matches what the grid shows.
        Procesa_grid()
        ' modRep selects the report for each communication type. Option 3 additionally runs
        ' carga_Infonavit before the print dialog opens.
        Select Case mStaOpc
            Case 0
                modRep = 67
                strActividad = "Reporte: Insripción del trabajador " & strMsg & "."
            Case 1
                modRep = 68
                strActividad = "Reporte: Baja del trabajador " & strMsg & "."
            Case 2
                modRep = 66
                strActividad = "Reporte: Modificación de salario integrado " & strMsg & "."
            Case 3
                modRep = 70
                strActividad = "Reporte: Archivo para SUA " & strMsg & "."
                carga_Infonavit()
        End Select

        ' modDataView hands the filtered view to the shared print dialog, so it must be assigned
        ' before frmImp is shown.
        modDataView = davEmp

        frmImp.ShowDialog()

        ' The text file is created only after the dialog closes, and only when the filtered view
        ' has at least one row.
        If davEmp.Count > 0 Then
            Crear_ArchivoTxt()
        End If

        ' The activity is logged with type R and truncated to 200 characters before
        ' Registra_seguridad records it.
        strTipo = "R"
        strActividad = Mid(strActividad, 1, 200)
        Registra_seguridad()

        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Partial input only refilters. At MaxLength the key is looked up through a connection opened
    ''' and disposed around Leer_Cla, which sets bolExisteCla. An unknown key flags the box, keeps
    ''' focus and exits without refiltering. A known key clears the error and advances to txtDep.
    ''' </summary>
    Private Sub txtCla_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCla.TextChanged
        If Not bLoad Then
            If Len(txtCla.Text) = txtCla.MaxLength Then
                strCveCla = txtCla.Text
                'Verificar existencia en la base de datos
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
                End If
                txtDep.Focus()
            End If
            Procesa_grid()
        End If

    End Sub
    ''' <summary>
    ''' Enter or Down left-pads a non-empty code with zeros to three characters, so "7" becomes
    ''' "007". The resulting TextChanged then runs the lookup if that length equals MaxLength.
    ''' </summary>
    Private Sub txtCla_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCla.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCla.Text) <> 0 Then
                txtCla.Text = StrDup(3 - Len(txtCla.Text), "0") & txtCla.Text
            Else
                txtCla.Focus()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Enter, Tab and Escape are swallowed so they neither insert nor beep. Digits and other
    ''' control keys such as Backspace pass through, and every other character is rejected.
    ''' </summary>
    Private Sub txtCla_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCla.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or Asc(e.KeyChar) = 27 Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            'nada
        Else
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Same validation as txtCla, checking departments through Leer_Dep and bolExisteDep; a valid
    ''' key moves focus to txtPue.
    ''' </summary>
    Private Sub txtDep_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDep.TextChanged
        If Not bLoad Then
            If Len(txtDep.Text) = txtDep.MaxLength Then
                'verificar existencia en la base de datos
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
                End If
                txtPue.Focus()
            End If
            Procesa_grid()
        End If

    End Sub
    ''' <summary>
    ''' Same zero padding as txtCla_KeyDown, so a one-digit department becomes three characters.
    ''' </summary>
    Private Sub txtDep_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtDep.Text) <> 0 Then
                txtDep.Text = StrDup(3 - Len(txtDep.Text), "0") & txtDep.Text
            Else
                txtDep.Focus()
            End If
        End If

    End Sub
    Private Sub txtDep_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDep.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or Asc(e.KeyChar) = 27 Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            'nada
        Else
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Escape or Up steps back to the previous field in the Cla, Dep, Pue, Gpo order.
    ''' </summary>
    Private Sub txtDep_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtCla.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Validates positions through Leer_Pue and bolExistePue; success moves focus to txtGpo.
    ''' </summary>
    Private Sub txtPue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPue.TextChanged
        If Not bLoad Then
            If Len(txtPue.Text) = txtPue.MaxLength Then
                'verificar existencia en la base de datos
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
                End If
                txtGpo.Focus()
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
    Private Sub txtPue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPue.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or Asc(e.KeyChar) = 27 Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            'nada
        Else
            e.Handled = True
        End If

    End Sub
    Private Sub txtPue_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPue.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtDep.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Validates groups through Leer_Gpo and bolExisteGpo; success moves focus to txtNombre, the
    ''' last field in the chain.
    ''' </summary>
    Private Sub txtGpo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        If Not bLoad Then
            If Len(txtGpo.Text) = txtGpo.MaxLength Then
                strCveGpo = txtGpo.Text
                'Verificar existencia en la base de datos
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
                End If
                txtNombre.Focus()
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
    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or Asc(e.KeyChar) = 27 Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            'nada
        Else
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Escape or Up from the group box returns to txtPue.
    ''' </summary>
    Private Sub txtGpo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtPue.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Name and date edits refilter on every change, guarded by bLoad like the code boxes.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If Not bLoad Then
            Procesa_grid()
        End If
    End Sub
    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        If Not bLoad Then Procesa_grid()
    End Sub
    Private Sub dtpFechaFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If Not bLoad Then Procesa_grid()
    End Sub
    ''' <summary>
    ''' Handles both click and cell change so the whole current row stays highlighted. A value of -1
    ''' means the grid has no current row.
    ''' </summary>
    Private Sub grdEmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdEmp.CurrentCellChanged, grdEmp.Click
        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.Select(grdEmp.CurrentRowIndex)
        End If
    End Sub
    ''' <summary>
    ''' Double-clicking a row returns it through Asigna_campos and closes, like the exit button but
    ''' without its error message handling.
    ''' </summary>
    Private Sub grdEmp_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmp.DoubleClick
        If grdEmp.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' The lookup dialog leaves its choice in modClaveCla. An empty value returns focus to the box;
    ''' otherwise, assigning Text fires txtCla_TextChanged, which validates and refilters.
    ''' </summary>
    Private Sub mnuConCla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCla.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frmCCla As New frmNom_ConsultarClasif
        frmCCla.ShowDialog()
        If modClaveCla = "" Then
            txtCla.Focus()
        Else
            txtCla.Text = modClaveCla
        End If

        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Same pattern with modClaveDep; a non-empty key set into txtDep triggers the department
    ''' lookup.
    ''' </summary>
    Private Sub mnuConDep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConDep.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frmCDep As New frmNom_ConsultarDeptos
        frmCDep.ShowDialog()
        If modClaveDep = "" Then
            txtDep.Focus()
        Else
            txtDep.Text = modClaveDep
        End If

        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Same pattern with modClavePue feeding txtPue and its position lookup.
    ''' </summary>
    Private Sub mnuConPue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConPue.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frmCPue As New frmNom_ConsultarPuestos
        frmCPue.ShowDialog()
        If modClavePue = "" Then
            txtPue.Focus()
        Else
            txtPue.Text = modClavePue
        End If

        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Same pattern with modClaveGpo feeding txtGpo and its group lookup.
    ''' </summary>
    Private Sub mnuConGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConGpo.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frmCGpo As New frmNom_ConsultarGrupos
        frmCGpo.ShowDialog()
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
        End If

        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Runs the statement in strDatos on cnnBDNom2, which the caller must have opened. Errors are
    ''' shown rather than rethrown, and the command is disposed either way.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDNom2)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Turns the selected bimester and modAno into datFec1 and datFec2. Each range starts on day 2
    ''' of its first month and ends on day 1 of the month after its second; for example, index 2
    ''' gives May 2 through July 1.
    ''' </summary>
    Private Sub Definir_Fechas()
        Select Case cmbBim.SelectedIndex
            Case 0 '1er Bimestre 
                datFec1 = DateSerial(modAno, 1, 2)
                datFec2 = DateSerial(modAno, 3, 1)
            Case 1 '2o. Bimestre 
                datFec1 = DateSerial(modAno, 3, 2)
                datFec2 = DateSerial(modAno, 5, 1)
            Case 2 '3o. Bimestre 
                datFec1 = DateSerial(modAno, 5, 2)
                datFec2 = DateSerial(modAno, 7, 1)
            Case 3 '4o. Bimestre
                datFec1 = DateSerial(modAno, 7, 2)
                datFec2 = DateSerial(modAno, 9, 1)
            Case 4 '5o. Bimestre 
                datFec1 = DateSerial(modAno, 9, 2)
                datFec2 = DateSerial(modAno, 11, 1)
            ' The sixth bimester crosses the year, ending on January 1 of modAno + 1.
            Case 5 '6o. Bimestre 
                datFec1 = DateSerial(modAno, 11, 2)
                datFec2 = DateSerial(modAno + 1, 1, 1)
        End Select

    End Sub
End Class
