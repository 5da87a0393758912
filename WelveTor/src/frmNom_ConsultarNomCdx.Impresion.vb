' Lets the user look up a draft payroll or payroll by folio number, narrow its employee grid by
' classification, department, position, group, employee code and name, print its detail, summary
' and bill-breakdown reports, and generate the payroll from a draft. Module-level fields carry the
' mode between methods: modTipNom chooses draft, closed or generate mode, and modTipRep chooses
' the report family. bLoad stops the TextChanged handlers from running while filters are reset.
' Printing flows from Proceso_Imprimir to Consultar_Nomina, then to a loader and Imprime_Nomina.
' Each report sets modRep, mTipRep, modFiltros and modDataView just before frmImp.ShowDialog, so
' those fields must be set first.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Partial Public Class frmNom_ConsultarNomCdx
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the form for the current mode. The grid is loaded before the mode-specific layout, so
    ''' the controls exist in a filled state when they are shown or hidden. If a folio was passed
    ''' in, the form prints that folio and closes without waiting for user input.
    ''' </summary>
    Private Sub frmNom_ConsultarNomCdx_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        modClaveDep = ""
        ' bLoad stays True only while Inicializar_filtros runs. While it is set, the TextChanged
        ' handlers skip their catalog lookups and do not rebuild the grid for each field that gets
        ' reset.
        bLoad = True
        Call Inicializar_filtros()
        bLoad = False
        Call Exhibe_grid()
        Call Procesa_grid()
        Call Tool_tips()
        modStrSort = ""
        ' When modStaRep is 1, toolbar button 4 is disabled before any mode-specific layout is
        ' applied.
        If modStaRep = 1 Then
            tbaPrincipal.Buttons(4).Enabled = False
        End If
        GroupBox9.Visible = False
        ' Mode 0 is the draft payroll and mode 1 is the closed payroll. Both select the matching
        ' cmbNom entry and hide the position and group filters. Mode 2 is generation: it shows
        ' toolbar button 8, which starts Inicia_Proceso.
        Select Case modTipNom
            Case 0
                Me.Text = "Sistema de Nómina - Consultar PreNómina"
                GroupBox5.Enabled = False
                GroupBox6.Visible = True
                GroupBox9.Visible = True
                GroupBox7.Visible = False
                cmbNom.SelectedIndex = 0
                tbaPrincipal.Buttons(8).Visible = False
                Label14.Visible = False
                Label7.Visible = False
                txtPue.Visible = False
                txtGpo.Visible = False
                ' The page-split frame fraHoj is offered only for the standard detail report,
                ' where modTipRep is "0".
                If modTipRep = "0" Then
                    fraHoj.Visible = True
                End If
            Case 1
                Me.Text = "Sistema de Nómina - Consultar Nómina"
                GroupBox5.Enabled = False
                GroupBox6.Visible = True
                GroupBox9.Visible = True
                GroupBox7.Visible = False
                cmbNom.SelectedIndex = 1
                tbaPrincipal.Buttons(8).Visible = False
                Label14.Visible = False
                Label7.Visible = False
                txtPue.Visible = False
                txtGpo.Visible = False
                If modTipRep = "0" Then
                    fraHoj.Visible = True
                End If
            Case 2
                Me.Text = "Sistema de Nómina - Generar Nómina"
                GroupBox5.Enabled = False
                GroupBox6.Visible = False
                GroupBox7.Visible = False
                cmbNom.SelectedIndex = 0
                tbaPrincipal.Buttons(8).Visible = True
        End Select

        ' Assigning txtCve here runs txtCve_TextChanged, because bLoad is already False. If the
        ' text fills the box's MaxLength, that handler loads the folio before Proceso_Imprimir
        ' runs. The form then closes right away, so the modTipRep layout below is skipped.
        If modFol <> "" Then
            Me.txtCve.Text = modFol
            Call Proceso_Imprimir()
            Me.Close()
            Exit Sub
        End If

        chk1000.Checked = False
        ' Report family 1 is the bill breakdown and exposes the 1000 option frame. Family 2 is the
        ' summary report; it shows option box GroupBox7 and defaults cmbOpcRep to entry 3, which
        ' prints without an account filter.
        Select Case modTipRep
            Case 0
                GroupBox7.Visible = False
            Case 1
                Me.Text = "Sistema de Nómina - Desglose de Billetes"
                fra1000.Visible = True
                GroupBox7.Visible = False
            Case 2
                GroupBox6.Visible = False
                GroupBox7.Visible = True
                GroupBox9.Visible = False
                cmbOpcRep.SelectedIndex = 3
        End Select
        txtCve.Focus()

    End Sub

    ''' <summary>
    ''' The toolbar is dispatched by button index, so the indices used here must match the button
    ''' order in the designer.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Consulta
                Cursor.Current = Cursors.WaitCursor
                Call Inicializar_filtros()
                Call Exhibe_grid()
                Call Procesa_grid()
                Cursor.Current = Cursors.Default
                ' If Asigna_campos throws, the exception is swallowed and the form stays open.
                ' Me.Close runs only when the assignment succeeds.
                Try
                    Call Asigna_campos()
                    Me.Close()
                Catch exc As Exception
                End Try

            Case 6
                Call Proceso_Imprimir()

            Case 8
                ' Shows the employee count of the current grid view and the folio with its
                ' description, so the user confirms exactly which draft becomes the payroll. Only
                ' Yes starts the generation.
                Respuesta = MessageBox.Show("Desea Generar la Nómina:  " & davEmp.Count.ToString & " empleados" & Chr(13) & "-  " & txtCve.Text.Trim & " " & lblDescNom.Text.Trim & Chr(13) & Chr(13) & _
                "Este Proceso:" & Chr(13) & _
                "1.- Crea la Nómina, de la PreNómina Seleccionada," & Chr(13) & _
                "2.- Registra la Aplicación de Préstamos, " & Chr(13) & _
                "3.- Registra la Aplicación de Ahorros, " & Chr(13) & _
                "4.- Genera la Aplicación Contable, y" & Chr(13) & _
                "5.- " & _
                "Crea el Archivo de Transferencia al Banco.", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                If Respuesta = vbYes Then
                    Call Inicia_Proceso()
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Generation sets the draft's NomPno status to "1" and then the NomNom rows of the same folio
    ''' to "1". It then records loans and savings, reloads the grid and logs activity type "A". Each
    ''' UPDATE has its own Try, so a failure in the first still lets the second run; the error
    ''' message is shown to the user and not raised again.
    ''' </summary>
    Private Sub Inicia_Proceso()

        Try
            strNom = "UPDATE NomPno" & _
            " SET NomPno_Sta = " & PreparaStr("1") & _
            "WHERE NomPno_Fol = " & PreparaStr(txtCve.Text.Trim)

            dapNom.UpdateCommand = New SqlCommand(strNom, cnnBDNom)
            ' strDatos carries the SQL text into Actualiza_datos together with the adapter's
            ' UpdateCommand.
            strDatos = strNom
            Call Actualiza_datos()

        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            dapNom.Dispose()
        End Try

        Try
            strNom = "UPDATE NomNom" & _
                    " SET NomNom_Sta = " & PreparaStr("1") & _
                    " WHERE NomNom_FolNom = " & PreparaStr(txtCve.Text.Trim)

            dapNom.UpdateCommand = New SqlCommand(strNom, cnnBDNom)
            strDatos = strNom
            Call Actualiza_datos()

        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            dapNom.Dispose()
        End Try

        ' Registrar_PrestAhor runs after both status updates, whether or not either one failed.
        Call Registrar_PrestAhor()

        ' Filters are reset and the grid reloaded so the view reflects the new statuses.
        Call Inicializar_filtros()
        Call Exhibe_grid()

        strTipo = "A"
        strActividad = "Generar Nómina " & txtCve.Text.Trim & " " & lblDescNom.Text.Trim

        Call Registra_seguridad()

        Beep()

    End Sub

    ''' <summary>
    ''' Builds the report caption from the folio, with a "RESUMEN" prefix when only the summary is
    ''' wanted. It appends the active filters and then branches on modTipRep. Every branch ends by
    ''' logging the report with activity type "R".
    ''' </summary>
    Private Sub Proceso_Imprimir()
        If chkSoloRes.Checked = True Then
            modFiltros = "RESUMEN  Folio: " & txtCve.Text.Trim & " " & lblDescNom.Text.Trim
        Else
            modFiltros = "Folio: " & txtCve.Text.Trim & " " & lblDescNom.Text.Trim
        End If
        Call Asigna_modFiltros()

        ' Captions are cut to their first 200 characters; Mid is 1-based.
        modMsg = Mid(modFiltros, 1, 200)
        strMsg = modMsg

        Select Case modTipRep
            Case 0
                ' In the all-departments run, txtDep is set to each department code from grdDep in
                ' turn. That fires txtDep_TextChanged, which looks up the department and refilters
                ' the employee grid. Nomina is then printed only for departments left with at
                ' least one employee.
                If chkTodDep.Checked = True Then
                    Call Inicializa_TodoDep()
                    Call Carga_Dep()

                    ' modImp is "1" only during the all-departments run when direct printing is
                    ' ticked. It is reset to "0" afterwards so later reports go through the normal
                    ' dialog.
                    If chkImpDir.Checked = True Then
                        modImp = "1"
                    Else
                        modImp = "0"
                    End If

                    For intDep = 0 To (davDep.Count - 1)
                        Me.grdDep.CurrentRowIndex = intDep
                        Try
                            ' If a department row has no readable aCve, the code becomes empty,
                            ' which clears the department filter for that pass.
                            strCveDep = davDep.Item(grdDep.CurrentRowIndex)("aCve")
                        Catch exc As Exception
                            strCveDep = ""
                        End Try

                        txtDep.Text = strCveDep
                        If davEmp.Count > 0 Then
                            Call Consultar_Nomina()
                        End If
                    Next intDep
                    modImp = "0"
                    ' Clearing txtDep after the loop removes the last department filter from the
                    ' grid.
                    txtDep.Text = ""
                    Beep()
                Else
                    modImp = "0"
                    Call Consultar_Nomina()
                End If

            Case 1
                Cursor.Current = Cursors.WaitCursor
                Call Cargar_Desglose()
                ' With chkBan ticked, the bank total is calculated and report 36 is used, with the
                ' employee count in modintNumEmp. Otherwise the per-employee breakdown uses report
                ' 35. Both pass davEmp with mTipRep 0.
                If chkBan.Checked = True Then
                    strMsg = "Desglose de billetes para el Banco " & strMsg
                    Call Calcular_TotalBill()
                    modintNumEmp = davEmp.Count
                    modRep = 36
                Else
                    strMsg = "Desglose de billetes por empleado " & strMsg
                    modRep = 35
                End If
                mTipRep = 0
                modDataView = davEmp
                modImp = "0"
                frmImp.ShowDialog()

            Case 2
                Cursor.Current = Cursors.WaitCursor
                Call Cargar_Desglose()
                ' Entry 0 keeps employees whose aCta is "1" and entry 1 those whose aCta is "0".
                ' Entry 3 clears the filter. Entry 2 sets nothing and the RowFilter is left
                ' unchanged below, so whatever filter the view already had still applies.
                Select Case cmbOpcRep.SelectedIndex
                    Case 0
                        strFilTipRep = "(aCta = " & PreparaStr("1") & ")"
                    Case 1
                        strFilTipRep = "(aCta = " & PreparaStr("0") & ")"
                    Case 2
                    Case 3
                        strFilTipRep = ""
                End Select
                If cmbOpcRep.SelectedIndex <> 2 Then
                    davEmp.RowFilter = strFilTipRep
                End If

                ' The caption prefix depends on the payroll mode, and the chosen cmbOpcRep entry
                ' text is added to both the caption and the filter line.
                Select Case modTipNom
                    Case 0
                        strMsg = "PreNómina resúmen " & cmbOpcRep.SelectedItem.ToString & " - " & strMsg
                    Case 1
                        strMsg = "Nómina resúmen " & cmbOpcRep.SelectedItem.ToString & " - " & strMsg
                    Case 2
                        strMsg = "Nómina timbrada " & cmbOpcRep.SelectedItem.ToString & " - " & strMsg
                End Select
                modFiltros = modFiltros & " - " & cmbOpcRep.SelectedItem.ToString

                modRep = 35
                ' The summary shares report 35 with the bill breakdown. Entry 2 is told apart with
                ' mTipRep 2 and every other entry uses mTipRep 1.
                If cmbOpcRep.SelectedIndex = 2 Then
                    mTipRep = 2
                Else
                    mTipRep = 1
                End If

                modDataView = davEmp
                modImp = "0"


                frmImp.ShowDialog()
                Cursor.Current = Cursors.Default
        End Select


        strTipo = "R"
        strActividad = "Reporte: " & strMsg & "."

        Call Registra_seguridad()

    End Sub

    ''' <summary>
    ''' Prints one folio as detail plus summary, or as summary only when chkSoloRes is ticked. When
    ''' chkHoj is ticked, the detail is split into sheets: employees are numbered into groups by
    ''' Asignar_Sel, and each group is printed by filtering davEmp on aSel. The grid is reloaded
    ''' afterwards because that filter stays on the view.
    ''' </summary>
    Private Sub Consultar_Nomina()
        Cursor.Current = Cursors.WaitCursor
        If chkSoloRes.Checked = True Then
            bolRes = True
        Else
            bolRes = False
        End If

        ' Draft payroll and stamped payroll share report 24, and the closed payroll uses report
        ' 25. The summary printed after the detail shows the employee count too.
        mEmps = davEmp.Count
        ' Modes 0 and 2 use report 24 with detail type 0, or type 2 per sheet. Mode 1 uses report
        ' 25 with detail type 0, 3 per sheet, or 5 when the flag at position 32 of modVecNom is
        ' "1". The summary is always type 1.
        Select Case modTipNom
            Case 0, 2 'pre nómina -nómina timbrada
                modRep = 24
                If chkSoloRes.Checked = True Then
                    mEmps = davEmp.Count
                    strMsg = "PreNómina RESUMEN " & strMsg
                    bolRes = True
                    Call Cargar_NominaRes()
                    mTipRep = 1
                    Call Imprime_Nomina()
                Else
                    If chkHoj.Checked = True Then
                        intSel = Convert.ToInt32(davEmp.Count / nupEmp.Value)
                        Call Asignar_Sel()
                        mEmps = davEmp.Count

                        ' intNum is the number of sheets left by Asignar_Sel. For example, 25
                        ' employees at 10 per sheet give intNum 3, and the loop prints aSel "001",
                        ' "002" and "003".
                        For intJ = 1 To intNum
                            ' Pads the sheet number to three digits so it matches the aSel codes,
                            ' so 7 becomes "007" and 12 becomes "012".
                            strK = StrDup(3 - Len(intJ.ToString.Trim), "0") & intJ.ToString.Trim
                            strFiltro = "(aSel = " & PreparaStr(strK) & ")"
                            davEmp.RowFilter = strFiltro
                            strMsg = "PreNómina " & strMsg
                            bolRes = False
                            Call Cargar_Nomina()
                            mTipRep = 2
                            Call Imprime_Nomina()
                        Next intJ
                    Else
                        strMsg = "PreNómina " & strMsg
                        bolRes = False
                        Call Cargar_Nomina()
                        mTipRep = 0
                        Call Imprime_Nomina()
                    End If

                    ' The summary is printed after the detail in both the single-report and sheet
                    ' cases, using the totals loaded by Cargar_NominaRes.
                    Cursor.Current = Cursors.WaitCursor
                    strMsg = "PreNómina RESUMEN " & strMsg
                    bolRes = True
                    Call Cargar_NominaRes()
                    mTipRep = 1
                    Call Imprime_Nomina()

                    ' Rebuilding the grid and view drops the aSel RowFilter left by the last
                    ' sheet, so the grid shows every employee again.
                    If chkHoj.Checked = True Then
                        Call Exhibe_grid()
                        Call carga_Vista()
                        Call Procesa_grid()
                    End If
                End If
            Case 1
                modRep = 25
                If chkSoloRes.Checked = True Then
                    mEmps = davEmp.Count
                    strMsg = "Nómina RESUMEN " & strMsg
                    bolRes = True
                    Call Cargar_NominaRes()
                    mTipRep = 1
                    Call Imprime_Nomina()
                Else
                    If chkHoj.Checked = True Then
                        intSel = Convert.ToInt32(davEmp.Count / nupEmp.Value)
                        Call Asignar_Sel()
                        mEmps = davEmp.Count

                        For intJ = 1 To intNum
                            strK = StrDup(3 - Len(intJ.ToString.Trim), "0") & intJ.ToString.Trim
                            strFiltro = "(aSel = " & PreparaStr(strK) & ")"
                            davEmp.RowFilter = strFiltro
                            strMsg = "Nómina " & strMsg
                            bolRes = False
                            Call Cargar_Nomina()
                            mTipRep = 3
                            Call Imprime_Nomina()
                        Next intJ
                    Else
                        strMsg = "Nómina " & strMsg
                        bolRes = False
                        Call Cargar_Nomina()
                        If Mid(modVecNom, 32, 1) = "1" Then
                            mTipRep = 5
                        Else
                            mTipRep = 0
                        End If

                        Call Imprime_Nomina()
                    End If
                    Cursor.Current = Cursors.WaitCursor
                    strMsg = "Nómina RESUMEN " & strMsg
                    bolRes = True
                    Call Cargar_NominaRes()
                    mTipRep = 1
                    Call Imprime_Nomina()

                    If chkHoj.Checked = True Then
                        Call Exhibe_grid()
                        Call carga_Vista()
                        Call Procesa_grid()
                    End If
                End If
        End Select

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Walks davEmp in its current order and gives each row a three-digit sheet code in aSel. A new
    ''' sheet starts after every nupEmp.Value rows. With 25 rows and 10 per sheet, rows 1–10 get
    ''' "001", rows 11–20 get "002" and rows 21–25 get "003", and intNum ends at 3. Moving
    ''' CurrentRowIndex also moves the grid's current row as it goes.
    ''' </summary>
    Private Sub Asignar_Sel()
        intNum = 1
        intK = 0
        For intJ = 0 To (davEmp.Count - 1)
            Me.grdEmp.CurrentRowIndex = intJ
            intK = intK + 1
            ' intK counts rows on the current sheet. Once it passes the sheet size, it restarts at
            ' 1 and the sheet number goes up.
            If intK > nupEmp.Value Then
                intK = 1
                intNum = intNum + 1
            End If
            strK = StrDup(3 - Len(intNum.ToString.Trim), "0") & intNum.ToString.Trim
            davEmp.Item(grdEmp.CurrentRowIndex)("aSel") = strK
        Next intJ

        DecTotal = 0
        For intJ = 0 To (davEmp.Count - 1)
            Me.grdEmp.CurrentRowIndex = intJ
            strEmp = davEmp.Item(grdEmp.CurrentRowIndex)("aCve")
            DecTotal = DecTotal + 1
        Next intJ
    End Sub

    ''' <summary>
    ''' Appends a label for each non-empty filter box in a fixed order. For example, "Folio:
    ''' 00000123 X" with classification 001 and department 010 becomes "Folio: 00000123 X  CLA:001
    ''' DEP:010". The name box is added trimmed and without a label.
    ''' </summary>
    Private Sub Asigna_modFiltros()
        If txtCla.Text <> "" Then
            modFiltros = modFiltros & "  CLA:" & txtCla.Text
        End If
        If txtDep.Text <> "" Then
            modFiltros = modFiltros & "  DEP:" & txtDep.Text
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
    End Sub

    ''' <summary>
    ''' Rebuilds the caption for the report about to be shown, because the caller's strMsg has
    ''' prefixes stacked on it. It then hands davNom to frmImp through modDataView.
    ''' </summary>
    Private Sub Imprime_Nomina()
        If bolRes = True Then
            modFiltros = "RESUMEN  Folio: " & txtCve.Text.Trim & " " & lblDescNom.Text.Trim
        Else
            modFiltros = "Folio: " & txtCve.Text.Trim & " " & lblDescNom.Text.Trim
        End If

        ' In sheet mode, the caption starts with the loop's current intJ and intNum + 1.
        If chkHoj.Checked = True Then
            modFiltros = "Hoj: " & intJ.ToString & "/" & (intNum + 1).ToString & "    " & modFiltros
        End If

        Call Asigna_modFiltros()

        modMsg = Mid(modFiltros, 1, 200)
        strMsg = modMsg
        ' When the form was opened for one folio and one employee, the payroll view is narrowed to
        ' that employee's aCve before printing.
        If modFol <> "" AndAlso modEmp <> "" Then
            strFiltro = "(aCve = " & PreparaStr(modEmp) & ")"
            davNom.RowFilter = strFiltro
        End If

        modDataView = davNom
        frmImp.ShowDialog()

    End Sub

    ''' <summary>
    ''' Copies only the rows visible through davCdx, in the view's order and after its filter, into
    ''' a new table with the same schema. Clone copies the columns without rows and ImportRow adds a
    ''' copy of each row.
    ''' </summary>
    Private Sub Convierte_DataView_en_Tabla()

        datTabla = davCdx.Table.Clone
        For intI = 0 To (davCdx.Count - 1)
            datTabla.ImportRow(davCdx.Item(intI).Row)
        Next
    End Sub

    ''' <summary>
    ''' Runs the folio lookup only when the box is full, meaning its text length equals MaxLength.
    ''' When Leer_Nom leaves bolExisteFolNom True, the grid is reloaded, the folio is checked and
    ''' focus moves to the name filter. Otherwise an error icon is shown and focus stays on the box.
    ''' </summary>
    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        If bLoad = False Then

            If Len(txtCve.Text) = txtCve.MaxLength Then
                Call Leer_Nom()
                If bolExisteFolNom = True Then
                    Call Exhibe_grid()
                    Call carga_Vista()
                    ErrorProv.SetError(txtCve, "")
                    Call Verificar_Folio()
                    txtNombre.Focus()
                Else
                    Beep()
                    ErrorProv.SetError(txtCve, "No existe el folio de nómina")
                    txtCve.Focus()
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Enter or Down pads the typed folio with leading zeros to eight characters, so "123" becomes
    ''' "00000123". Assigning the padded text fires TextChanged, which does the lookup once the
    ''' length matches MaxLength.
    ''' </summary>
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCve.Text) Then
                txtCve.Text = StrDup(8 - Len(txtCve.Text), "0") & txtCve.Text
            Else
                txtCve.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Esc (characters 13, 9 and 27) are swallowed so they do not reach the box.
    ''' Other keys get through only if Char.IsNumber or Char.IsControl accepts them; IsNumber also
    ''' accepts non-ASCII numeric characters.
    ''' </summary>
    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Once the classification code fills the box, it is checked against the catalog over a
    ''' connection opened and closed just for this lookup. An unknown code leaves an error icon and
    ''' returns before Procesa_grid, so the grid is not filtered by a code that does not exist.
    ''' Partial or empty text still refilters the grid.
    ''' </summary>
    Private Sub txtCla_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCla.TextChanged
        If bLoad = False Then
            If Len(txtCla.Text) = txtCla.MaxLength Then
                strCveCla = txtCla.Text
                ' ** CONEXION CON LA BASE DE CLAS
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
                    txtDep.Focus()
                End If
            End If

            Call Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' Pads the classification code to three digits on Enter or Down, so "7" becomes "007". That
    ''' change runs the catalog check in TextChanged.
    ''' </summary>
    Private Sub txtCla_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCla.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCla.Text) Then
                txtCla.Text = StrDup(3 - Len(txtCla.Text), "0") & txtCla.Text
            Else
                txtCla.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same key rule as the folio box: Enter, Tab and Esc are swallowed, and only numeric or
    ''' control characters are accepted.
    ''' </summary>
    Private Sub txtCla_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCla.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the classification filter, applied to departments. The all-departments print
    ''' loop relies on this handler, because it sets txtDep.Text to apply each department's filter
    ''' to davEmp.
    ''' </summary>
    Private Sub txtDep_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDep.TextChanged
        If bLoad = False Then
            If Len(txtDep.Text) = txtDep.MaxLength Then
                strCveDep = txtDep.Text
                ' ** CONEXION CON LA BASE DE DEPARTAMENTOS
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
                    txtPue.Focus()
                End If
            End If
            Call Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' Pads the department code to three digits on Enter or Down, so "10" becomes "010".
    ''' </summary>
    Private Sub txtDep_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtDep.Text) Then
                txtDep.Text = StrDup(3 - Len(txtDep.Text), "0") & txtDep.Text
            Else
                txtDep.Focus()
            End If
        End If
    End Sub

    Private Sub txtDep_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDep.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then 'Tecla enter, tabulador y escape
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Esc or Up moves focus back to the classification box, going up the chain of filter fields.
    ''' </summary>
    Private Sub txtDep_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtCla.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same lookup pattern for positions. A valid position moves focus on to the group box, and an
    ''' unknown one stops before the grid is refiltered.
    ''' </summary>
    Private Sub txtPue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPue.TextChanged

        If bLoad = False Then
            If Len(txtPue.Text) = txtPue.MaxLength Then
                strCvePue = txtPue.Text
                ' ** CONEXION CON LA BASE DE PUESTOS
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
                    txtGpo.Focus()
                End If
            End If
            Call Procesa_grid()
        End If

    End Sub

    ''' <summary>
    ''' Pads the position code to three digits on Enter or Down.
    ''' </summary>
    Private Sub txtPue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPue.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtPue.Text) Then
                txtPue.Text = StrDup(3 - Len(txtPue.Text), "0") & txtPue.Text
            Else
                txtPue.Focus()
            End If
        End If
    End Sub

    Private Sub txtPue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPue.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then 'Tecla enter, tabulador y escape
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' Esc or Up moves focus back to the department box.
    ''' </summary>
    Private Sub txtPue_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPue.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtDep.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same lookup pattern for groups. A valid group sends focus to the name filter, the last field
    ''' in the chain.
    ''' </summary>
    Private Sub txtGpo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        If bLoad = False Then
            If Len(txtGpo.Text) = txtGpo.MaxLength Then
                strCveGpo = txtGpo.Text
                ' ** CONEXION CON LA BASE DE GRUPOS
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
                    txtNombre.Focus()

                End If
            End If
            Call Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' Pads the group code to three digits on Enter or Down.
    ''' </summary>
    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtGpo.Text) Then
                txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") & txtGpo.Text
            Else
                txtGpo.Focus()
            End If
        End If
    End Sub

    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then 'Tecla enter, tabulador y escape
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' Esc or Up moves focus back to the position box.
    ''' </summary>
    Private Sub txtGpo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtPue.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The name filter has no catalog lookup; every change refilters the grid unless the filters
    ''' are being reset.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad = False Then
            Call Procesa_grid()
        End If
    End Sub


    ''' <summary>
    ''' Employee codes are not checked against a catalog. A full code only clears the error icon and
    ''' moves focus to the name box, and every change refilters the grid.
    ''' </summary>
    Private Sub txtEmp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmp.TextChanged
        If bLoad = False Then

            If Len(txtEmp.Text) = txtEmp.MaxLength Then
                ErrorProv.SetError(txtEmp, "")
                txtNombre.Focus()
            End If
            Call Procesa_grid()
        End If
    End Sub
    ''' <summary>
    ''' Pads the employee code to five digits on Enter or Down, so "42" becomes "00042". An empty
    ''' box sends focus straight to the name filter.
    ''' </summary>
    Private Sub txtEmp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmp.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtEmp.Text) Then
                txtEmp.Text = StrDup(5 - Len(txtEmp.Text), "0") & txtEmp.Text
            Else
                txtNombre.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Applies the same digit-only key rule as the other code boxes.
    ''' </summary>
    Private Sub txtEmp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEmp.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then 'Tecla enter, tabulador y escape
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If

        End If
    End Sub

End Class
