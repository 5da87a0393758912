' Runs a payroll form that lists employees and prints reports from that list: perceptions and
' deductions, state tax, integrated-salary calculation by two-month period, or variable income.
' Load first fills the filters while bLoad is True, so the TextChanged handlers skip their
' lookups. It then builds the grid and sets up the layout for modTipRep 0 or 1. Each code filter
' box checks a full-length code against the database, moves focus to the next box and calls
' Procesa_grid. Printing fills shared fields (modFiltros, modRep, mTipRep, modDataView) and then
' opens frmImp as a modal dialog, so those fields must be set first.
Imports System.Management
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class frmNom_ConsultarIngresosYdeducciones
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    ' ******************************************************************************

#End Region

    ' ******************************************************************************


    Private Sub frmNom_ConsultarIngresosYdeducciones_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The logo is read once through claExhibeLogo and copied into PicLogo before any data work
        ' starts.
        claExhibeLogo.clase_ExhibeLogo()
        Me.PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' mnuConDep_Click reads modClaveDep after its lookup dialog, and only a non-empty value is
        ' copied into txtDep, so a value left over from an earlier use is cleared here.
        modClaveDep = ""
        ' While bLoad is True, every filter TextChanged handler returns at once, so
        ' Inicializar_filtros can set the boxes without lookups or Procesa_grid calls. It must be
        ' False again before the grid calls that follow.
        Me.bLoad = True
        Inicializar_filtros()
        Me.bLoad = False
        ' Same grid sequence as toolbar button 2: Exhibe_grid, then carga_Vista, then
        ' Procesa_grid.
        Exhibe_grid()
        carga_Vista()
        Procesa_grid()
        Tool_tips()

        modStrSort = ""
        ' With modStaRep = 1, toolbar button 4 (Asigna_campos then Close) is disabled. The grid
        ' double-click path does not check this flag.
        If modStaRep = 1 Then
            Me.tbaPrincipal.Buttons(4).Enabled = False
        End If

        ' Only modes 0 and 1 change the layout; any other modTipRep leaves the designer defaults
        ' as they are.
        Select Case modTipRep
            Case 0
                Me.Text = "Sistema de Nómina  -  Percepciones  y  Deducciones"
                Me.fraBim.Visible = False
                Me.dtpFecMod.Enabled = False
                Me.cmbBim.SelectedIndex = 0
                Me.chkBim.Checked = False
                Me.chkSolIng.Checked = False
                Me.fraFec.Visible = True
                Me.picInfo.Visible = False
                Me.chkIngVar.Visible = False
                Me.chkIngVar.Checked = False
                Me.GroupBox6.Visible = True
            Case 1
                Me.Text = "Sistema de Nómina  -  Cálculo  de  Salario  Integrado"

                ' Leer_UltimaFec runs before the frame setup and Verifica_UltFec, so the check has
                ' the last date to work with.
                Leer_UltimaFec()
                Me.fraBim.Visible = True
                Me.dtpFecMod.Enabled = False
                Me.cmbBim.SelectedIndex = 0
                Me.chkBim.Checked = False
                Me.chkSolIng.Checked = False
                Me.fraFec.Visible = False
                Me.picInfo.Visible = True

                Verifica_UltFec()

                ' chkIngVar is shown only in mode 1; mode 0 hides it and forces it to False, so
                ' the variable-income branch in Proceso_Imprimir is reachable only here.
                Me.chkIngVar.Visible = True
                Me.chkIngVar.Checked = False
                Me.GroupBox6.Visible = False
        End Select

        ' Button 8 is hidden in both modes. Verificar_Folio changes only its Enabled state, so it
        ' stays hidden.
        Me.GroupBox5.Enabled = False
        Me.tbaPrincipal.Buttons(8).Visible = False

        Leer_PorcImss()

        Me.txtNombre.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Buttons are told apart by their position in tbaPrincipal.Buttons: 2 resets filters and
        ' reloads the grid, 4 returns the selected employee, 6 prints. Any other index does
        ' nothing.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                Inicializar_filtros()
                Exhibe_grid()
                carga_Vista()
                Procesa_grid()
                System.Windows.Forms.Cursor.Current = Cursors.Default
            Case 4
                ' If Asigna_campos throws, the exception is shown and Close is skipped, so the
                ' window stays open.
                Try
                    Asigna_campos()
                    Me.Close()
                Catch excepcion As Exception
                    MessageBox.Show(excepcion.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 6
                Proceso_Imprimir()
        End Select
    End Sub

    ''' <summary>
    ''' Builds the report title and filter text, loads the data for the current mode, and shows
    ''' frmImp. Two paths return early when the user answers No; they skip the cursor reset at the
    ''' end.
    ''' </summary>
    Private Sub Proceso_Imprimir()
        Dim bolFlag As Boolean = True
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        strMsg = ""
        ' The period number is SelectedIndex + 1, zero-padded to two characters: index 0 gives
        ' "01" and index 11 gives "12".
        strBim = cmbBim.SelectedIndex + 1
        strBim = StrDup((2 - Len(strBim.Trim)), "0") & strBim.Trim
        ' This short-date filter is kept only outside mode 0; mode 0 replaces it with the yyyyMMdd
        ' form before Calcular_conceptos reads strFilFecha.
        strFilFecha = "(NomNom_Fec >= " & PreparaStr((dtpFechaIni.Value).ToShortDateString) & " AND NomNom_Fec <= " & PreparaStr((dtpFechaFin.Value).ToShortDateString) & ")"

        ' modFiltros is cleared first and these append to it. An empty modFiltros with
        ' classification 001 becomes ",  CLA 001". Only the first 200 characters go to modMsg.
        modFiltros = ""
        If txtCla.Text <> "" Then
            modFiltros = modFiltros & ",  " & "CLA" & " " & txtCla.Text
        End If
        If txtDep.Text <> "" Then
            modFiltros = modFiltros & ",  " & "DEP" & " " & txtDep.Text
        End If
        If txtPue.Text <> "" Then
            modFiltros = modFiltros & ",  " & "PUE" & " " & txtPue.Text
        End If
        If txtNombre.Text <> "" Then
            modFiltros = modFiltros & ",  " & txtNombre.Text.Trim
        End If
        modMsg = Mid(modFiltros, 1, 200)
        ' yyyyMMdd gives eight digits with a zero-padded month and day, so the text order of the
        ' strings matches the date order.
        strFec1 = Format((dtpFechaIni.Value).Date, "yyyyMMdd")
        strFec2 = Format((dtpFechaFin.Value).Date, "yyyyMMdd")

        ' Unchecked runs the normal reports; checked takes the variable-income path in the Else
        ' branch.
        If Not Me.chkIngVar.Checked Then

            Select Case modTipRep
                Case 0
                    Me.strFilFecha = "(NomNom_Fec >= " & PreparaStr(strFec1) & " AND NomNom_Fec <= " & PreparaStr(strFec2) & ")"
                    Cargar_IngDed()
                    ' bolFlag is always True here, so Case bolFlag works as Case True for the
                    ' checkbox.
                    Select Case Me.chkImpEdo.Checked
                        Case False
                            ' mTipRep picks the report layout: 0 for perceptions and deductions, 1
                            ' for state tax. Both use modRep 32.
                            mTipRep = 0
                            strActividad = "Reporte: Percepciones y Deducciones " & strMsg & "."
                            ' chkSubCau only changes the title wording between paid and caused
                            ' subsidy.
                            Select Case Me.chkSubCau.Checked
                                Case False
                                    modFiltros = "Percepciones y Deducciones del " & (dtpFechaIni.Value).ToShortDateString & " al " & (dtpFechaFin.Value).ToShortDateString & " - Subsidio pagado"
                                Case bolFlag
                                    modFiltros = "Percepciones y Deducciones del " & (dtpFechaIni.Value).ToShortDateString & " al " & (dtpFechaFin.Value).ToShortDateString & " - Subsidio causado"
                            End Select
                        Case bolFlag
                            mTipRep = 1
                            strActividad = "Reporte: Impuesto al estado " & strMsg & "."
                            modFiltros = "Impuesto al estado del " & (dtpFechaIni.Value).ToShortDateString & " al " & (dtpFechaFin.Value).ToShortDateString
                    End Select
                    modRep = 32
                Case 1
                    ' The outcome depends on bolExisteReg, chkBim and bolUltFec. If a record
                    ' exists and chkBim is checked, a Yes answer deletes the existing changes
                    ' (only when bolUltFec is False) and then reloads. If a record exists and
                    ' chkBim is unchecked, an information message is shown and the data reloads.
                    ' With no record, chkBim checked asks first; unchecked just informs. Both
                    ' cases reload on the way through, and a No answer returns.
                    Leer_FecSalInt()
                    If bolExisteReg Then
                        If Me.chkBim.Checked = True Then
                            If Not bolUltFec Then
                                Respuesta = MessageBox.Show("Ya fueron registradas las modificaciones de salario integrado " & Chr(13) & _
                                 "de este bimestre." & Chr(13) & _
                                 "El sistema borrará todas las modificaciones de este bimestre, " & Chr(13) & _
                                 "y creará nuevas modificaciones de salario integrado.", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                            Else
                                Respuesta = MessageBox.Show("Ya fueron registradas las modificaciones de salario integrado " & Chr(13) & _
                                 "de este bimestre." & Chr(13) & _
                                 "No serán creadas nuevas modificaciones de salarios integrados.", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                            End If
                            ' MessageBox.Show returns a DialogResult, yet it is compared with
                            ' MsgBoxResult.Yes; both enumerations give Yes the value 6.
                            If Respuesta = MsgBoxResult.Yes Then
                                If Not bolUltFec Then
                                    ' Borrar_SalInt must run before Cargar_SalInt so the new
                                    ' changes replace the old ones instead of being added next to
                                    ' them.
                                    Borrar_SalInt()
                                End If
                                Cargar_SalInt()
                            Else
                                Return
                            End If
                        Else
                            MessageBox.Show("Ya fueron registradas las modificaciones de salario integrado " & Chr(13) & _
                             "de este bimestre." & Chr(13), "Información...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Cargar_SalInt()
                        End If
                    Else
                        Beep()
                        If Me.chkBim.Checked = True Then
                            Respuesta = MessageBox.Show("Desea registrar las modificaciones de salario integrado " & Chr(13) & _
                             "para este bimestre." & Chr(13), "Confirmar...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                            If Respuesta = MsgBoxResult.Yes Then
                                Cargar_SalInt()
                            Else
                                Return
                            End If
                        Else
                            MessageBox.Show("No serán creadas nuevas modificaciones de salario integrado " & Chr(13) & _
                             "para este bimestre." & Chr(13), "Información...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Cargar_SalInt()
                        End If
                    End If
                    mTipRep = 0
                    modRep = 55
                    ' Definir_Fechas must run first because the title below reads datFec1 and
                    ' datFec2.
                    Definir_Fechas()
                    strActividad = "Reporte: Calculo de Salario Integrado bimestre " & Me.cmbBim.SelectedItem.ToString
                    modFiltros = "Cálculo de salario integrado del " & (datFec1).ToShortDateString & " al " & _
                     (datFec2).ToShortDateString & "  -  Bimestre: " & Me.cmbBim.SelectedItem.ToString
            End Select

            ' Procesa_grid runs again after the data load and before davEmp is totalled or handed
            ' to the report.
            Procesa_grid()

            ' Worked case: aTotIng rows summing 100000, dec12 = 5000 and dec16 = 3000 leave 92000.
            ' With mPorImpEdo = 3 the tax is 2760, and with mPorImpEdu = 15 the second amount is
            ' 414, each rounded to two decimals. A row whose aTotIng cannot be read counts as 0.
            If Me.chkImpEdo.Checked Then
                decTotPercep = 0
                For intI = 0 To Me.davEmp.Count - 1
                    Try
                        decImpTem = Me.davEmp.Item(intI).Item("aTotIng")
                    Catch excepcion As Exception
                        decImpTem = 0
                    End Try

                    decTotPercep = decTotPercep + decImpTem
                Next intI
                ' Calcular_conceptos uses strFilFecha, so the date filter must be set before this
                ' call.
                Calcular_conceptos()
                decTotPercep = decTotPercep - dec12 - dec16
                mTotPercep = decTotPercep
                mImpEdo = decTotPercep * (mPorImpEdo / 100)
                mImpEdu = mImpEdo * (mPorImpEdu / 100)
                mImpEdo = Math.Round(mImpEdo, 2)
                mImpEdu = Math.Round(mImpEdu, 2)
            End If
            ' The report dialog gets its rows through the shared modDataView, which must be set
            ' before ShowDialog.
            modDataView = Me.davEmp
            Me.frmImp.ShowDialog()
            ' Only this branch logs the activity: strTipo "R", with the text cut to 200
            ' characters, then Registra_seguridad. The variable-income branch does not log.
            strTipo = "R"
            strActividad = Mid(strActividad, 1, 200)
            Registra_seguridad()
        Else
            Definir_Fechas()
            ' The period is printed from cmbBim.SelectedItem. Load sets SelectedIndex to 0, so an
            ' item is selected unless the user clears it.
            strActividad = "Reporte: Ingresos variables bimestre " & Me.cmbBim.SelectedItem.ToString
            modFiltros = "Ingresos variables del " & (datFec1).ToShortDateString & " al " & _
             (datFec2).ToShortDateString & "  -  Bimestre: " & Me.cmbBim.SelectedItem.ToString

            modRep = 55
            mTipRep = 1
            Leer_IngVar()
            Carga_Nombres()
            ' Only rows with aStaBaj equal to 0 and aExt greater than 0 reach the report.
            Me.davIngVar.RowFilter = "(aStaBaj = " & PreparaStr(0) & ") AND (aExt > " & PreparaStr(0) & ")"
            modDataView = Me.davIngVar
            Me.frmImp.ShowDialog()
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Sums NomNom_Ext for type 0, status 1 and positions 12 and 16 inside strFilFecha, using one
    ''' connection for both queries. When no row matches, SUM returns NULL; converting that to the
    ''' field fails, so the Catch stores 0 and the tax base is left unchanged.
    ''' </summary>
    Private Sub Calcular_conceptos()
        ' ConnectionString is set again before each Open because the connection is disposed at the
        ' end of every call.
        Me.cnnBDSum.ConnectionString = modstrcnnBDNom
        Me.cnnBDSum.Open()
        Me.strSum = "SELECT SUM(NomNom_Ext) FROM NomNom WHERE NomNom_Tip = " & PreparaStr("0") & " AND " & _
         "NomNom_Pos = " & PreparaStr("12") & " AND NomNom_Sta = " & PreparaStr("1") & " AND " & Me.strFilFecha
        Me.cmdSum = New System.Data.SqlClient.SqlCommand(Me.strSum, Me.cnnBDSum)
        Try
            Me.dec12 = Me.cmdSum.ExecuteScalar
        Catch excepcion As Exception
            Me.dec12 = 0
        End Try

        Me.strSum = "SELECT SUM(NomNom_Ext) FROM NomNom WHERE NomNom_Tip = " & PreparaStr("0") & " AND " & _
         "NomNom_Pos = " & PreparaStr("16") & " AND NomNom_Sta = " & PreparaStr("1") & " AND " & Me.strFilFecha
        Me.cmdSum = New System.Data.SqlClient.SqlCommand(Me.strSum, Me.cnnBDSum)
        Try
            Me.dec16 = Me.cmdSum.ExecuteScalar
        Catch excepcion As Exception
            Me.dec16 = 0
        End Try

        Me.cnnBDSum.Close()
        Me.cnnBDSum.Dispose()
    End Sub

#Region "Filtros"

    ''' <summary>
    ''' A lookup runs only when the text reaches MaxLength. An unknown code shows an error, keeps
    ''' focus and returns before Procesa_grid. A known code clears the error and moves to txtDep.
    ''' Shorter or empty text still calls Procesa_grid. Focus moves in the order Cla, Dep, Pue, Gpo,
    ''' Nombre.
    ''' </summary>
    Private Sub txtCla_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCla.TextChanged
        If Not Me.bLoad Then
            If Len(Me.txtCla.Text) = Me.txtCla.MaxLength Then
                strCveCla = Me.txtCla.Text
                Me.cnnBDNomCla.ConnectionString = modstrcnnBDNom
                Me.cnnBDNomCla.Open()
                Leer_Cla()
                Me.cnnBDNomCla.Close()
                Me.cnnBDNomCla.Dispose()

                If Not Me.bolExisteCla Then
                    Beep()
                    Me.ErrorProv.SetError(Me.txtCla, "No existe la clasificación")
                    Me.txtCla.Focus()
                    Return
                Else
                    Me.ErrorProv.SetError(Me.txtCla, "")
                    Me.txtDep.Focus()
                End If
            End If
            Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' Enter or Down pads the code to three digits, so "7" becomes "007". The change raises
    ''' TextChanged, which can then start the lookup. An empty box just keeps focus.
    ''' </summary>
    Private Sub txtCla_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCla.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(Me.txtCla.Text) <> 0 Then
                Me.txtCla.Text = StrDup((3 - Len(Me.txtCla.Text)), "0") & Me.txtCla.Text
            Else
                Me.txtCla.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape characters are swallowed so the box does not react to them; navigation
    ''' is handled in KeyDown and KeyUp instead. Any other character that is neither a digit nor a
    ''' control key is rejected.
    ''' </summary>
    Private Sub txtCla_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCla.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same check as txtCla using Leer_Dep and bolExisteDep; a valid code moves focus to txtPue.
    ''' </summary>
    Private Sub txtDep_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDep.TextChanged
        If Not Me.bLoad Then
            If Len(Me.txtDep.Text) = Me.txtDep.MaxLength Then
                strCveDep = Me.txtDep.Text
                Me.cnnBDNomDep.ConnectionString = modstrcnnBDNom
                Me.cnnBDNomDep.Open()
                Leer_Dep()
                Me.cnnBDNomDep.Close()
                Me.cnnBDNomDep.Dispose()

                If Not Me.bolExisteDep Then
                    Beep()
                    Me.ErrorProv.SetError(Me.txtDep, "No existe el departamento")
                    Me.txtDep.Focus()
                    Return
                Else
                    Me.ErrorProv.SetError(Me.txtDep, "")
                    Me.txtPue.Focus()
                End If
            End If
            Procesa_grid()
        End If
    End Sub

    Private Sub txtDep_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(Me.txtDep.Text) <> 0 Then
                ' Same three-digit padding as txtCla, so "12" becomes "012".
                Me.txtDep.Text = StrDup((3 - Len(Me.txtDep.Text)), "0") & Me.txtDep.Text
            Else
                Me.txtDep.Focus()
            End If
        End If
    End Sub

    Private Sub txtDep_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDep.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Escape or Up goes back to the previous filter box, txtCla.
    ''' </summary>
    Private Sub txtDep_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            Me.txtCla.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same check using Leer_Pue and bolExistePue; a valid code moves focus to txtGpo.
    ''' </summary>
    Private Sub txtPue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPue.TextChanged
        If Not Me.bLoad Then
            If Len(Me.txtPue.Text) = Me.txtPue.MaxLength Then
                strCvePue = Me.txtPue.Text
                Me.cnnBDNomPue.ConnectionString = modstrcnnBDNom
                Me.cnnBDNomPue.Open()
                Leer_Pue()
                Me.cnnBDNomPue.Close()
                Me.cnnBDNomPue.Dispose()

                If Not Me.bolExistePue Then
                    Beep()
                    Me.ErrorProv.SetError(Me.txtPue, "No existe el puesto")
                    Me.txtPue.Focus()
                    Return
                Else
                    Me.ErrorProv.SetError(Me.txtPue, "")
                    Me.txtGpo.Focus()
                End If
            End If
            Procesa_grid()
        End If
    End Sub

    Private Sub txtPue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPue.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(Me.txtPue.Text) <> 0 Then
                Me.txtPue.Text = StrDup((3 - Len(Me.txtPue.Text)), "0") & Me.txtPue.Text
            Else
                Me.txtPue.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same digit-only key filter as txtCla.
    ''' </summary>
    Private Sub txtPue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPue.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtPue_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPue.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            Me.txtDep.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same check using Leer_Gpo and bolExisteGpo; a valid code moves focus to txtNombre.
    ''' </summary>
    Private Sub txtGpo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        If Not Me.bLoad Then
            If Len(Me.txtGpo.Text) = Me.txtGpo.MaxLength Then
                strCveGpo = Me.txtGpo.Text
                Me.cnnBDNomGpo.ConnectionString = modstrcnnBDNom
                Me.cnnBDNomGpo.Open()
                Leer_Gpo()
                Me.cnnBDNomGpo.Close()
                Me.cnnBDNomGpo.Dispose()

                If Not Me.bolExisteGpo Then
                    Beep()
                    Me.ErrorProv.SetError(Me.txtGpo, "No existe el grupo")
                    Me.txtGpo.Focus()
                    Return
                Else
                    Me.ErrorProv.SetError(Me.txtGpo, "")
                    Me.txtNombre.Focus()
                End If
            End If
            Procesa_grid()
        End If
    End Sub

    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(Me.txtGpo.Text) <> 0 Then
                Me.txtGpo.Text = StrDup((3 - Len(Me.txtGpo.Text)), "0") & Me.txtGpo.Text
            Else
                Me.txtGpo.Focus()
            End If
        End If
    End Sub

    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Escape or Up goes back to txtPue.
    ''' </summary>
    Private Sub txtGpo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            Me.txtPue.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The name has no lookup; every change calls Procesa_grid directly.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If Not Me.bLoad Then
            Procesa_grid()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Handles both CurrentCellChanged and Click, so moving by keyboard or mouse selects the whole
    ''' current row. -1 means there is no current row.
    ''' </summary>
    Private Sub grdEmp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmp.CurrentCellChanged, grdEmp.Click
        If Me.grdEmp.CurrentRowIndex <> -1 Then
            Me.grdEmp.Select(Me.grdEmp.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Double-click returns the current row through Asigna_campos and closes the form, without the
    ''' modStaRep check used for button 4.
    ''' </summary>
    Private Sub grdEmp_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmp.DoubleClick
        If Me.grdEmp.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

#Region "Menus emergentes"

    ''' <summary>
    ''' After the lookup dialog closes, a non-empty modClaveCla is written to txtCla. That raises
    ''' TextChanged, which checks the code and calls Procesa_grid.
    ''' </summary>
    Private Sub mnuConCla_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConCla.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frmCla As New frmNom_ConsultarClasif
        frmCla.ShowDialog()
        If modClaveCla = "" Then
            Me.txtCla.Focus()
        Else
            Me.txtCla.Text = modClaveCla
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuConDep_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConDep.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frmDep As New frmNom_ConsultarDeptos
        frmDep.ShowDialog()
        If modClaveDep = "" Then
            Me.txtDep.Focus()
        Else
            Me.txtDep.Text = modClaveDep
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuConPue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConPue.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frmPue As New frmNom_ConsultarPuestos
        frmPue.ShowDialog()
        If modClavePue = "" Then
            Me.txtPue.Focus()
        Else
            Me.txtPue.Text = modClavePue
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuConGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConGpo.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frmGpo As New frmNom_ConsultarGrupos
        frmGpo.ShowDialog()
        If modClaveGpo = "" Then
            Me.txtGpo.Focus()
        Else
            Me.txtGpo.Text = modClaveGpo
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Button 8 is enabled or disabled from bolExisteFolNom only when modTipNom is 2; other payroll
    ''' types leave it as it is.
    ''' </summary>
    Private Sub Verificar_Folio()
        If bolExisteFolNom Then
            Select Case modTipNom
                Case 2
                    Me.tbaPrincipal.Buttons(8).Enabled = True
            End Select
        Else
            Select Case modTipNom
                Case 2
                    Me.tbaPrincipal.Buttons(8).Enabled = False
            End Select
        End If
    End Sub

#End Region

End Class
