' Drives the payroll-capture form: a folio is entered first, then employees one by one, and the
' toolbar saves, resets, consults, deletes or prints. Typing an 8-digit folio loads the payroll
' header through Leer_Nomina and checks that it is still open and belongs to the current month
' before it locks the header and enables employee entry. A full employee key opens the database
' connections, reads the employee and shows any existing pre-payroll lines. Single characters of
' the shared string modVecNom act as switches for button access, validation rules and visible
' controls. The shared flag bLoad stops change handlers from reacting while the form sets controls
' itself.
Imports System.Data.OleDb
Imports System.Data.SqlClient


Partial Public Class frmNom_CalcularNomina
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs one-time setup, and the order matters. bLoad stays True while the Inicializa_* routines
    ''' and Carga_FormatoCdx reset controls, so the combo, date and text handlers skip their work
    ''' during that time. The permission, IMSS and ISPT setup calls come after bLoad is cleared.
    ''' </summary>
    Private Sub frmNom_CalcularNomina_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call clase_ExhibeLogo()
        PicLogo.Image = clase_imgLogo

        modClaveIns = ""
        Call Msg_Error()
        bLoad = True

        ' Only the folio box starts enabled; the table combo and the period dates stay locked so
        ' the user must begin with a folio.
        txtCve.Enabled = True
        cmbTab.Enabled = False
        dtpFec1.Enabled = False
        dtpFec2.Enabled = False
        bolMul = False

        Call Inicializa_Fec()
        Call Inicializa_RegEmp()
        Call Inicializa_RegPago()
        Call Inicializa_Totales()
        Call Carga_FormatoCdx()

        bLoad = False

        btnBorrar.Visible = False
        btnGrabar.Visible = False

        lblNomMes.Text = modNomMes
        bolNuevoCdx = True
        bolNvo = True
        btnCalcDed.Visible = False

        Call Carga_controles()
        Call Autoriza_Opciones()
        Call Leer_PrmImss()
        ' Button 6 (consult) stays disabled until txtCve_TextChanged accepts an existing folio.
        tbaPrincipal.Buttons(6).Enabled = False
        ' staPre = 0 lets the validation beeps sound; those beeps are skipped only when staPre is
        ' 1.
        staPre = 0

        Call Verifica_Borrar()
        bolStaPtu = False
        bolSueNet = False

        ' A 64-bit process reports AMD64 and is pointed at the 32-bit Program Files folder. In any
        ' other case the plain programfiles variable is used.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        ' Character 5 of modVecNom decides whether toolbar button 12, which opens
        ' frmNom_ConsultarSubEmp, can be used.
        If Mid(modVecNom, 5, 1) = "1" Then
            tbaPrincipal.Buttons(12).Enabled = True
        Else
            tbaPrincipal.Buttons(12).Enabled = False
        End If
        fraNoIngMes.Visible = False
        chkNoIngMes.Checked = False
        bolNomVales = False
        Call Leer_VecIspt()

        bolPtu = False
        ' Character 45 of modVecNom controls whether chkAgu is shown.
        If Mid(modVecNom, 45, 1) = "1" Then
            chkAgu.Visible = True
        Else
            chkAgu.Visible = False
        End If
        txtCve.Focus()
    End Sub
    Private Sub frmNom_CalcularNomina_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
    End Sub
    ''' <summary>
    ''' Dispatches on the index of the clicked button in the toolbar collection, so reordering the
    ''' toolbar buttons changes which case runs. Only indexes 2, 4, 6, 8, 10 and 12 have actions.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Dim frmTmp As frmNom_ConsultarNomCdx
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            ' Save: character 31 of modVecNom picks how strict the total check is. With "0" the
            ' total must be above zero; with "1" zero is accepted and only a negative total is
            ' refused. Val of an empty label gives 0.
            Case 2 'Grabar
                bolGrabar = True
                Select Case Mid(modVecNom, 31, 1)
                    Case "0" 'NO es obligatorio
                        If Val(lblTotNom.Text) <= 0 Then
                            If staPre <> 1 Then Beep()
                            ErrorProv.SetError(lblTotNom, "El pago debe ser mayor de cero")
                            cmbTip.Focus()
                            Exit Sub
                        End If
                    Case "1" 'Si es obligatorio
                        If Val(lblTotNom.Text) < 0 Then
                            If staPre <> 1 Then Beep()
                            ErrorProv.SetError(lblTotNom, "El pago no puede ser negativo")
                            cmbTip.Focus()
                            Exit Sub
                        End If
                End Select

                ' Clears any earlier error once the total passes. Unless character 26 of modVecNom
                ' is "1", the payment type is forced to index 1 before Grabar_Nomina runs.
                ErrorProv.SetError(lblTotNom, "")
                If Mid(modVecNom, 26, 1) <> "1" Then cmbTip.SelectedIndex = 1
                Call Grabar_Nomina()

                ' After saving, the employee, payment and totals areas are reset and the employee
                ' count is read again. The folio stays loaded, so the next employee can be keyed
                ' straight away.
                Call Inicializa_RegEmp()
                Call Inicializa_RegPago()
                Call Inicializa_Totales()
                Call Carga_FormatoCdx()

                Call Leer_Nemp()
                lblNumEmp.Text = intEmp.ToString

                bolNuevoCdx = True
                bolNvo = True
                bolGrabar = False
                txtEmp.Enabled = True
                bolPtu = False
                Call Verifica_Borrar()

                Beep()
                txtEmp.Focus()

            ' New: goes back to the folio-entry state by clearing and unlocking txtCve and hiding
            ' the extra-income frame.
            Case 4 'NUEVO
                Call Inicializa_Fec()
                Call Inicializa_RegEmp()
                Call Inicializa_Totales()
                Call Inicializa_RegPago()
                Call Carga_FormatoCdx()
                txtCve.Enabled = True
                txtCve.Text = ""
                Call Verifica_Borrar()
                fraNoIngMes.Visible = False
                chkNoIngMes.Checked = False
                txtCve.Focus()
            Case 6 'Consultar
                Cursor.Current = Cursors.WaitCursor
                ' With chkSn unchecked, the consult dialog receives the current folio and employee
                ' through modFol and modEmp. Both are cleared after the dialog closes so that
                ' later openings are not filtered.
                If Not chkSn.Checked Then
                    modFol = ""
                    frmTmp = New frmNom_ConsultarNomCdx
                    modStaRep = 1
                    modTipNom = 0
                    modFol = txtCve.Text.Trim
                    modEmp = txtEmp.Text.Trim
                    frmTmp.ShowDialog()
                    modEmp = ""
                    modFol = ""
                Else
                    ' With chkSn checked, a net-salary table is built instead. For this report
                    ' only, the 30-day ISPT table and a minimum deductible of mdecFacDiaMes times
                    ' mdecUma are loaded. The earlier table code and deductible are saved here and
                    ' restored at the end.
                    Call Carga_SueNet()
                    Dim strTabIsptAnt As String = strTabIspt
                    Dim decSalMinDedAnt As Decimal = decSalMinDed
                    strTabIspt = "30"
                    decSalMinDed = mdecFacDiaMes * mdecUma

                    Call Carga_TablaIspt()
                    Call Carga_TablaSubsidio()

                    cnnBDNom.ConnectionString = modstrcnnBDNom
                    cnnBDNom.Open()
                    ' Zero settings fall back to a starting salary of 5000 and a step of 1000.
                    If mDecSueIni = 0 Then mDecSueIni = 5000
                    If mDecSueInc = 0 Then mDecSueInc = 1000
                    ' Makes 66 rows, each holding two salary levels. The left level is ini + i*inc
                    ' and the right one is ini + (i+66)*inc. With the defaults, row 0 holds 5000
                    ' and 71000 and row 65 holds 70000 and 136000, so the two columns cover 132
                    ' levels without a gap.
                    For intSue = 0 To 65
                        decTotIng = mDecSueIni + (intSue * mDecSueInc)
                        decTotIngSinSub = decTotIng
                        ' The monthly amount becomes a daily wage by dividing by mdecFacDiaMes.
                        ' The integrated wage is that daily amount times mdecSueFac, and both
                        ' values are read by the tax and social-security routines.
                        decSueDia = decTotIng / mdecFacDiaMes
                        decSueInt = decSueDia * mdecSueFac
                        ' Calcular_Ispt leaves its result in decUnit. bolSueNet is True only while
                        ' Calcular_Imss runs in this loop and is reset right after, so normal
                        ' payroll calculation never sees it set.
                        Call Calcular_Ispt()
                        decIspt = decUnit
                        bolSueNet = True
                        Call Calcular_Imss()
                        bolSueNet = False
                        decNeto = decTotIng - decIspt - decImss

                        decIng1 = decTotIng
                        decIsp1 = decIspt
                        decIms1 = decImss
                        decNet1 = decNeto
                        decSueDia1 = decSueDia
                        decSueInt1 = decSueInt
                        ' Shows the share of income taken by deductions as a percentage. For
                        ' example, ISPT 400 plus IMSS 150 on 5000 gives 11.
                        decPor1 = ((decIsp1 + decIms1) / decIng1) * 100

                        ' Second column of the same row, offset by 66 steps from the first.
                        decTotIng = mDecSueIni + ((intSue + 65 + 1) * mDecSueInc)
                        decSueDia = decTotIng / mdecFacDiaMes
                        decSueInt = decSueDia * mdecSueFac

                        Call Calcular_Ispt()
                        decIspt = decUnit
                        bolSueNet = True
                        Call Calcular_Imss()
                        bolSueNet = False
                        decNeto = decTotIng - decIspt - decImss

                        decIng2 = decTotIng
                        decIsp2 = decIspt
                        decIms2 = decImss
                        decNet2 = decNeto
                        decSueDia2 = decSueDia
                        decSueInt2 = decSueInt
                        decPor2 = ((decIsp2 + decIms2) / decIng2) * 100
                        Try
                            ' Adds a row to davSueNet through its DataRowView. A failed row shows
                            ' its message and the loop moves on to the next salary.
                            Dim drwFila As DataRowView = davSueNet.AddNew
                            With drwFila
                                .BeginEdit()
                                .Item("aSue1") = decIng1
                                .Item("aIsp1") = decIsp1
                                .Item("aIms1") = decIms1
                                .Item("aNet1") = decNet1
                                .Item("aSueDia1") = decSueDia1
                                .Item("aSueInt1") = decSueInt1
                                .Item("aPor1") = decPor1

                                .Item("aSue2") = decIng2
                                .Item("aIsp2") = decIsp2
                                .Item("aIms2") = decIms2
                                .Item("aNet2") = decNet2
                                .Item("aSueDia2") = decSueDia2
                                .Item("aSueInt2") = decSueInt2
                                .Item("aPor2") = decPor2
                                .EndEdit()
                            End With
                        Catch ex As Exception
                            MessageBox.Show(ex.Message)
                        End Try

                    Next
                    cnnBDNom.Close()
                    cnnBDNom.Dispose()

                    ' The report viewer receives report number 65 and the filled view through the
                    ' shared modRep and modDataView. The action is then logged with type "R".
                    modRep = 65
                    modDataView = davSueNet
                    frmImp.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Sueldos Netos."
                    Call Registra_seguridad()

                    ' Restores the payroll's own ISPT table and deductible so that later
                    ' calculations on this form do not use the monthly table forced for the
                    ' report.
                    strTabIspt = strTabIsptAnt
                    decSalMinDed = decSalMinDedAnt
                    Call Carga_TablaIspt()
                    Call Carga_TablaSubsidio()
                End If

                Cursor.Current = Cursors.Default
            ' Opens the same consult dialog with modFol cleared, so no folio is passed to it.
            Case 8
                Cursor.Current = Cursors.WaitCursor
                modFol = ""
                frmTmp = New frmNom_ConsultarNomCdx
                modStaRep = 1
                modTipNom = 0
                frmTmp.ShowDialog()
                Cursor.Current = Cursors.Default
            ' Delete: chkBorTod chooses between removing one employee from the folio and removing
            ' every employee of the folio. The confirmation text names pre-payroll or payroll from
            ' strStaNom.
            Case 10 'Borrar
                If Not chkBorTod.Checked Then
                    Select Case strStaNom
                        Case "0" 'Pre-Nómina
                            Respuesta = MessageBox.Show("Desea Borrar de la PreNómina " & txtCve.Text & " del " & dtpFec1.Value.ToShortDateString & " al " & dtpFec2.Value.ToShortDateString & vbCr &
                                                        "al empleado " & txtEmp.Text & " " & lblEmp.Text.Trim & " ?.",
                                                        "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                        Case "1" 'Nómina normal
                            Respuesta = MessageBox.Show("Desea Borrar de la Nómina " & txtCve.Text & " del " & dtpFec1.Value.ToShortDateString & " al " & dtpFec2.Value.ToShortDateString & vbCr &
                                                        "al empleado " & txtEmp.Text & " " & lblEmp.Text.Trim & " ?.",
                                                        "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    End Select

                    If Respuesta = vbYes Then
                        ' Rows in NomNom are matched by folio and employee key. The same SQL text
                        ' is stored in dapEmp.DeleteCommand and in strDatos before Actualiza_datos
                        ' is called.
                        strEmp = "DELETE NomNom WHERE NomNom_FolNom = " & PreparaStr(txtCve.Text.Trim) & " AND NomNom_Emp = " & PreparaStr(txtEmp.Text.Trim)
                        dapEmp.DeleteCommand = New SqlClient.SqlCommand(strEmp, cnnBDNom)
                        strDatos = strEmp
                        Call Actualiza_datos()

                        ' Logs the deletion with type "B" and a description that depends on
                        ' strStaNom.
                        strTipo = "B"
                        Select Case strStaNom
                            Case "0" 'Pre-Nómina
                                strActividad = "Baja: Empleado " & txtEmp.Text & " " & lblEmp.Text.Trim & ", de PreNómina " & txtCve.Text & " del " & dtpFec1.Value.ToShortDateString & " al " & dtpFec2.Value.ToShortDateString
                            Case "1" 'Nómina normal
                                strActividad = "Baja: Empleado " & txtEmp.Text & " " & lblEmp.Text.Trim & ", de Nómina " & txtCve.Text & " del " & dtpFec1.Value.ToShortDateString & " al " & dtpFec2.Value.ToShortDateString
                        End Select

                        Call Registra_seguridad()

                        ' After the delete, the form is reset the same way as after a save, and
                        ' the employee count is read again.
                        Call Inicializa_RegEmp()
                        Call Inicializa_RegPago()
                        Call Inicializa_Totales()
                        Call Carga_FormatoCdx()
                        txtEmp.Enabled = True

                        Call Leer_Nemp()
                        lblNumEmp.Text = intEmp.ToString
                        Call Verifica_Borrar()

                        Beep()
                        txtEmp.Focus()
                    End If
                Else
                    Respuesta = MessageBox.Show("Desea Borrar todos los empleados de la PreNómina ?" & txtCve.Text & " del " & dtpFec1.Value.ToShortDateString & " al " & dtpFec2.Value.ToShortDateString & vbCr,
                                                "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    If Respuesta = vbYes Then
                        ' Only the folio is used as a condition here, so every employee row of
                        ' that folio is deleted.
                        strEmp = "DELETE NomNom WHERE NomNom_FolNom = " & PreparaStr(txtCve.Text.Trim)
                        dapEmp.DeleteCommand = New SqlClient.SqlCommand(strEmp, cnnBDNom)
                        strDatos = strEmp
                        Call Actualiza_datos()

                        strTipo = "B"
                        strActividad = "Baja: PreNómina " & txtCve.Text & " del " & dtpFec1.Value.ToShortDateString & " al " & dtpFec2.Value.ToShortDateString
                        Call Registra_seguridad()

                        Call Inicializa_RegEmp()
                        Call Inicializa_RegPago()
                        Call Inicializa_Totales()
                        Call Carga_FormatoCdx()
                        txtEmp.Enabled = True

                        Call Leer_Nemp()
                        lblNumEmp.Text = intEmp.ToString
                        Call Verifica_Borrar()

                        Beep()
                        txtEmp.Focus()
                    End If
                End If

            Case 12
                Cursor.Current = Cursors.WaitCursor
                Dim frmTmp2 As New frmNom_ConsultarSubEmp
                frmTmp2.ShowDialog()
                Cursor.Current = Cursors.Default

        End Select
    End Sub

    ''' <summary>
    ''' Acts only once the folio length reaches MaxLength. Padding to 8 with zeros changes nothing
    ''' when the text is already 8 long. Leer_Nomina fills strStaNom, bolExisteFol, mMes and cmbTab
    ''' from the folio.
    ''' </summary>
    Private Sub txtCve_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        If Len(txtCve.Text) = txtCve.MaxLength Then
            txtCve.Text = StrDup(8 - Len(txtCve.Text), "0") & txtCve.Text
            modClaveNom = txtCve.Text.Trim
            strFolNom = modClaveNom
            Call Leer_Nomina()
            ' A folio whose status is "1" cannot be edited, so employee entry stays closed.
            If strStaNom = "1" Then 'La nómina ya fué generada
                Beep()
                MessageBox.Show("La nómina ya fué generada.", "No autorizado...",
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtEmp.Enabled = False
                txtCve.Focus()
                Exit Sub
            End If
            If bolExisteFol Then
                ' A folio from a month other than the working month (modMesOpe) is refused.
                If mMes <> modMesOpe Then
                    MessageBox.Show("La PreNómina " & modClaveNom & " pertenece a un periodo diferente." & vbCr &
                                    "Mes de PreNómina = " & mMes & "     Periodo actual = " & modMesOpe, "No autorizado....", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtEmp.Enabled = False
                    txtCve.Focus()
                    Exit Sub
                End If
                ' Combo index 4 is the annual table. The user is told that no subsidy applies, but
                ' loading continues.
                If cmbTab.SelectedIndex = 4 Then
                    MessageBox.Show("AVISO IMPORTANTE:" & vbCr & vbCr &
                                    "El SAT no publica una tabla anual de Subsidio para el Empleo." & vbCr &
                                    "El sistema calculará el ISPT sin considerar el subsidio.",
                                    "Aviso importante...",
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                ' Once the folio is accepted the header controls are locked, so the ISPT table and
                ' the period can no longer change while employees are being captured.
                txtCve.Enabled = False
                cmbTab.Enabled = False
                dtpFec1.Enabled = False
                dtpFec2.Enabled = False

                txtEmp.Enabled = True
                tbaPrincipal.Buttons(6).Enabled = True
                ErrorProv.SetError(txtCve, "")

                Call Leer_Nemp()

                lblNumEmp.Text = intEmp.ToString
                Call Verifica_Borrar()

                ' The frame for employees with no income this month appears only when character 19
                ' of modVecNom is "1" and the 30-day table (index 3) is in use.
                If Mid(modVecNom, 19, 1) = "1" Then
                    If cmbTab.SelectedIndex = 3 Then
                        fraNoIngMes.Visible = True
                    Else
                        fraNoIngMes.Visible = False
                    End If
                Else
                    fraNoIngMes.Visible = False
                End If
                chkNoIngMes.Checked = False
                txtEmp.Focus()
            Else
                If staPre <> 1 Then Beep()
                ErrorProv.SetError(txtCve, "No existe el Folio de la nómina")
                txtCve.Enabled = True
                txtCve.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter or Down pads a short folio with zeros, so "123" becomes "00000123". That assignment
    ''' raises TextChanged, which runs the lookup when the length matches MaxLength.
    ''' </summary>
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Len(txtCve.Text) <> 0 Then
                txtCve.Text = StrDup(8 - Len(txtCve.Text), "0") & txtCve.Text
            Else
                txtCve.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape are swallowed. Apart from those, only digits and control keys such as
    ''' Backspace reach the box.
    ''' </summary>
    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        If (e.KeyChar = ChrW(Keys.Return)) Or (e.KeyChar = ChrW(Keys.Tab)) Or (e.KeyChar = ChrW(Keys.Escape)) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Maps each table index to an ISPT table code and a minimum deductible based on the UMA. For
    ''' example, index 0 gives "07" and 7 UMA, index 3 gives "30" and mdecFacDiaMes UMA, and index 4
    ''' gives "12" and 365 UMA. With an UMA of 100, index 0 gives 700.
    ''' </summary>
    Private Sub cmbTab_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTab.SelectedIndexChanged
        If Not bLoad Then
            If cmbTab.SelectedIndex >= 0 Then
                Select Case cmbTab.SelectedIndex.ToString
                    Case "0"
                        strTabIspt = "07"
                        decSalMinDed = 7 * mdecUma
                    Case "1"
                        strTabIspt = "10"
                        decSalMinDed = 10 * mdecUma
                    Case "2"
                        strTabIspt = "15"
                        decSalMinDed = 15 * mdecUma
                    Case "3"
                        strTabIspt = "30"
                        decSalMinDed = mdecFacDiaMes * mdecUma
                    Case "4"
                        strTabIspt = "12"
                        decSalMinDed = 365 * mdecUma
                End Select

                ' The combo locks itself after one choice, and both the ISPT and subsidy tables
                ' are reloaded for the new code.
                cmbTab.Enabled = False
                Call Carga_TablaIspt()
                Call Carga_TablaSubsidio()

                txtEmp.Enabled = True
                dtpFec1.Focus()
            End If
        End If
        ' Runs even when bLoad is set and after the dtpFec1.Focus call above, so focus always ends
        ' on the employee key.
        txtEmp.Focus()
    End Sub

    Private Sub dtpFec1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFec1.ValueChanged
        If Not bLoad Then
            dtpFec2.Focus()
        End If
    End Sub

    Private Sub dtpFec2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFec2.ValueChanged
        If Not bLoad Then
            txtEmp.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Acts when a full employee key is present. The overtime and exempt-cap accumulators are
    ''' zeroed first so that values from the previous employee do not carry over.
    ''' </summary>
    Private Sub txtEmp_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmp.TextChanged
        If Not bLoad Then
            If Len(txtEmp.Text) = txtEmp.MaxLength Then
                bolGrabar = False
                decHrsExtAcu = 0
                decExeTopAcu = 0
                ' When bolMul is False, this handler opens the six connections it needs and closes
                ' them itself. When bolMul is True, none are opened or closed here.
                If Not bolMul Then
                    cnnBDNom.ConnectionString = modstrcnnBDNom
                    cnnBDNom.Open()
                    cnnBDNomEmp.ConnectionString = modstrcnnBDNom
                    cnnBDNomEmp.Open()
                    cnnBDNomPue.ConnectionString = modstrcnnBDNom
                    cnnBDNomPue.Open()
                    cnnBDNomDep.ConnectionString = modstrcnnBDNom
                    cnnBDNomDep.Open()
                    cnnBDNomGpo.ConnectionString = modstrcnnBDNom
                    cnnBDNomGpo.Open()
                    cnnBDNomCla.ConnectionString = modstrcnnBDNom
                    cnnBDNomCla.Open()
                End If
                strClave = txtEmp.Text.Trim
                Call Leer_Emp()

                ' The inactive-employee check is skipped while bolStaPtu is set. It is also
                ' skipped when character 27 of modVecNom is "1".
                If Not bolStaPtu Then
                    If Mid(modVecNom, 27, 1) <> "1" Then 'Determina si se dan de baja empleados en el pago
                        If strStaBaj = "1" Then 'El empleado está dado de baja
                            ' When bolMul is True the warning is a message box and the connections
                            ' are left open. In the other case the error is shown beside the box
                            ' and the connections opened above are closed before leaving.
                            If bolMul Then
                                Beep()
                                MessageBox.Show("El empleado " & txtEmp.Text & " está dado de baja.")
                                Exit Sub
                            Else
                                Beep()
                                ErrorProv.SetError(txtEmp, "El empleado esta dado de baja.")
                                Call Cerrar_Conexiones()
                                Exit Sub
                            End If
                        Else
                            ErrorProv.SetError(txtEmp, "")
                        End If
                    Else
                        ErrorProv.SetError(txtEmp, "")
                    End If
                Else
                    ErrorProv.SetError(txtEmp, "")
                End If
                decDiasTrab = 0
                decCantOrd = 0
                bolNvo = True
                ' The six catalogue connections are closed before the pre-payroll lookup.
                ' cnnBDNomPre2 is opened only for the time Exhibe_PreNomina runs.
                If Not bolMul Then Call Cerrar_Conexiones()
                If bolExisteEmp Then
                    If Not bolMul Then
                        cnnBDNomPre2.ConnectionString = modstrcnnBDNom
                        cnnBDNomPre2.Open()
                    End If
                    Call Exhibe_PreNomina()
                    If Not bolMul Then
                        cnnBDNomPre2.Close()
                        cnnBDNomPre2.Dispose()
                    End If
                    ' Existing rows in davCdx mean this employee already has pre-payroll lines, so
                    ' bolPre is set. Otherwise intKemp is incremented and the employee is treated
                    ' as new.
                    If davCdx.Count > 0 Then 'Ya existe la pre-nómina
                        Call Verifica_Borrar()
                        bolPre = True
                    Else
                        intKemp += 1
                        bolPre = False
                    End If
                    txtEmp.Enabled = False
                    dtpFec1.Enabled = False
                    dtpFec2.Enabled = False
                    cmbTip.Enabled = True
                    nupPag.Enabled = True
                    bolCalcDed = False
                    btnCalcDed.Visible = False
                    btnEmp.Visible = True

                    ' The type is set to 1 under bLoad and then to 0 with bLoad cleared. This
                    ' forces a real index change, so the change handler runs for index 0 even if 0
                    ' was already selected.
                    bLoad = True
                    cmbTip.SelectedIndex = 1
                    bLoad = False
                    cmbTip.SelectedIndex = 0

                    ErrorProv.SetError(txtEmp, "")
                    mnuCalcFiniquito.Enabled = True
                    txtCon.Focus()
                Else
                    If staPre <> 1 Then Beep()
                    ErrorProv.SetError(txtEmp, "No existe el empleado")
                    txtEmp.Focus()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Closes and disposes the six connections opened in txtEmp_TextChanged. Each later Open in
    ''' this file assigns ConnectionString again first.
    ''' </summary>
    Private Sub Cerrar_Conexiones()
        cnnBDNom.Close()
        cnnBDNom.Dispose()
        cnnBDNomEmp.Close()
        cnnBDNomEmp.Dispose()
        cnnBDNomPue.Close()
        cnnBDNomPue.Dispose()
        cnnBDNomDep.Close()
        cnnBDNomDep.Dispose()
        cnnBDNomGpo.Close()
        cnnBDNomGpo.Dispose()
        cnnBDNomCla.Close()
        cnnBDNomCla.Dispose()
    End Sub
    ''' <summary>
    ''' Copies the current class, department and position labels into the editable boxes. Characters
    ''' 2, 3 and 4 of modVecNom lock each box in turn when they are "1".
    ''' </summary>
    Private Sub Habilitar_Campos()
        txtCla.Text = lblCla.Text
        txtDep.Text = lblDep.Text
        txtPue.Text = lblPue.Text
        If Mid(modVecNom, 2, 1) = "1" Then
            txtCla.Enabled = False
        Else
            txtCla.Enabled = True
        End If
        If Mid(modVecNom, 3, 1) = "1" Then
            txtDep.Enabled = False
        Else
            txtDep.Enabled = True
        End If
        If Mid(modVecNom, 4, 1) = "1" Then
            txtPue.Enabled = False
        Else
            txtPue.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Enter or Down pads the employee key to five digits, so "42" becomes "00042". The assignment
    ''' then raises TextChanged, which runs the lookup.
    ''' </summary>
    Private Sub txtEmp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmp.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Len(txtEmp.Text) = 0 Then
                txtEmp.Focus()
            Else
                txtEmp.Text = StrDup(5 - Len(txtEmp.Text), "0") & txtEmp.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters keys the same way as the folio box: only digits and control keys are accepted.
    ''' </summary>
    Private Sub txtEmp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEmp.KeyPress
        If (e.KeyChar = ChrW(Keys.Return)) Or (e.KeyChar = ChrW(Keys.Tab)) Or (e.KeyChar = ChrW(Keys.Escape)) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Enter or Down on the payment counter moves focus to the payment-type combo.
    ''' </summary>
    Private Sub nupPag_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nupPag.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            cmbTip.Focus()
        End If
    End Sub
End Class
