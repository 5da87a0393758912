' Captures one payroll entry line. cmbTip picks an entry type stored as "0" or "1", and txtCla,
' txtDep, txtPue and txtCon take numeric codes. Each code is looked up as soon as it reaches
' MaxLength, and focus then moves forward; Escape or Up moves focus back. A valid concept fills
' the unit label, salary, default quantity and unit price from form-level state. Enter in txtCan
' checks the quantity and calls Iniciar_Registrar, which can chain further automatic entries.
' bLoad silences these handlers while it is set, bolMul means the caller already holds the
' connections open, and staPre set to 1 silences only the beeps.
Option Strict Off
Option Explicit On

Partial Public Class frmNom_CalcularNomina
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any selection other than index 0 counts as type "1". Type "1" is refused while no income
    ''' amount is shown. When bolCalcDed is set, picking type "1" also runs the automatic
    ''' special-concept, seventh-day and deduction steps before focus returns to txtCon.
    ''' </summary>
    Private Sub cmbTip_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTip.SelectedIndexChanged
        If Not bLoad Then
            ' strCmbTip is shared with txtCon_TextChanged, txtCan_KeyDown and
            ' Verificar_SeptimoDia, which all branch on it.
            If cmbTip.SelectedIndex = 0 Then
                strCmbTip = "0"
            Else
                strCmbTip = "1"
            End If

            If strCmbTip = "1" Then
                ' Val gives 0 for an empty or non-numeric label, so in that case type "1" is
                ' rejected too. The combo keeps focus, and neither Habilitar_Campos nor the
                ' deduction steps run.
                If Val(lblIng.Text) = 0 Then
                    If staPre <> 1 Then
                        Beep()
                    End If
                    ErrorProv.SetError(cmbTip, "No hay percepciones registradas")
                    cmbTip.Focus()
                    Exit Sub
                End If
            End If

            ' The error marker is cleared only after the type check has passed, so a rejected
            ' selection keeps its marker.
            ErrorProv.SetError(cmbTip, "")
            txtCon.Enabled = True

            Habilitar_Campos()

            ' strCmbTip is set to "0" for a moment because Verificar_SeptimoDia does nothing
            ' unless the type is "0". It must be put back to "1" before Calcular_Deducciones and
            ' the second Registrar_ConceptosEspeciales, so those run as type "1". Changing this
            ' order would register the special concepts under the wrong type.
            If strCmbTip = "1" Then
                If bolCalcDed Then
                    strCmbTip = "0"
                    Registrar_ConceptosEspeciales()
                    ' Mid is 1-based, so this reads the 26th character of modVecNom. The
                    ' seventh-day step is skipped only when that character is "1".
                    If Mid(modVecNom, 26, 1) <> "1" Then
                        Verificar_SeptimoDia()
                    End If
                    strCmbTip = "1"
                    Calcular_Deducciones()
                    Registrar_ConceptosEspeciales()
                    If Mid(modVecNom, 39, 1) = "1" Then
                        ' An extra line for concept "94" is registered only when decIsptSaldo is
                        ' negative and decTotNom is strictly greater than its absolute value. For
                        ' example, a balance of -120.50 against a total of 1,000 registers
                        ' quantity 1 with unit price and extension both 120.50. A total exactly
                        ' equal to the absolute balance registers nothing.
                        If decIsptSaldo < 0 Then
                            If decTotNom > System.Math.Abs(decIsptSaldo) Then
                                txtCon.Text = "94"
                                decCan = 1
                                lblUni.Text = ""
                                decUnit = System.Math.Abs(decIsptSaldo)
                                decExt = System.Math.Abs(decIsptSaldo)
                                Registrar_concepto()
                            End If
                        End If
                    End If
                    ' The menu is disabled only on this path: type "1" with bolCalcDed set.
                    mnuCalcFiniquito.Enabled = False
                End If
            End If

            txtCon.Focus()

        End If
    End Sub

    ''' <summary>
    ''' The handler fires on every keystroke but reads the database only when the text length equals
    ''' MaxLength. strCveCla is set before Leer_Cla, and bolExisteCla is checked after it.
    ''' </summary>
    Private Sub txtCla_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCla.TextChanged
        If Not bLoad Then
            If Len(txtCla.Text) = txtCla.MaxLength Then

                strCveCla = txtCla.Text

                ' With bolMul false, cnnBDNomCla is opened with modstrcnnBDNom for this one lookup
                ' and is closed and disposed right after. With bolMul true, it must already be
                ' open when Leer_Cla runs.
                If Not bolMul Then
                    cnnBDNomCla.ConnectionString = modstrcnnBDNom
                    cnnBDNomCla.Open()
                End If

                Leer_Cla()

                If Not bolMul Then
                    cnnBDNomCla.Close()
                    cnnBDNomCla.Dispose()
                End If

                ' A missing classification keeps focus in the field and leaves the error marker
                ' showing until a valid code is entered.
                If Not bolExisteCla Then
                    If staPre <> 1 Then
                        Beep()
                    End If
                    ErrorProv.SetError(txtCla, "No existe la clasificación")
                    txtCla.Focus()
                    Exit Sub
                End If
                ErrorProv.SetError(txtCla, "")
                ' A valid code moves focus on to txtDep, which chains classification, then
                ' department, then position, then concept.
                txtDep.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' On Enter or Down, the code is left-padded with zeros to three characters, so "7" becomes
    ''' "007". Assigning the text raises TextChanged, which runs the lookup once the length reaches
    ''' MaxLength.
    ''' </summary>
    Private Sub txtCla_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCla.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Or e.KeyCode = System.Windows.Forms.Keys.Down Then
            If Len(txtCla.Text) <> 0 Then
                txtCla.Text = StrDup(3 - Len(txtCla.Text), "0") & txtCla.Text
            Else
                ' An empty field is not padded; focus just stays here.
                txtCla.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape characters are swallowed, because navigation is handled in KeyDown and
    ''' KeyUp. Digits and control keys such as Backspace pass through, and every other character is
    ''' discarded.
    ''' </summary>
    Private Sub txtCla_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCla.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = vbTab Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the classification field. strCveDep is set before Leer_Dep, and bolExisteDep
    ''' decides the result.
    ''' </summary>
    Private Sub txtDep_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDep.TextChanged
        If Not bLoad Then
            If Len(txtDep.Text) = txtDep.MaxLength Then
                strCveDep = txtDep.Text

                ' The connection is opened and released per lookup only when bolMul is false, as
                ' for the classification.
                If Not bolMul Then
                    cnnBDNomDep.ConnectionString = modstrcnnBDNom
                    cnnBDNomDep.Open()
                End If

                Leer_Dep()

                If Not bolMul Then
                    cnnBDNomDep.Close()
                    cnnBDNomDep.Dispose()
                End If

                If Not bolExisteDep Then
                    If staPre <> 1 Then
                        Beep()
                    End If
                    ErrorProv.SetError(txtDep, "No existe el departamento")
                    txtDep.Focus()
                    Exit Sub
                End If
                ErrorProv.SetError(txtDep, "")
                ' A valid department moves focus to txtPue.
                txtPue.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pads the department code to three characters with leading zeros. The new text triggers the
    ''' lookup in TextChanged.
    ''' </summary>
    Private Sub txtDep_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Or e.KeyCode = System.Windows.Forms.Keys.Down Then
            If Len(txtDep.Text) <> 0 Then
                txtDep.Text = StrDup(3 - Len(txtDep.Text), "0") & txtDep.Text
            Else
                txtDep.Focus()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Only digits and control keys reach the department field.
    ''' </summary>
    Private Sub txtDep_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDep.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = vbTab Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Escape or Up steps back to the classification field.
    ''' </summary>
    Private Sub txtDep_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyUp
        If e.KeyCode = System.Windows.Forms.Keys.Escape Or e.KeyCode = System.Windows.Forms.Keys.Up Then
            txtCla.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern again. strCvePue is set before Leer_Pue, and bolExistePue decides whether focus
    ''' moves to txtCon.
    ''' </summary>
    Private Sub txtPue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPue.TextChanged
        If Not bLoad Then
            If Len(txtPue.Text) = txtPue.MaxLength Then
                strCvePue = txtPue.Text

                ' Per-lookup connection handling, as in the other code fields, applies only when
                ' bolMul is false.
                If Not bolMul Then
                    cnnBDNomPue.ConnectionString = modstrcnnBDNom
                    cnnBDNomPue.Open()
                End If

                Leer_Pue()

                If Not bolMul Then
                    cnnBDNomPue.Close()
                    cnnBDNomPue.Dispose()
                End If

                If Not bolExistePue Then
                    If staPre <> 1 Then
                        Beep()
                    End If
                    ErrorProv.SetError(txtPue, "No existe el puesto")
                    txtPue.Focus()
                    Exit Sub
                End If
                ErrorProv.SetError(txtPue, "")
                txtCon.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pads the position code to three characters. The resulting TextChanged performs the lookup.
    ''' </summary>
    Private Sub txtPue_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPue.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Or e.KeyCode = System.Windows.Forms.Keys.Down Then
            If Len(txtPue.Text) <> 0 Then
                txtPue.Text = StrDup(3 - Len(txtPue.Text), "0") & txtPue.Text
            Else
                txtPue.Focus()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Only digits and control keys reach the position field.
    ''' </summary>
    Private Sub txtPue_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPue.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = vbTab Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Escape or Up steps back to the department field.
    ''' </summary>
    Private Sub txtPue_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPue.KeyUp
        If e.KeyCode = System.Windows.Forms.Keys.Escape Or e.KeyCode = System.Windows.Forms.Keys.Up Then
            txtDep.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Leaving the concept field pads it to two characters, so "3" becomes "03". The change raises
    ''' TextChanged and can start the concept lookup.
    ''' </summary>
    Private Sub txtCon_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCon.LostFocus
        If Len(txtCon.Text) <> 0 Then
            txtCon.Text = StrDup(2 - Len(txtCon.Text), "0") & txtCon.Text
        End If

    End Sub

    ''' <summary>
    ''' Once the concept code is complete, this validates it and rejects duplicates for new records.
    ''' It then fills lblBas, lblUni, lblSue, txtCan and txtUnit and copies the shown values into
    ''' decCan and decUnit. The steps run in order, and later ones can overwrite earlier defaults.
    ''' </summary>
    Private Sub txtCon_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCon.TextChanged
        If Not bLoad Then
            If Len(txtCon.Text) = txtCon.MaxLength Then
                ' Same per-lookup connection handling as the other code fields. Leer_Con sets
                ' bolExisteCon, which is checked next.
                If Not bolMul Then
                    cnnBDNomCon.ConnectionString = modstrcnnBDNom
                    cnnBDNomCon.Open()
                End If

                Leer_Con()

                If Not bolMul Then
                    cnnBDNomCon.Close()
                    cnnBDNomCon.Dispose()
                End If

                If Not bolExisteCon Then
                    If staPre <> 1 Then
                        Beep()
                    End If
                    ErrorProv.SetError(txtCon, "No existe el concepto")
                    txtCon.Focus()
                    Exit Sub
                End If
                ' bolPtu is only ever set to True here, never cleared.
                If txtCon.Text = "12" Then bolPtu = True

                If bolNvo Then
                    bolNuevoCdx = True
                Else
                    bolNuevoCdx = False
                End If
                ' For a new record, Leer_Pago sets bolExistePag. If a record already exists and
                ' bolGrabar is false, an error is shown. If bolGrabar is true, the handler returns
                ' quietly with no error and without filling any defaults.
                If bolNuevoCdx Then
                    Leer_Pago()

                    If bolExistePag Then
                        If Not bolGrabar Then
                            If staPre <> 1 Then
                                Beep()
                            End If
                            ErrorProv.SetError(txtCon, "Ya existe este registro de nomina")
                            txtCon.Focus()
                            Exit Sub
                        Else
                            Exit Sub
                        End If
                    End If
                End If

                ErrorProv.SetError(txtCon, "")

                ' Basis "1" replaces the daily salary with decSuePer and derives the hourly rate
                ' as decSuePer / decHrs. If that division throws, for example when decHrs is zero,
                ' the hourly rate is 0. Basis "0" only sets the label.
                Select Case strCmbBas
                    Case "0"
                        lblBas.Text = "Pue"
                    Case "1"
                        lblBas.Text = "Per"
                        decSueDia = decSuePer
                        Try
                            decSueHor = (decSuePer / decHrs)
                        Catch exc As Exception
                            decSueHor = 0
                        End Try
                End Select

                ' The 13th character of modVecNom chooses where the unit label comes from. "1"
                ' uses strUni; anything else uses strUniBas, where basis "0" labels concept "03"
                ' in hours and every other concept in days. An unmatched code leaves the label
                ' unchanged.
                Select Case Mid(modVecNom, 13, 1)
                    Case "1"
                        Select Case strUni
                            Case "0"
                                lblUni.Text = "DIAS"
                            Case "1"
                                lblUni.Text = "HORAS"
                            Case "2"
                                lblUni.Text = "UNIDAD"
                        End Select
                    Case Else
                        Select Case strUniBas
                            Case "0"
                                Select Case txtCon.Text
                                    Case "03"
                                        lblUni.Text = "HORAS"
                                    Case Else
                                        lblUni.Text = "DIAS"
                                End Select
                            Case "1"
                                lblUni.Text = "HORAS"
                            Case "2"
                                lblUni.Text = "UNIDAD"
                        End Select
                End Select
                ' lblSue shows decSueDia after the basis step, so under basis "1" it shows
                ' decSuePer.
                lblSue.Text = Format(decSueDia, "#,##0.00")

                ' Default quantity. For type "0" and concept modCveOrd, a "1" at position 7 of
                ' modVecNom uses decDiasBas. Otherwise cmbTab indices 0, 1 and 2 give 6, 10 and
                ' 15, and indices 3 and 4 take the same values from mintTipNom 0, 1 and 2. Any
                ' other concept, and type "1", default to 1.
                Select Case strCmbTip
                    Case "0"
                        Select Case txtCon.Text
                            Case modCveOrd
                                Select Case cmbTab.SelectedIndex
                                    Case 0
                                        If Mid(modVecNom, 7, 1) = "1" Then
                                            txtCan.Text = Format(decDiasBas, "#,##0.00")
                                        Else
                                            txtCan.Text = Format(6, "#,##0.00")
                                        End If
                                    Case 1
                                        If Mid(modVecNom, 7, 1) = "1" Then
                                            txtCan.Text = Format(decDiasBas, "#,##0.00")
                                        Else
                                            txtCan.Text = Format(10, "#,##0.00")
                                        End If
                                    Case 2
                                        If Mid(modVecNom, 7, 1) = "1" Then
                                            txtCan.Text = Format(decDiasBas, "#,##0.00")
                                        Else
                                            txtCan.Text = Format(15, "#,##0.00")
                                        End If
                                    Case 3, 4
                                        If Mid(modVecNom, 7, 1) = "1" Then
                                            txtCan.Text = Format(decDiasBas, "#,##0.00")
                                        Else
                                            Select Case mintTipNom
                                                Case 0
                                                    txtCan.Text = Format(6, "#,##0.00")
                                                Case 1
                                                    txtCan.Text = Format(10, "#,##0.00")
                                                Case 2
                                                    txtCan.Text = Format(15, "#,##0.00")
                                            End Select
                                        End If
                                End Select
                            Case Else
                                txtCan.Text = Format(1, "#,##0.00")
                        End Select
                    Case "1"
                        txtCan.Text = Format(1, "#,##0.00")
                End Select

                ' Concept "16" uses decSueInt as the unit price and forces the quantity to 90,
                ' overriding the earlier default. Concept "17" pays 2 × mdecSalMin × 12 × intAntig
                ' only when intAntig is 15 or more. For example, 100 and 16 give 38,400. Fewer
                ' years give 0, and the unit label is cleared.
                Select Case txtCon.Text
                    Case "16"
                        Calcular_Antiguedad()
                        decUnit = decSueInt
                        txtUnit.Text = Format(decUnit, "#,##0.00")
                        txtCan.Text = Format(90, "#,##0.00")
                    Case "17"
                        Calcular_Antiguedad()
                        If intAntig >= 15 Then
                            decUnit = (2 * mdecSalMin * 12) * intAntig
                        Else
                            decUnit = 0
                        End If
                        txtUnit.Text = Format(decUnit, "#,##0.00")
                        lblUni.Text = ""
                    Case Else
                        ' For other concepts, unit "1" prices by the hour. Unit "0" and any other
                        ' unit price by strCmbSue: "0" uses the daily salary, "1" the integrated
                        ' salary.
                        Select Case strUni
                            Case "0"
                                Select Case strCmbSue
                                    Case "0"
                                        txtUnit.Text = Format(decSueDia, "#,##0.00")
                                    Case "1"
                                        txtUnit.Text = Format(decSueInt, "#,##0.00")
                                End Select
                            Case "1"
                                txtUnit.Text = Format(decSueHor, "#,##0.00")
                            Case Else
                                Select Case strCmbSue
                                    Case "0"
                                        txtUnit.Text = Format(decSueDia, "#,##0.00")
                                    Case "1"
                                        txtUnit.Text = Format(decSueInt, "#,##0.00")
                                End Select
                        End Select
                End Select
                ' For type "0" only, the modCveVac and modCveAgu concepts replace the quantity
                ' with the day counts from Calcular_DiasVac and Calcular_DiasAgu. Trim is applied
                ' before comparing.
                If strCmbTip = "0" Then
                    Select Case txtCon.Text.Trim
                        Case modCveVac
                            Calcular_DiasVac()
                            txtCan.Text = Format(decDiaVac, "#,##0.00")
                        Case modCveAgu
                            Calcular_DiasAgu()
                            txtCan.Text = Format(decDiaAgu, "#,##0.00")
                    End Select
                End If
                ' strHab decides which field is editable and where focus goes. Under "1", the
                ' quantity is forced to 1, except for concept "17", where it becomes 0.
                Select Case strHab
                    Case "0" 'CANTIDAD
                        txtCan.Enabled = True
                        txtUnit.Enabled = False
                        txtCan.Focus()
                    Case "1" 'UNITARIO
                        If txtCon.Text = "17" Then
                            txtCan.Text = Format(0, "#,##0.00")
                        Else
                            txtCan.Text = Format(1, "#,##0.00")
                        End If
                        txtCan.Enabled = False
                        txtUnit.Enabled = True
                        txtUnit.Focus()
                    Case "2" 'CANTIDAD Y UNITARIO
                        txtCan.Enabled = True
                        txtUnit.Enabled = True
                        txtCan.Focus()
                End Select
                ' The shown text is parsed back into decCan and decUnit so the variables match the
                ' fields. Any text that fails to convert yields 0. Quantity is rounded to two
                ' decimals.
                Try
                    decCan = CDec(txtCan.Text)
                    decCan = Math.Round(decCan, 2)
                Catch exc As Exception
                    decCan = 0
                End Try
                Try
                    decUnit = CType(txtUnit.Text, Decimal)
                Catch exc As Exception
                    decUnit = 0
                End Try
                ' decUnitOrd keeps the unit price of the modCveOrd concept, which
                ' Verificar_SeptimoDia later reuses as its unit price.
                If txtCon.Text = modCveOrd Then
                    decUnitOrd = decUnit
                End If
                ' decDiasOrd comes from decCantOrd. Payroll type 0 adds one sixth, so 6 gives 7.00
                ' and 5 gives 5.8333, rounded to 5.83. Other types use the value as it is.
                Select Case mintTipNom
                    Case 0
                        decDiasOrd = decCantOrd + (decCantOrd / 6)
                    Case Else
                        decDiasOrd = decCantOrd
                End Select
                decDiasOrd = Math.Round(decDiasOrd, 2)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter or Down pads the concept to two characters. The new text raises TextChanged, which
    ''' performs the lookup.
    ''' </summary>
    Private Sub txtCon_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCon.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Or e.KeyCode = System.Windows.Forms.Keys.Down Then
            If Len(txtCon.Text) <> 0 Then
                txtCon.Text = StrDup(2 - Len(txtCon.Text), "0") & txtCon.Text
            Else
                txtCon.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only digits and control keys reach the concept field.
    ''' </summary>
    Private Sub txtCon_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCon.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = vbTab Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Escape or Up steps back to the position field.
    ''' </summary>
    Private Sub txtCon_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCon.KeyUp
        If e.KeyCode = System.Windows.Forms.Keys.Escape Or e.KeyCode = System.Windows.Forms.Keys.Up Then
            txtPue.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Enter or Down confirms the quantity: it is parsed, checked against limits and, for the
    ''' quantity-only mode, registered. A new record clears strFolio first. Parsing failures give 0.
    ''' Math.Round uses banker's rounding, so "2.345" becomes 2.34.
    ''' </summary>
    Private Sub txtCan_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCan.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Or e.KeyCode = System.Windows.Forms.Keys.Down Then
            If bolNuevoCdx Then
                strFolio = ""
            End If

            Try
                decCan = CType(txtCan.Text, Decimal)
                decCan = Math.Round(decCan, 2)
            Catch exc As Exception
                decCan = 0
            End Try

            txtCan.Text = Format(decCan, "#,##0.00")
            ErrorProv.SetError(txtCan, "")

            ' When position 8 of modVecNom is "1", the modCveOrd concept gets upper bounds. cmbTab
            ' index 0 allows 6 units, or 48 when strUni is "1". Index 1 rejects anything above 11,
            ' and index 2 anything above 16. A rejected value keeps focus here and registers
            ' nothing.
            If Mid(modVecNom, 8, 1) = "1" Then
                If txtCon.Text = modCveOrd Then
                    Select Case cmbTab.SelectedIndex
                        Case 0
                            Select Case strUni
                                Case "0"
                                    If decCan > 6 Then
                                        Beep()
                                        ErrorProv.SetError(txtCan, "No debe ser mayor de 6")
                                        txtCan.Focus()
                                        Exit Sub
                                    End If
                                Case "1"
                                    If decCan > 48 Then
                                        Beep()
                                        ErrorProv.SetError(txtCan, "No debe ser mayor de 48")
                                        txtCan.Focus()
                                        Exit Sub
                                    End If
                                Case Else
                                    If decCan > 6 Then
                                        Beep()
                                        ErrorProv.SetError(txtCan, "No debe ser mayor de 6")
                                        txtCan.Focus()
                                        Exit Sub
                                    End If
                            End Select
                        Case 1
                            If decCan > 11 Then
                                Beep()
                                ErrorProv.SetError(txtCan, "No debe ser mayor de 10")
                                txtCan.Focus()
                                Exit Sub
                            End If
                        Case 2
                            If decCan > 16 Then
                                Beep()
                                ErrorProv.SetError(txtCan, "No debe ser mayor de 15")
                                txtCan.Focus()
                                Exit Sub
                            End If
                        ' Indices 3 and 4 apply the same limits, chosen by mintTipNom 0, 1 and 2.
                        ' Any other mintTipNom value applies no limit.
                        Case 3, 4
                            Select Case mintTipNom
                                Case 0
                                    Select Case strUni
                                        Case "0"
                                            If decCan > 6 Then
                                                Beep()
                                                ErrorProv.SetError(txtCan, "No debe ser mayor de 6")
                                                txtCan.Focus()
                                                Exit Sub
                                            End If
                                        Case "1"
                                            If decCan > 48 Then
                                                Beep()
                                                ErrorProv.SetError(txtCan, "No debe ser mayor de 48")
                                                txtCan.Focus()
                                                Exit Sub
                                            End If
                                        Case Else
                                            If decCan > 6 Then
                                                Beep()
                                                ErrorProv.SetError(txtCan, "No debe ser mayor de 6")
                                                txtCan.Focus()
                                                Exit Sub
                                            End If
                                    End Select
                                Case 1
                                    If decCan > 11 Then
                                        Beep()
                                        ErrorProv.SetError(txtCan, "No debe ser mayor de 10")
                                        txtCan.Focus()
                                        Exit Sub
                                    End If
                                Case 2
                                    If decCan > 16 Then
                                        Beep()
                                        ErrorProv.SetError(txtCan, "No debe ser mayor de 15")
                                        txtCan.Focus()
                                        Exit Sub
                                    End If
                            End Select
                    End Select
                End If
            End If


            ' Only quantity-only mode ("0") registers from this key. Other modes send focus to
            ' txtUnit so a unit price can be entered.
            If strHab = "0" Then
                strPosOrd = txtCon.Text.Trim

                ' A quantity of zero or less registers nothing. A positive quantity is copied into
                ' decCanOrd and registered, and then the automatic compensation check runs.
                If decCan > 0 Then
                    decCanOrd = decCan

                    strPosOrd = txtCon.Text.Trim
                    txtCan.Text = Format(decCan, "#,##0.00")
                    Iniciar_Registrar()
                    Verificar_CompensacionAutomatica()
                End If


                ' After a modCveVac entry of type "0", a second line for modCvePriVac is
                ' registered with quantity 0 and unit price mdecPri × decExt. strPosOrd is set
                ' before the quantity check, so this chain also runs for a non-positive quantity,
                ' using whatever decExt already held.
                If strPosOrd = modCveVac Then
                    If strCmbTip = "0" Then
                        txtCon.Text = modCvePriVac
                        decCan = 0
                        txtCan.Text = Format(decCan, "#,##0.00")
                        decUnit = mdecPri * decExt
                        lblUni.Text = ""
                        Iniciar_Registrar()
                    End If
                End If
            Else
                txtUnit.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds concept "18" automatically when position 28 of modVecNom is "1" and decComp is
    ''' positive. The quantity is 1 and the unit price is decComp. strPosOrd is switched to "18", so
    ''' txtCan_KeyDown's own vacation check will not match after this call. Assigning decComp to
    ''' txtUnit.Text relies on the implicit conversion that Option Strict Off allows.
    ''' </summary>
    Private Sub Verificar_CompensacionAutomatica()
        If Mid(modVecNom, 28, 1) = "1" Then
            If decComp > 0 Then
                txtCon.Text = "18"
                txtCan.Text = ""
                lblUni.Text = ""
                txtUnit.Text = decComp
                strPosOrd = "18"
                decCan = 1
                decUnit = decComp
                Iniciar_Registrar()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Registers the modCveSep line only for payroll type 0, entry type "0" and bolStaOrd. The
    ''' quantity is decTotHorTra / 6, capped at 1 and rounded: 4.5 gives 0.75, and 9 gives 1. The
    ''' unit price copies decUnitOrd, so it depends on the modCveOrd concept having been looked up
    ''' first.
    ''' </summary>
    Private Sub Verificar_SeptimoDia()
        If mintTipNom = 0 Then
            If strCmbTip = "0" Then
                If bolStaOrd Then
                    ' strCveCon and strConcepto are assigned right before Leer_ConEsp and
                    ' Buscar_ConceptoIng, which are called with these globals set.
                    strCveCon = modCveSep
                    Leer_ConEsp()
                    Calcular_HrsTrab()

                    txtCon.Text = modCveSep

                    decCan = (decTotHorTra / 6) * 1
                    If decCan > 1 Then decCan = 1
                    decCan = Math.Round(decCan, 2)

                    txtCan.Text = Format(decCan, "#,##0.00")

                    strConcepto = modCveSep
                    Buscar_ConceptoIng()

                    decUnit = decUnitOrd

                    Iniciar_Registrar()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The quantity field also accepts "." and "-", so decimal and negative values can be typed.
    ''' Text that still fails to parse becomes 0 in KeyDown.
    ''' </summary>
    Private Sub txtCan_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCan.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = vbTab Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Escape or Up returns to the concept field without registering anything.
    ''' </summary>
    Private Sub txtCan_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCan.KeyUp
        If e.KeyCode = System.Windows.Forms.Keys.Escape Or e.KeyCode = System.Windows.Forms.Keys.Up Then

            txtCon.Focus()
        End If
    End Sub

End Class
