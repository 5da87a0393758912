' Builds the payroll accumulation query and print screen. On load it picks the window title and
' visible panels from modTipRep, and the toolbar dispatches to clearing filters, picking a row, or
' printing. Proceso_Imprimir turns the date range and filter boxes into filter strings and
' messages. It then either loops over departments calling Consultar_Nomina, prints the certificate
' or accounting distribution, or, when a concept key is typed, sums amounts per employee with SQL.
' Every print path sets shared variables such as modRep, modDataView, modImp and strActividad
' before frmImp.ShowDialog, and ends with Registra_seguridad. The code boxes validate against the
' database once full, guarded by bLoad.
Imports System.IO.Directory
Imports ClaseConstancia
Imports System.Data.SqlClient
Imports System.Management
Imports System.Security

Partial Public Class frmNom_ConsultarAcumulados
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the logo, initializes the filters and grid, then lays out the form for the report type
    ''' in modTipRep. modClaveDep is cleared so an old department pick is not reused.
    ''' </summary>
    Private Sub frmNom_ConsultarAcumulados_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '--------------------
        Call claExhibeLogo.clase_ExhibeLogo()
        Me.PicLogo.Image = claExhibeLogo.clase_imgLogo
        '--------------------

        modClaveDep = ""
        ' While bLoad is True, the TextChanged handlers of txtCla, txtDep, txtPue, txtGpo and
        ' txtNombre do nothing, so Inicializar_filtros can change their text without database
        ' lookups or Procesa_grid calls.
        bLoad = True
        Inicializar_filtros()
        bLoad = False

        '----- Exhibir filtro
        Call Exhibe_grid()
        '------------------------------------------

        '----- Cargar los datos a la vista
        Call carga_Vista()

        '----- Obtener los meses del grid al vector strmeses
        Call Procesa_grid()

        ' intCri is the employee row remembered by grdEmp_Click; the certificate branch of
        ' Proceso_Imprimir positions grdEmp on it, so starting at 0 means the first row unless the
        ' user clicks another.
        intCri = 0

        '----- Exhibir Tool tips
        Call Tool_tips()

        modStrSort = ""

        '---- Inhabilita botón de ImpResumen
        If modStaRep = 1 Then
            ' Index 4 is the button that tbaPrincipal_ButtonClick maps to Asigna_campos plus
            ' closing the form, so with modStaRep = 1 the user cannot return a row from the
            ' toolbar.
            tbaPrincipal.Buttons(4).Enabled = False
        End If

        '--- Inhabilitar Detallado o Resumen
        fraImp.Visible = False

        ' From the titles: 0 is accumulated by employee, 1 by concept, 2 the earnings and
        ' deductions certificate, 3 the accounting distribution. Any other value keeps the
        ' designer layout.
        Select Case modTipRep
            Case 0
                Me.Text = "Sistema de Nómina - Acumulados por Empleado"

                chkRes.Checked = False
                fraRes.Visible = True
                fraImp.Visible = True

                Label14.Visible = False
                Label7.Visible = False
                txtPue.Visible = False
                txtGpo.Visible = False
                GroupBox4.Visible = True

            Case 1
                Me.Text = "Sistema de Nómina - Acumulados por Concepto"

                chkRes.Checked = False
                fraRes.Visible = False
                fraImp.Visible = False
                fraFil.Visible = True

                fraNom.Visible = True
                ' chkRes ends up True for concept reports while fraRes is hidden, so
                ' Consultar_Nomina always takes its summary branch (Cargar_Nomina2, modRep 37) for
                ' this type.
                chkRes.Checked = True

                Label14.Visible = False
                Label7.Visible = False
                txtPue.Visible = False
                txtGpo.Visible = False
                GroupBox6.Visible = True

            Case 2
                Me.Text = "Sistema de Nómina - Constancia  de  Percepciones  y  Deducciones"

                chkRes.Checked = False
                fraRes.Visible = False
                fraImp.Visible = False        ' Deshabilita las opciones de tipo de impresión
                fraFec.Visible = False
                ' Carga_TablaIspt is called only for the certificate type, at load time, ahead of
                ' any print.
                Carga_TablaIspt()

            Case 3
                Me.Text = "Sistema de Nómina - Distribución  Contable"

                chkRes.Checked = False
                fraRes.Visible = True
                fraImp.Visible = True
                fraNom.Visible = False
                fraFil.Visible = False

        End Select

        ' These two settings apply to every report type, after the per-type layout.
        Me.GroupBox5.Enabled = False
        tbaPrincipal.Buttons(8).Visible = False
        txtNombre.Focus()

    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' The case values are positions in the Buttons collection, not button names, so adding or
        ' moving a toolbar button changes which action each case runs.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                '-------------- Limpiar filtro
                Cursor.Current = Cursors.WaitCursor

                ' The same refresh sequence as Load, but bLoad is not set, so the TextChanged
                ' handlers can run validation and Procesa_grid while the filters are reset.
                Call Inicializar_filtros()

                '----- Exhibir filtro
                Call Exhibe_grid()

                '----- Cargar los datos a la vista
                Call carga_Vista()

                '----- Obtener los meses del grid al vector strmeses
                Call Procesa_grid()
                Cursor.Current = Cursors.Default

            Case 4
                ' An exception from Asigna_campos or Close is swallowed with no message, and the
                ' form may stay open.
                Try
                    Call Asigna_campos()
                    Me.Close()
                Catch ex As Exception
                End Try

            Case 6
                Call Proceso_Imprimir()
        End Select
    End Sub

    Private Sub Proceso_Imprimir()
        Cursor.Current = Cursors.WaitCursor
        strMsg = ""

        '----- Asignar mensajes
        modFiltros = ""
        ' Two date filters are kept. strFilFecha compares aFec with short date text, and strFilFec
        ' compares NomNom_Fec with eight-digit year-month-day strings, where text order matches
        ' date order.
        strFilFecha = "(aFec >= " & PreparaStr(Me.dtpFechaIni.Value.ToShortDateString) & _
                      " AND aFec <= " & PreparaStr(Me.dtpFechaFin.Value.ToShortDateString) & ")"
        modFiltros = "Acumulado del " & Me.dtpFechaIni.Value.ToShortDateString & " al " & Me.dtpFechaFin.Value.ToShortDateString

        ' Asignar_MsgFiltros copies modFiltros into modMsg here, so the TIP tag appended just
        ' below appears in modFiltros but not in modMsg.
        Call Asignar_MsgFiltros()

        strFec1 = Format(Me.dtpFechaIni.Value.Date, "yyyyMMdd")
        strFec2 = Format(Me.dtpFechaFin.Value.Date, "yyyyMMdd")
        strFilFec = "(NomNom_Fec >= " & PreparaStr(strFec1) & _
                    " AND NomNom_Fec <= " & PreparaStr(strFec2) & ")"
        modFiltros = modFiltros & "  TIP:" & Me.cmbTipo.SelectedItem

        ' An empty concept key selects the report chosen by modTipRep. Otherwise the else branch
        ' builds the per-concept report from davEmp3.
        If Me.txtCve.Text = "" Then
            Select Case modTipRep
                Case 0, 1
                    ' Four paths. All departments in detail resets with Inicializa_TodoDep and
                    ' loops over departments. One department makes a single call. All departments
                    ' in summary loops only when txtDep is empty, else makes a single call.
                    If Me.chkTodDep.Checked And chkRes.Checked = False Then
                        Call Inicializa_TodoDep()
                        Call Carga_Dep()
                        If chkImpDir.Checked = True Then
                            modImp = "1"
                        Else
                            modImp = "0"
                        End If
                        For intDep = 0 To davDep.Count - 1
                            ' Each pass moves grdDep to the department row and writes its key into
                            ' txtDep. That fires txtDep_TextChanged, whose lookup and Procesa_grid
                            ' run before davEmp.Count is tested, and a department with no employee
                            ' rows is skipped.
                            grdDep.CurrentRowIndex = intDep
                            Try
                                strCveDep = davDep(grdDep.CurrentRowIndex).Item("aCve")
                            Catch ex As Exception
                                ' A missing or null aCve gives an empty key, so that pass runs
                                ' with txtDep cleared.
                                strCveDep = ""
                            End Try
                            Me.txtDep.Text = strCveDep

                            If davEmp.Count > 0 Then
                                Call Consultar_Nomina()
                            End If
                        Next
                        ' The direct-print flag is set once for the whole loop and reset
                        ' afterwards. Clearing txtDep fires TextChanged again; the beep marks the
                        ' end of the batch.
                        modImp = "0"
                        Me.txtDep.Text = ""
                        Beep()
                    Else
                        If chkTodDep.Checked = False Then
                            modImp = "0"
                            Call Consultar_Nomina()
                        Else
                            If Me.txtDep.Text = "" Then
                                Call Carga_Dep()

                                If chkImpDir.Checked = True Then
                                    modImp = "1"
                                Else
                                    modImp = "0"
                                End If
                                For intDep = 0 To davDep.Count - 1
                                    grdDep.CurrentRowIndex = intDep
                                    Try
                                        strCveDep = davDep(grdDep.CurrentRowIndex).Item("aCve")
                                    Catch ex As Exception
                                        strCveDep = ""
                                    End Try
                                    Me.txtDep.Text = strCveDep

                                    If davEmp.Count > 0 Then
                                        Call Consultar_Nomina()
                                    End If
                                Next
                                modImp = "0"
                                Me.txtDep.Text = ""
                                Beep()
                            Else
                                modImp = "0"
                                Call Consultar_Nomina()
                            End If
                        End If
                    End If

                Case 2
                    strActividad = "Reporte: Constancia de Percepciones " & strMsg & "."
                    Call Cargar_NominaCp()
                    ' Needs a row in davEmp at intCri, the last row clicked in grdEmp; the
                    ' certificate covers only that employee.
                    grdEmp.CurrentRowIndex = intCri

                    '--------------------  Para la impresión de la constancia de percepciones y deducciones
                    mStrCveEmp = davEmp(grdEmp.CurrentRowIndex).Item("aCve").ToString.Trim
                    '-- Asignar filtro a DavNom
                    strFiltro = "(aCve = " & PreparaStr(mStrCveEmp) & ")"
                    ' davNom is limited to the chosen employee before Calcular_IsptRetCau and the
                    ' report read it.
                    davNom.RowFilter = strFiltro

                    Call Calcular_IsptRetCau()

                    '------- Copiar los valores del rowfilter en davNomAcu 
                    modRep = 54
                    modDataView = davNom
                    modImp = "0"
                    modImp = "0"
                    mStaBaj = strStaBaj
                    '--------------------  Para la impresión del primer reporte grande
                    frmImp.ShowDialog()

                    '----- Exhibir filtro
                    Call Exhibe_grid()

                    '----- Cargar los datos a la vista
                    Call carga_Vista()

                    '----- Obtener los meses del grid al vector strmeses
                    Call Procesa_grid()

                Case 3
                    ' Detailed mode prints per-department data and then totals, both through
                    ' Imprime_Nomina (modRep 56 on davNom). Summary mode prints only the totals.
                    If chkImpDir.Checked = True Then
                        modImp = "1"
                    Else
                        modImp = "0"
                    End If
                    If chkRes.Checked = False Then
                        Call Cargar_NominaDep()
                        strActividad = "Reporte: Distribución Contable " & strMsg & "."
                        Call Imprime_Nomina()
                        ' The wait cursor is set again because the first modal dialog's message
                        ' loop restores the default cursor.
                        Cursor.Current = Cursors.WaitCursor
                        Call Cargar_NominaTot()
                        strActividad = "RESUMEN: Distribución Contable " & strMsg & "."
                        Call Imprime_Nomina()
                        modImp = "0"
                    Else
                        Call Cargar_NominaTot()
                        strActividad = "RESUMEN: Distribución Contable " & strMsg & "."
                        Call Imprime_Nomina()
                        modImp = "0"
                    End If
            End Select
        Else
            '-------------------------

            If Me.chkRepDet.Checked = False Then
                ' modMsg starts with the concept type index joined to the key. Type index 1 with
                ' key 005 gives "1005", then the description and date range.
                modMsg = cmbTip.SelectedIndex.ToString & txtCve.Text & " " & strDesCon & _
                         "  Resumen acumulado del " & dtpFechaIni.Value.ToShortDateString & " al " & dtpFechaFin.Value.ToShortDateString
                '--------------------
                Call Exhibe_grid3()
                ' A single connection serves the whole loop, one scalar query per employee; it is
                ' closed and disposed after the loop, and ConnectionString is reassigned because
                ' Dispose clears it.
                cnnBDSum.ConnectionString = modstrcnnBDNom
                cnnBDSum.Open()

                ' intMax is set to the row count before Parametros_ProgressBar, and PerformStep
                ' advances once per employee.
                intMax = davEmp3.Count
                Call Parametros_ProgressBar()
                For intI = 0 To davEmp3.Count - 1
                    PBar1.PerformStep()
                    ' Rows are read from the table by the same index used to count davEmp3, so the
                    ' view must not be filtered or sorted at this point. The aTot filter is
                    ' applied only after the loop.
                    dr2 = dasEmp3.Tables("tabEmp3").Rows(intI)
                    Try
                        strCveEmp = dr2.Item("aEmp")
                    Catch ex As Exception
                        strCveEmp = ""
                    End Try

                    Try
                        ' A "1" in the first character of modVecNom puts the surnames before the
                        ' given name; any other value puts the given name first.
                        If Mid(modVecNom, 1, 1) = "1" Then
                            strNomCom = dr2.Item("aApePat").trim & " " & dr2.Item("aApeMat").trim & " " & dr2.Item("aNomEmp").trim
                        Else
                            strNomCom = dr2.Item("aNomEmp").trim & " " & dr2.Item("aApePat").trim & " " & dr2.Item("aApeMat").trim
                        End If
                    Catch ex As Exception
                        strNomCom = ""
                    End Try

                    ' Employee, type, concept key and status are SQL parameters; only the date
                    ' condition is concatenated text. Status is fixed at "1", and the type is the
                    ' combo's index as text.
                    strSum = "SELECT SUM(NomNom_Ext) " & _
                              "FROM NomNom WHERE NomNom_Emp = @Emp" & _
                              " AND NomNom_Tip = @Tip" & _
                              " AND NomNom_Pos = @Pos" & _
                              " AND NomNom_Sta = @Sta" & _
                              " AND " & strFilFec

                    cmdSum = New SqlCommand(strSum, cnnBDSum)
                    cmdSum.Parameters.AddWithValue("@Emp", Me.strCveEmp)
                    cmdSum.Parameters.AddWithValue("@Tip", cmbTip.SelectedIndex.ToString)
                    cmdSum.Parameters.AddWithValue("@Pos", Me.txtCve.Text)
                    cmdSum.Parameters.AddWithValue("@Sta", "1")
                    Try
                        ' If the query or the conversion of its result fails, the employee's total
                        ' becomes 0.
                        decSum = cmdSum.ExecuteScalar
                    Catch ex As Exception
                        decSum = 0
                    End Try
                    ' The total and display name are written into the DataRow itself, so davEmp3
                    ' sees them for the aTot filter and the report.
                    dr2.Item("aTot") = decSum
                    dr2.Item("aNom") = strNomCom
                Next
                PBar1.Visible = False

                cnnBDSum.Close()
                cnnBDSum.Dispose()

                ' 74 is the summary report. The detailed branch (73) skips the query loop and
                ' filters on whatever aTot davEmp3 already holds.
                modRep = 74
            Else
                modMsg = cmbTip.SelectedIndex.ToString & txtCve.Text & " " & strDesCon & _
                         "  Detalle acumulado del " & dtpFechaIni.Value.ToShortDateString & " al " & dtpFechaFin.Value.ToShortDateString

                modRep = 73
            End If

            strActividad = modMsg
            ' Only employees with a positive total are kept, and intMax is recomputed from the
            ' filtered count.
            davEmp3.RowFilter = "aTot > " & PreparaStr(CStr(0))
            intMax = davEmp3.Count
            '--------------------------------------------------

            modDataView = davEmp3
            frmImp.ShowDialog()
        End If

        '--------------------------------------------------
        ' Bandera, para el tipo de reporte
        '******************************
        strTipo = "R"
        '******************************

        strActividad = Mid(strActividad, 1, 200)
        Call Registra_seguridad()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Prints one report for the current filters. chkRes picks the summary by concept
    ''' (Cargar_Nomina2, modRep 37) or the detail by employee (Cargar_Nomina, modRep 31), both on
    ''' davNom.
    ''' </summary>
    Private Sub Consultar_Nomina()
        Cursor.Current = Cursors.WaitCursor

        If chkRes.Checked Then
            bolRes = True
        Else
            bolRes = False
        End If
        If chkRes.Checked Then
            bolRes = True
            Call Cargar_Nomina2()

            Call Calcular_Abm()
            ' mTipRep is 0 when chkGE is unchecked and 1 when checked; it is set only in the
            ' summary branch.
            Select Case chkGE.Checked
                Case False
                    mTipRep = 0
                Case True
                    mTipRep = 1
            End Select
            modRep = 37
            modDataView = davNom
            ' modFiltros is rebuilt here, replacing the text from Proceso_Imprimir including its
            ' TIP tag. Asignar_MsgFiltros then reads the current txtDep, so each department pass
            ' gets its own DEP tag.
            modFiltros = "Acumulado por concepto del " & dtpFechaIni.Value.ToShortDateString & " al " & dtpFechaFin.Value.ToShortDateString
            Call Asignar_MsgFiltros()
            strActividad = "Reporte " & modMsg
            frmImp.ShowDialog()
            ' modImp is reset only in the summary branch; the detailed branch keeps the value the
            ' caller set, which the department loop holds for every pass.
            modImp = "0"
        Else
            bolRes = False
            Call Cargar_Nomina()
            modRep = 31
            '----------------------------------------------------

            modFiltros = "Acumulado por empleado del " & dtpFechaIni.Value.ToShortDateString & " al " & dtpFechaFin.Value.ToShortDateString
            Call Asignar_MsgFiltros()
            strActividad = "Reporte " & modMsg
            modDataView = davNom

            frmImp.ShowDialog()
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills davDep with the departments ordered by aCve and binds it to grdDep for the department
    ''' loops. Errors are shown in a message box, and the Finally block always disposes the adapter,
    ''' dataset and connection.
    ''' </summary>
    Private Sub Carga_Dep()
        Try
            '......................................................................DEPARTAMENTOS
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            strDep = "SELECT * FROM vwDep ORDER BY aCve"
            dapDep.SelectCommand = New SqlCommand(strDep, cnnBDNom)
            dasDep = New DataSet
            dapDep.Fill(dasDep, "tabDep")

            datDep = dasDep.Tables("tabDep")
            If Not dasDep Is Nothing Then
                '-- Crear dataview
                davDep = New DataView
                davDep = dasDep.Tables("tabDep").DefaultView
                Me.grdDep.DataSource = davDep

                ' The first row is selected only when the grid reports a current row, that is,
                ' when the view is not empty.
                If grdDep.CurrentRowIndex <> -1 Then
                    grdDep.CurrentRowIndex = 0
                    grdDep.Select(0)
                End If
            End If
            '......................................................................DEPARTAMENTOS
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDep.Dispose()
            dasDep.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Appends a tag for each non-empty filter box, in a fixed order, to the text already in
    ''' modFiltros. It then copies at most 200 characters into modMsg, the value used for
    ''' strActividad.
    ''' </summary>
    Private Sub Asignar_MsgFiltros()
        If txtCla.Text <> "" Then
            modFiltros = modFiltros & "  CLA:" & txtCla.Text
        End If
        If txtDep.Text <> "" Then
            modFiltros = modFiltros & "  DEP:" & txtDep.Text & " " & strNomDep
        End If
        If txtPue.Text <> "" Then
            modFiltros = modFiltros & "  PUE:" & txtPue.Text
        End If
        If txtEmp.Text <> "" Then
            modFiltros = modFiltros & "  EMP:" & txtEmp.Text
        End If
        If txtNombre.Text <> "" Then
            modFiltros = modFiltros & "  " & txtNombre.Text.Trim
        End If
        '--------------------------------
        modMsg = Mid(modFiltros, 1, 200)

    End Sub

    ''' <summary>
    ''' Prints the department or totals data loaded into davNom as report 56; Proceso_Imprimir calls
    ''' it once or twice.
    ''' </summary>
    Private Sub Imprime_Nomina()
        modRep = 56
        modDataView = davNom
        frmImp.ShowDialog()

    End Sub

    Private Sub txtCla_TextChanged(sender As Object, e As EventArgs) Handles txtCla.TextChanged
        ' The lookup runs only after loading and only when the box is full to MaxLength. A missing
        ' code shows an error, keeps focus and skips Procesa_grid; otherwise focus moves on to
        ' txtDep. Procesa_grid runs on every other edit, partial codes included.
        If bLoad = False Then
            If Len(txtCla.Text) = txtCla.MaxLength Then
                strCveCla = txtCla.Text
                cnnBDNomCla.ConnectionString = modstrcnnBDNom
                cnnBDNomCla.Open()
                Call Leer_Cla()
                cnnBDNomCla.Close()
                cnnBDNomCla.Dispose()
                If bolExisteCla = False Then
                    Beep()
                    ErrorProv.SetError(txtCla, "No existe la clasificación")
                    txtCla.Focus()
                    Exit Sub
                Else
                    ErrorProv.SetError(txtCla, "")
                End If
                txtDep.Focus()
            End If
            Call Procesa_grid()
        End If
    End Sub

    Private Sub txtCla_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCla.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Len(txtCla.Text) <> 0 Then
                ' Pads the code with leading zeros to three characters, so "7" becomes "007". The
                ' new text fires TextChanged, which looks up the code when MaxLength is 3.
                txtCla.Text = StrDup(3 - Len(txtCla.Text), "0") & txtCla.Text
            Else
                txtCla.Focus()
            End If
        End If
    End Sub

    Private Sub txtCla_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCla.KeyPress
        ' Enter, Tab and Escape are suppressed as characters, and only digits and control keys
        ' such as Backspace reach the box.
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule as txtCla_TextChanged: a lookup through Leer_Dep when full, an error and kept
    ''' focus on a miss, focus to txtPue on a hit.
    ''' </summary>
    Private Sub txtDep_TextChanged(sender As Object, e As EventArgs) Handles txtDep.TextChanged
        If bLoad = False Then
            If Len(txtDep.Text) = txtDep.MaxLength Then
                strCveDep = txtDep.Text
                cnnBDNomDep.ConnectionString = modstrcnnBDNom
                cnnBDNomDep.Open()
                Call Leer_Dep()
                cnnBDNomDep.Close()
                cnnBDNomDep.Dispose()
                If bolExisteDep = False Then
                    Beep()
                    ErrorProv.SetError(txtDep, "No existe el departamento")
                    txtDep.Focus()
                    Exit Sub
                Else
                    ErrorProv.SetError(txtDep, "")
                End If
                txtPue.Focus()
            End If
            Call Procesa_grid()
        End If
    End Sub

    Private Sub txtDep_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Len(txtDep.Text) <> 0 Then
                txtDep.Text = StrDup(3 - Len(txtDep.Text), "0") & txtDep.Text
            Else
                txtDep.Focus()
            End If
        End If
    End Sub

    Private Sub txtDep_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDep.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtDep_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyUp
        ' Escape or Up moves back one field: txtGpo to txtPue, txtPue to txtDep, txtDep to txtCla.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtCla.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same validation pattern through Leer_Pue; a valid code moves focus to txtGpo.
    ''' </summary>
    Private Sub txtPue_TextChanged(sender As Object, e As EventArgs) Handles txtPue.TextChanged
        If bLoad = False Then
            If Len(txtPue.Text) = txtPue.MaxLength Then
                strCvePue = txtPue.Text
                cnnBDNomPue.ConnectionString = modstrcnnBDNom
                cnnBDNomPue.Open()
                Call Leer_Pue()
                cnnBDNomPue.Close()
                cnnBDNomPue.Dispose()
                If bolExistePue = False Then
                    Beep()
                    ErrorProv.SetError(txtPue, "No existe el puesto")
                    txtPue.Focus()
                    Exit Sub
                Else
                    ErrorProv.SetError(txtPue, "")
                End If
                txtGpo.Focus()
            End If
            Call Procesa_grid()
        End If
    End Sub

    Private Sub txtPue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPue.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Len(txtPue.Text) <> 0 Then
                txtPue.Text = StrDup(3 - Len(txtPue.Text), "0") & txtPue.Text
            Else
                txtPue.Focus()
            End If
        End If
    End Sub

    Private Sub txtPue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPue.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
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
    ''' Same validation pattern through Leer_Gpo; a valid code moves focus to txtNombre.
    ''' </summary>
    Private Sub txtGpo_TextChanged(sender As Object, e As EventArgs) Handles txtGpo.TextChanged
        If bLoad = False Then
            If Len(txtGpo.Text) = txtGpo.MaxLength Then
                strCveGpo = txtGpo.Text
                cnnBDNomGpo.ConnectionString = modstrcnnBDNom
                cnnBDNomGpo.Open()
                Call Leer_Gpo()
                cnnBDNomGpo.Close()
                cnnBDNomGpo.Dispose()
                If bolExisteGpo = False Then
                    Beep()
                    ErrorProv.SetError(txtGpo, "No existe el grupo")
                    txtGpo.Focus()
                    Exit Sub
                Else
                    ErrorProv.SetError(txtGpo, "")
                End If
                txtNombre.Focus()
            End If
            Call Procesa_grid()
        End If
    End Sub

    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Len(txtGpo.Text) <> 0 Then
                txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") & txtGpo.Text
            Else
                txtGpo.Focus()
            End If
        End If
    End Sub

    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtGpo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtPue.Focus()
        End If
    End Sub

    Private Sub txtNombre_TextChanged(sender As Object, e As EventArgs) Handles txtNombre.TextChanged
        ' The name box has no lookup; after loading, every change only calls Procesa_grid.
        If bLoad = False Then
            Call Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' Handles both CurrentCellChanged and Click, so keyboard and mouse moves both highlight the
    ''' whole row and store it in intCri for the certificate print.
    ''' </summary>
    Private Sub grdEmp_Click(sender As Object, e As EventArgs) Handles grdEmp.CurrentCellChanged, grdEmp.Click
        If Me.grdEmp.CurrentRowIndex <> -1 Then
            '************************************************************
            '--- Sombrear fila
            grdEmp.Select(grdEmp.CurrentRowIndex)
            '************************************************************

            intCri = grdEmp.CurrentRowIndex
        End If
    End Sub

    Private Sub grdEmp_DoubleClick(sender As Object, e As EventArgs) Handles grdEmp.DoubleClick
        ' Double-clicking a row does the same as toolbar button 4: Asigna_campos, then close.
        If Me.grdEmp.CurrentRowIndex <> -1 Then
            Call Asigna_campos()

            '----- Regresar el foco al registro
            Me.Close()
        End If
    End Sub

    Private Sub mnuConCla_Click(sender As Object, e As EventArgs) Handles mnuConCla.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmConsulta As New frmNom_ConsultarClasif
        frmConsulta.ShowDialog()
        ' The lookup form leaves its choice in modClaveCla, and an empty value means nothing was
        ' picked. Assigning the key fires txtCla_TextChanged, which validates it.
        If modClaveCla = "" Then
            txtCla.Focus()
        Else
            txtCla.Text = modClaveCla
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuConDep_Click(sender As Object, e As EventArgs) Handles mnuConDep.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmConsulta As New frmNom_ConsultarDeptos
        frmConsulta.ShowDialog()
        ' modClaveDep is cleared in Load, so an empty value here means no department was picked in
        ' the lookup form.
        If modClaveDep = "" Then
            txtDep.Focus()
        Else
            txtDep.Text = modClaveDep
        End If
        Cursor.Current = Cursors.Default
    End Sub

End Class
