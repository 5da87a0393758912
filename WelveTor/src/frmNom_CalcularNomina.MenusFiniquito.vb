' Handles keyboard entry for the unit-price and subsidy boxes of the payroll calculation form, the
' menu and button handlers that open catalog lookup and registration dialogs, and the automatic
' generation of severance concepts. Each concept is posted by loading the shared fields txtCon,
' strCveCon, decCan and decUnit and then calling Iniciar_Registrar, so those fields must be set in
' full before every call. Lookup dialogs hand their choice back through module variables such as
' modClaveNom or modCvePos, which each handler reads after ShowDialog returns. Severance
' generation runs Calcular_DiasParaAguinaldo first, because its database sums feed the
' proportional bonus and vacation amounts, and Calcular_Antiguedad then supplies the seniority.
Option Explicit On
Imports System.Data.SqlClient
Imports System.Management

Partial Public Class frmNom_CalcularNomina
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' On Enter or Down, parses the unit amount, registers the current concept, then may post
    ''' linked follow-up concepts automatically.
    ''' </summary>
    Private Sub txtUnit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUnit.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' A new grid entry starts with an empty folio, so the registration is treated as a new
            ' row rather than an edit.
            If bolNuevoCdx Then strFolio = ""
            Try
                ' Implicit text-to-Decimal conversion; empty or non-numeric text throws and falls
                ' back to 0.
                decUnit = txtUnit.Text
            Catch ex As Exception
                decUnit = 0
            End Try
            ' Normalises the display, e.g. 1234.5 becomes "1,234.50".
            txtUnit.Text = Format(decUnit, "#,##0.00")
            ' Zero or negative amounts register nothing and trigger no follow-up concepts.
            If decUnit > 0 Then
                ' The concept key is captured before registering because the follow-up branches
                ' overwrite txtCon.
                strPosOrd = txtCon.Text.Trim
                Iniciar_Registrar()
                ' When position 39 of the modVecNom flag string is "1", a positive decIsptSaldo
                ' and concept "01" add concept 94 with quantity 1, and both unit and extension
                ' equal that balance.
                If Mid(modVecNom, 39, 1) = "1" Then
                    If decIsptSaldo > 0 Then
                        If strPosOrd = "01" Then
                            txtCon.Text = "94"
                            decCan = 1
                            lblUni.Text = ""
                            decUnit = decIsptSaldo
                            decExt = decIsptSaldo
                            Registrar_concepto()
                        End If
                    End If
                End If
                ' After the modCveVac concept on type "0", the modCvePriVac concept is added with
                ' quantity 0 and unit mdecPri times decExt as it stands after the preceding
                ' registration, e.g. 0.25 × 1,000.00 = 250.00.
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
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape are swallowed so they insert no character. Otherwise only digits,
    ''' control keys, "." and "-" get through; repeated dots can still be typed, and KeyDown's
    ''' conversion fallback then yields 0.
    ''' </summary>
    Private Sub txtUnit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUnit.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Escape or Up moves back to the quantity box.
    ''' </summary>
    Private Sub txtUnit_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUnit.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtCan.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter or Down recomputes the net total from the subsidy, so the label stays in step with the
    ''' typed value.
    ''' </summary>
    Private Sub txtTotSub_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTotSub.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decTotSub = txtTotSub.Text
            Catch ex As Exception
                decTotSub = 0
            End Try
            ' Negative subsidies are clamped to zero before totalling.
            If decTotSub < 0 Then decTotSub = 0
            txtTotSub.Text = Format(decTotSub, "#,##0.00")
            ' Net = subsidy + earnings − deductions, e.g. 100 + 5,000 − 800 = 4,300.
            decTotNom = decTotSub + decTotIng - decTotDed
            lblTotNom.Text = Format(decTotNom, "#,##0.00")
            txtCon.Focus()
        End If
    End Sub

    Private Sub txtTotSub_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTotSub.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtTotSub_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTotSub.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtCon.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Resets employee, payment entry and totals, reloads the grid layout, and reopens the employee
    ''' key for a fresh capture.
    ''' </summary>
    Private Sub btnEmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmp.Click
        Inicializa_RegEmp()
        Inicializa_RegPago()
        Inicializa_Totales()
        Carga_FormatoCdx()
        txtEmp.Enabled = True
        Verifica_Borrar()
        txtEmp.Focus()
    End Sub

    Private Sub mnuConNom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConNom.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' The return key is cleared before the dialog opens, so an empty value afterwards means
        ' nothing was picked and focus stays on the key box.
        modTipNom = 0
        modClaveNom = ""
        Dim frmLoc As New WelveTor.frmNom_ConsultarNominas
        frmLoc.ShowDialog()
        If modClaveNom = "" Then
            txtCve.Focus()
        Else
            txtCve.Text = modClaveNom
        End If
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltNom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltNom.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frmLoc As New WelveTor.frmNom_AltaPreNom
        frmLoc.ShowDialog()
        txtCve.Focus()
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' A non-empty modClaveEmp after the dialog closes is copied into the employee box; an empty
    ''' one leaves focus there.
    ''' </summary>
    Private Sub mnuConEmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConEmp.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frmLoc As New WelveTor.frmNom_ConsultarEmps
        frmLoc.ShowDialog()
        If modClaveEmp = "" Then
            txtEmp.Focus()
        Else
            txtEmp.Text = modClaveEmp
        End If
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltEmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltEmp.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frmLoc As New WelveTor.frmNom_AltaEmpleados
        frmLoc.ShowDialog()
        txtEmp.Focus()
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuNomPtu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNomPtu.Click
        ' bolStaPtu is raised only for the length of Nomina_Ptu and lowered right after it
        ' returns.
        bolStaPtu = True
        Nomina_Ptu()
        bolStaPtu = False
    End Sub

    Private Sub mnuConNomPro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConNomPro.Click
        Nomina_Prototipo()
    End Sub

    Private Sub mnuRelojCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRelojCheck.Click
        Nomina_RelojChecador()
    End Sub

    ''' <summary>
    ''' Vouchers payroll needs concept 28 of type "0". Leer_Con2 is primed with those keys and
    ''' bolExisteCon decides whether to go on; the bolNomVales flag is reset on both exits.
    ''' </summary>
    Private Sub mnNomVal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnNomVal.Click
        bolNomVales = True
        strCveTip = "0"
        strCveCon = "28"
        bolMul = False
        Leer_Con2()
        If bolExisteCon = False Then
            Beep()
            MessageBox.Show("No existe el concepto 28 Vales de Despensa" & Chr(13) & "Debe darlo de alta.", "No autorizado...", MessageBoxButtons.OK)
            bolNomVales = False
            Exit Sub
        End If
        Nomina_Vales()
        bolNomVales = False
    End Sub

    Private Sub mnuConCla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCla.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frmLoc As New WelveTor.frmNom_ConsultarClasif
        frmLoc.ShowDialog()
        ' A chosen classification advances focus to the department box; nothing chosen keeps focus
        ' on the classification box.
        If modClaveCla = "" Then
            txtCla.Focus()
        Else
            txtCla.Text = modClaveCla
            txtDep.Focus()
        End If
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltCla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltCla.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frmLoc As New WelveTor.frmNom_AltaClasif
        frmLoc.ShowDialog()
        txtCla.Focus()
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuConDep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConDep.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frmLoc As New WelveTor.frmNom_ConsultarDeptos
        frmLoc.ShowDialog()
        ' A chosen department advances focus to the job position box.
        If modClaveDep = "" Then
            txtDep.Focus()
        Else
            txtDep.Text = modClaveDep
            txtPue.Focus()
        End If
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltDep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltDep.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frmLoc As New WelveTor.frmNom_AltaDeptos
        frmLoc.ShowDialog()
        txtDep.Focus()
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuConPue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConPue.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frmLoc As New WelveTor.frmNom_ConsultarPuestos
        frmLoc.ShowDialog()
        ' A chosen position advances focus to the concept box.
        If modClavePue = "" Then
            txtPue.Focus()
        Else
            txtPue.Text = modClavePue
            txtCon.Focus()
        End If
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltPue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltPue.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frmLoc As New WelveTor.frmNom_AltaPuestos
        frmLoc.ShowDialog()
        txtPue.Focus()
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuConCon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCon.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        modStaRep = 0
        ' The sort mode comes from the type combo's code via CInt, so strCmbTip must hold numeric
        ' text here.
        modSort = CInt(strCmbTip)
        modStaPre = 0
        Dim frmLoc As New WelveTor.frmNom_ConsultarConIngDed
        frmLoc.ShowDialog()
        If modCvePos = "" Then
            txtCon.Focus()
        Else
            ' Picking a concept marks the next registration as a new grid entry.
            bolNuevoCdx = True
            txtCon.Text = modCvePos
        End If
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltCon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltCon.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frmLoc As New WelveTor.frmNom_AltaConceptos
        frmLoc.ShowDialog()
        txtCon.Focus()
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltPre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltPre.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frmLoc As New WelveTor.frmNom_AltaPrestamos
        frmLoc.ShowDialog()
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltAho_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltAho.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frmLoc As New WelveTor.frmNom_AltaAhorros
        frmLoc.ShowDialog()
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' With no current grid row, only the "new entry" flags are reset. Otherwise the row at the
    ''' grid's current index is deleted from davCdx and the entry area is reset for the next
    ''' concept.
    ''' </summary>
    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        If grdCdx.CurrentRowIndex = -1 Then
            bolNuevoCdx = True
            bolNvo = True
            Exit Sub
        End If
        davCdx.Delete(grdCdx.CurrentRowIndex)
        Finalizar_ProcesoRegistrar()
        Inicializa_RegPago()
        cmbTip.Enabled = True
        txtCon.Enabled = True
        Habilitar_Campos()
        Inicializar_ErrorProv()
        bolNuevoCdx = True
        bolNvo = True
        txtCon.Focus()
    End Sub

    ''' <summary>
    ''' Registers the typed concept whatever the amount's sign, unlike the KeyDown path, then clears
    ''' the entry area for a new concept.
    ''' </summary>
    Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        If bolNuevoCdx Then strFolio = ""
        Try
            decUnit = txtUnit.Text
        Catch ex As Exception
            decUnit = 0
        End Try
        txtUnit.Text = Format(decUnit, "#,##0.00")
        Iniciar_Registrar()
        Inicializa_RegPago()
        cmbTip.Enabled = True
        txtCon.Enabled = True
        Habilitar_Campos()
        Inicializar_ErrorProv()
        bolNuevoCdx = True
        bolNvo = True
        txtCon.Focus()
    End Sub

    ''' <summary>
    ''' When the bonus check box is ticked, the grid must already hold a concept "11" row (column
    ''' aPos); without one the switch to the second type is refused.
    ''' </summary>
    Private Sub btnCalcDed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalcDed.Click
        If chkAgu.Checked Then
            bolAceptar = False
            For intI = 0 To davCdx.Count - 1
                If davCdx.Item(intI).Item("aPos") = "11" Then
                    bolAceptar = True
                    Exit For
                End If
            Next intI
            If bolAceptar = False Then
                Beep()
                MessageBox.Show("No hay concepto 11 aguinaldo.", "No autorizado.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If
        ' Moves the type combo to its second entry and clears the concept box so deductions
        ' capture starts empty.
        cmbTip.SelectedIndex = 1
        txtCon.Enabled = True
        txtCon.Text = ""
        Inicializa_RegPago()
    End Sub

    Private Sub mnuCalcFiniquito_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCalcFiniquito.Click
        ' The menu disables itself so the severance concepts cannot be generated twice.
        mnuCalcFiniquito.Enabled = False
        Registrar_ConceptosFiniquito()
        txtCon.Focus()
    End Sub

    ''' <summary>
    ''' Only type "0" generates anything: concepts 11, 14 and 15 always, plus 16 and 17 when
    ''' flagged; type "1" does nothing. Each concept is registered only when its unit amount is
    ''' positive.
    ''' </summary>
    Private Sub Registrar_ConceptosFiniquito()
        Select Case strCmbTip
            Case "0"
                txtCon.Text = "11"
                strCveCon = "11"
                ' Fills decDiasTrabParaAgui and decDiasVac from the database before anything else
                ' reads them.
                Calcular_DiasParaAguinaldo()
                ' Basis "0" takes the position's unit; basis "1" keeps the unit already in
                ' strUniBas.
                Select Case strCmbBas
                    Case "0"
                        strUniBas = strUniBasPue
                    Case "1"
                        strUniBas = strUniBas
                End Select
                If strUniBas = "1" Then 'horas
                    ' Hour-based units are turned into days by dividing by decHrs.
                    decDiasTrabParaAgui /= decHrs
                End If
                ' Vacation days already paid count as days worked for the bonus.
                decDiasTrabParaAgui += decDiasVac
                Cargar_TabVacAgu()
                Calcular_Antiguedad()
                ' Fractional part of the seniority years, e.g. 3.40 gives 0.40.
                decVacProp = decAntig - Fix(decAntig)
                Leer_VacAgu()
                ' Proportional bonus days = days worked ÷ base days × bonus days, using
                ' modDecDiaBasAgu and decDiaAgu as they stand after Leer_VacAgu, e.g. 180 ÷ 365 ×
                ' 15 = 7.397, rounded to 7.40; a zero base gives 0.
                If modDecDiaBasAgu > 0 Then
                    decCan = (decDiasTrabParaAgui / modDecDiaBasAgu) * decDiaAgu
                Else
                    decCan = 0
                End If
                decCan = Math.Round(decCan, 2)
                lblUni.Text = "DIAS"
                decUnit = decSueDia
                txtCan.Text = Format(decCan, "##0.00")
                txtUnit.Text = Format(decUnit, "#,##0.00")
                If decUnit > 0 Then
                    Iniciar_Registrar()
                End If
                txtCon.Text = "14"
                strCveCon = "14"
                ' Proportional vacation days = fractional year × vacation days, e.g. 0.40 × 12 =
                ' 4.80; decTotVac keeps their money value for concept 15.
                decCan = decVacProp * decDiaVac
                decCan = Math.Round(decCan, 2)
                lblUni.Text = "DIAS"
                decUnit = decSueDia
                txtCan.Text = Format(decCan, "##0.00")
                txtUnit.Text = Format(decUnit, "#,##0.00")
                decTotVac = decCan * decUnit
                If decUnit > 0 Then
                    Iniciar_Registrar()
                End If
                txtCon.Text = "15"
                strCveCon = "15"
                decCan = 0
                lblUni.Text = ""
                ' Vacation premium is a flat amount with quantity 0, e.g. 0.25 × (4.80 × 300.00) =
                ' 360.00.
                decUnit = decPriVac * decTotVac
                decUnit = Math.Round(decUnit, 2)
                txtCan.Text = Format(decCan, "##0.00")
                txtUnit.Text = Format(decUnit, "#,##0.00")
                If decUnit > 0 Then
                    Iniciar_Registrar()
                End If
                ' Position 34 of modVecNom enables concepts 16 and 17.
                If Mid(modVecNom, 34, 1) = "1" Then
                    txtCon.Text = "16"
                    strCveCon = "16"
                    ' Concept 16 is 90 days at decSueInt.
                    decCan = 90
                    lblUni.Text = "DIAS"
                    decUnit = decSueInt
                    decUnit = Math.Round(decUnit, 2)
                    txtCan.Text = Format(decCan, "##0.00")
                    txtUnit.Text = Format(decUnit, "#,##0.00")
                    If decUnit > 0 Then
                        Iniciar_Registrar()
                    End If
                    txtCon.Text = "17"
                    strCveCon = "17"
                    decCan = 0
                    lblUni.Text = ""
                    ' txtCon already reads "17", so Calcular_Antiguedad counts whole completed
                    ' years instead of rounding up.
                    Calcular_Antiguedad()
                    If intAntig >= 15 Then
                        ' With 15 or more years: 2 × mdecSalMin × 12 × years, e.g. 2 × 200 × 12 ×
                        ' 16 = 76,800.00; fewer years give 0 and nothing is registered.
                        decUnit = 2 * mdecSalMin * 12 * intAntig
                    Else
                        decUnit = 0
                    End If
                    decUnit = Math.Round(decUnit, 2)
                    txtCan.Text = Format(decCan, "##0.00")
                    txtUnit.Text = Format(decUnit, "#,##0.00")
                    If decUnit > 0 Then
                        Iniciar_Registrar()
                    End If
                End If
            Case "1"
        End Select
    End Sub

    ''' <summary>
    ''' Sets decAntig, intAntig and strAntig from datFecIng; the txtCon value picks the counting
    ''' rule for intAntig.
    ''' </summary>
    Private Sub Calcular_Antiguedad()
        Try
            ' Seniority in years as days ÷ 365, rounded to two decimals; a failed date difference
            ' gives 0.
            decAntig = DateDiff(DateInterval.Day, datFecIng.Date, Now) / 365.0
        Catch ex As Exception
            decAntig = 0
        End Try
        decAntig = Math.Round(decAntig, 2)
        Select Case txtCon.Text
            Case "16", "17"
                ' For 16 and 17, DateDiff counts calendar-year boundaries, so one year is taken
                ' off while this year's anniversary is still ahead, e.g. hired in September and
                ' today in March with a year difference of 15 gives 14.
                intAntig = DateDiff(DateInterval.Year, datFecIng.Date, Today.Date)
                If DateAdd(DateInterval.Year, intAntig, datFecIng.Date) > Today.Date Then intAntig = intAntig - 1
            Case Else
                ' Other concepts round any partial year up, so 3.40 gives 4 while exactly 3.00
                ' stays 3.
                If decAntig - Fix(decAntig) > 0 Then
                    intAntig = Fix(decAntig) + 1
                Else
                    intAntig = Fix(decAntig)
                End If
        End Select
        ' Left-pads to two digits, so 4 becomes "04".
        strAntig = StrDup(2 - Len(intAntig.ToString.Trim), "0") & intAntig.ToString.Trim
    End Sub

    ''' <summary>
    ''' Runs three sums over NomNom for the employee in txtEmp, each limited to type "0" and status
    ''' "1": positions 01 and 02 add to decDiasTrabParaAgui, 01 also goes to decCantOrd, and 14 goes
    ''' to decDiasVac. The connection is closed and disposed in Finally.
    ''' </summary>
    Private Sub Calcular_DiasParaAguinaldo()
        cnnBDSum.ConnectionString = modstrcnnBDNom
        cnnBDSum.Open()
        Try
        decDiasTrabParaAgui = 0
        strSum = "SELECT SUM(NomNom_Can) FROM NomNom " & _
                "WHERE NomNom_Emp = @Emp AND NomNom_Tip = " & PreparaStr("0") & " AND " & _
                "NomNom_Pos = " & PreparaStr("01") & " AND NomNom_Sta = " & PreparaStr("1")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        ' The employee key goes in as a parameter; the other filters are fixed literals built by
        ' PreparaStr.
        cmdSum.Parameters.AddWithValue("@Emp", txtEmp.Text)
        Try
            ' SUM over no rows returns DBNull, which fails the Decimal conversion with
            ' InvalidCastException and is taken as 0.
            decSum = cmdSum.ExecuteScalar()
        Catch ex As InvalidCastException
            decSum = 0
        End Try
        decCantOrd = decSum
        decDiasTrabParaAgui += decSum
        strSum = "SELECT SUM(NomNom_Can) FROM NomNom " & _
                "WHERE NomNom_Emp = @Emp AND NomNom_Tip = " & PreparaStr("0") & " AND " & _
                "NomNom_Pos = " & PreparaStr("02") & " AND NomNom_Sta = " & PreparaStr("1")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        cmdSum.Parameters.AddWithValue("@Emp", txtEmp.Text)
        Try
            decSum = cmdSum.ExecuteScalar()
        Catch ex As InvalidCastException
            decSum = 0
        End Try
        decDiasTrabParaAgui += decSum
        strSum = "SELECT SUM(NomNom_Can) FROM NomNom " & _
                "WHERE NomNom_Emp = @Emp AND NomNom_Tip = " & PreparaStr("0") & " AND " & _
                "NomNom_Pos = " & PreparaStr("14") & " AND NomNom_Sta = " & PreparaStr("1")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        cmdSum.Parameters.AddWithValue("@Emp", txtEmp.Text)
        Try
            decSum = cmdSum.ExecuteScalar()
        Catch ex As InvalidCastException
            decSum = 0
        End Try
        ' Position 14 days are kept apart from the worked days; Registrar_ConceptosFiniquito adds
        ' them after its hour-to-day conversion.
        decDiasVac = decSum
        Finally
        cnnBDSum.Close()
        cnnBDSum.Dispose()
        End Try
    End Sub

End Class
