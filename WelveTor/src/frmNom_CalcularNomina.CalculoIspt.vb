' Holds the helper and calculation routines of the payroll form: resetting entry controls, filling
' each employee row's full name, and splitting the amount modDecPtuImp across the rows of davEmp
' by days worked and by annual income. Calcular_Ptu reads database totals and the bracket table
' first, then for each row calls Calcular_Valores, which calls Calcular_Ispt one or more times.
' Calcular_Ispt reads its inputs from shared form fields and leaves its result in decUnit, with
' earlier subsidy amounts supplied by Calcular_SubAnt. Character flags in modVecNom choose among
' variants, and vacation day balances come from Calcular_DiasVac and Leer_VacAgu.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared


Partial Public Class frmNom_CalcularNomina
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets the payment-entry row: clears all six entry boxes and the three description labels,
    ''' removes their error marks and leaves the boxes disabled; the type combo is locked as well.
    ''' </summary>
    Private Sub Inicializa_RegPago()

        cmbTip.Enabled = False

        txtCla.Text = ""
        txtDep.Text = ""
        txtPue.Text = ""
        txtCon.Text = ""
        lblDes.Text = ""
        txtCan.Text = ""
        lblUni.Text = ""
        lblFac.Text = ""
        txtUnit.Text = ""

        ErrorProv.SetError(txtCla, "")
        ErrorProv.SetError(txtDep, "")
        ErrorProv.SetError(txtPue, "")
        ErrorProv.SetError(txtCon, "")
        ErrorProv.SetError(txtCan, "")
        ErrorProv.SetError(txtUnit, "")
        ActivarInactivar_Registro(False)
    End Sub

    ''' <summary>
    ''' Clears every error mark the form sets, from the header fields through the entry boxes to the
    ''' totals labels, so a new validation pass starts from none.
    ''' </summary>
    Private Sub Inicializar_ErrorProv()

        ErrorProv.SetError(txtEmp, "")
        ErrorProv.SetError(cmbTip, "")

        ErrorProv.SetError(txtCla, "")
        ErrorProv.SetError(txtDep, "")
        ErrorProv.SetError(txtPue, "")
        ErrorProv.SetError(txtCon, "")
        ErrorProv.SetError(txtCan, "")
        ErrorProv.SetError(txtUnit, "")

        ErrorProv.SetError(lblIng, "")
        ErrorProv.SetError(lblDed, "")
        ErrorProv.SetError(lblTotNom, "")
    End Sub

    Private Sub Verifica_Borrar()
        ' Toolbar button 10 is enabled only while an employee key has been typed;
        ' Verifica_BorrarTodo then runs in either case.
        If Len(txtEmp.Text) = 0 Then
            tbaPrincipal.Buttons(10).Enabled = False
        Else
            tbaPrincipal.Buttons(10).Enabled = True
        End If
        Verifica_BorrarTodo()
    End Sub

    ''' <summary>
    ''' Locks all entry boxes, then reopens only txtCon so entry restarts at the concept field.
    ''' </summary>
    Private Sub Inicializar_Tabla()
        ActivarInactivar_Registro(False)
        txtCon.Enabled = True
        Inicializa_Registro()
        txtCon.Focus()
    End Sub

    Private Sub Inicializa_Registro()
        ActivarInactivar_BotonesRegistro(False)
        ' Save is offered only when davCdx holds at least one row; the per-record delete and save
        ' buttons are hidden either way.
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If
    End Sub

    Private Sub ActivarInactivar_Registro(ByVal bolValor As Boolean)
        txtCla.Enabled = bolValor
        txtDep.Enabled = bolValor
        txtPue.Enabled = bolValor
        txtCon.Enabled = bolValor
        txtCan.Enabled = bolValor
        txtUnit.Enabled = bolValor
    End Sub

    ''' <summary>
    ''' Clears the six entry boxes only; unlike Inicializa_RegPago, labels, error marks and enabled
    ''' state are left as they are.
    ''' </summary>
    Private Sub Limpiar_Registro()
        txtCla.Text = ""
        txtDep.Text = ""
        txtPue.Text = ""
        txtCon.Text = ""
        txtCan.Text = ""
        txtUnit.Text = ""
    End Sub

    Private Sub ActivarInactivar_BotonesRegistro(ByVal bolValor As Boolean)
        btnBorrar.Visible = bolValor
        btnGrabar.Visible = bolValor
    End Sub

    ''' <summary>
    ''' Indices 0 to 7 are filled here, so MsgErr must already be sized for at least eight entries
    ''' before this runs.
    ''' </summary>
    Private Sub Msg_Error()
        '    Catálogo de mensajes de error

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
    ''' Turns text into a SQL literal: blank or whitespace-only input gives the bare word NULL,
    ''' otherwise single quotes are doubled and the trimmed text is wrapped in quotes, so " O'Neil "
    ''' becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    Private Sub Exhibe_mensaje()
        ' With intMensaje 1 the Yes/No answer is stored in Respuesta for the caller to test; with
        ' 2 a notice is shown and nothing is stored; any other value shows nothing.
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub

    ''' <summary>
    ''' Callers set intMax first; with a step of 1 each PerformStep advances one row, so the bar
    ''' fills after intMax steps.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    Private Sub carga_Vista()
        ' Nothing is opened or shown when the view is empty.
        If davEmp.Count > 0 Then
            intMax = davEmp.Count
            'Barra de progreso
            Parametros_ProgressBar()
            'Fin de barra se progreso

            cnnBDNom.ConnectionString = modstrcnnBDNom
            ' Six connections are opened once before the loop, held open for every row, and all
            ' are closed and disposed after it.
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

            ' Rows are read from the table by position intI while the count comes from davEmp, so
            ' the loop relies on the view listing the same rows in the same order as the table.
            For intI = 0 To davEmp.Count - 1
                'Barra de progreso
                PBar1.PerformStep()
                'Fin de barra se progreso
                Try
                    dr1 = dasEmp.Tables("tabEmp").Rows(intI)
                    ' An error while reading one row is swallowed here, so that row keeps its
                    ' previous aNomc and the loop moves on.
                    Try
                        strClave = dr1.Item("aCve")

                        Leer_Emp()

                        Try
                            ' The first character of modVecNom picks the order: 1 puts strPat and
                            ' strMat before strNom, anything else puts strNom first.
                            If Mid(modVecNom, 1, 1) = "1" Then
                                strNomCom = strPat.Trim & " " & strMat.Trim & " " & strNom.Trim
                            Else
                                strNomCom = strNom.Trim & " " & strPat.Trim & " " & strMat.Trim
                            End If
                        Catch exc As Exception
                            ' If any name part is Nothing, Trim throws and the full name falls
                            ' back to empty.
                            strNomCom = ""
                        End Try

                        dr1.Item("aNomc") = strNomCom.Trim
                    Catch exc As Exception
                    End Try
                Catch exc As Exception
                    MessageBox.Show(exc.Message)
                End Try
            Next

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

            PBar1.Visible = False
        End If
    End Sub

    Private Sub Calcular_Ptu()
        ' Raises the cap by a percentage: with modDecPtuTop 1000 and modDecPtuPorTop 10, decTope
        ' is 1100.
        decTope = modDecPtuTop * (1 + modDecPtuPorTop / 100)

        ' Splits the amount into a day-based pool and an income-based pool; with modDecPtuImp
        ' 10000 and both percentages at 50, each pool is 5000.
        decPtuDia = modDecPtuImp * modDecPorcDia / 100
        decPtuIng = modDecPtuImp * modDecPorcImp / 100

        'Totales 
        Calcular_Totales()

        ' The bracket table is loaded once before the loop rather than per employee.
        Carga_TablaIsptMes()

        ' The grid's current row is the loop cursor: each pass reads and writes the row at
        ' CurrentRowIndex, then advances it to intEmp + 1.
        grdEmp.CurrentRowIndex = 0
        intMax = davEmp.Count

        'Barra de progreso
        Parametros_ProgressBar()

        For intEmp = 0 To davEmp.Count - 1
            'Barra de progreso
            PBar1.PerformStep()
            'Fin de barra se progreso
            Try
                strClave = davEmp.Item(grdEmp.CurrentRowIndex)("aCve").ToString.Trim
                strNomc = davEmp.Item(grdEmp.CurrentRowIndex)("aNomc").ToString.Trim
                decDiasEmp = davEmp.Item(grdEmp.CurrentRowIndex)("aDiaTra")
                decIngrEmp = davEmp.Item(grdEmp.CurrentRowIndex)("aIngAnu")
                decSueDia = davEmp.Item(grdEmp.CurrentRowIndex)("aSueDia")
                ' Minimum amount for the employee: modDecDiasCPtu days of daily salary, e.g. 15
                ' days at 200 gives 3000.
                decComEmp = modDecDiasCPtu * decSueDia

                ' Zero totals come from Calcular_Totales when a sum fails, and give a zero share
                ' instead of a division by zero. Example: 100 of 1000 total days with a 5000 day
                ' pool gives 500.
                If decTotDias = 0 Then
                    decPtuDiaEmp = 0
                Else
                    decPtuDiaEmp = decDiasEmp / decTotDias * decPtuDia
                End If

                If decTotIngr = 0 Then
                    decPtuIngEmp = 0
                Else
                    decPtuIngEmp = decIngrEmp / decTotIngr * decPtuIng
                End If

                decPtuSubEmp = decPtuDiaEmp + decPtuIngEmp

                ' The complement tops the subtotal up to decComEmp: with decComEmp 3000 and a
                ' subtotal of 1200, decPtuComEmp is 1800 and decPtuTot is 3000; a subtotal above
                ' 3000 gets no complement, and modDecDiasCPtu 0 turns it off.
                If modDecDiasCPtu = 0 Then
                    decPtuComEmp = 0
                Else
                    If decPtuSubEmp > decComEmp Then
                        decPtuComEmp = 0
                    Else
                        decPtuComEmp = decComEmp - decPtuSubEmp

                    End If
                End If

                decPtuTot = decPtuSubEmp + decPtuComEmp

                ' Calcular_Valores reads decPtuTot, decPtuSubEmp, decPtuComEmp and decSueDia set
                ' above and leaves decPtuIsptEmp and decPtuNeto for the writes below.
                Calcular_Valores()

                davEmp.Item(grdEmp.CurrentRowIndex)("aPtuDia") = decPtuDiaEmp
                davEmp.Item(grdEmp.CurrentRowIndex)("aPtuIng") = decPtuIngEmp
                davEmp.Item(grdEmp.CurrentRowIndex)("aPtuSub") = decPtuSubEmp
                davEmp.Item(grdEmp.CurrentRowIndex)("aPtuCom") = decPtuComEmp
                davEmp.Item(grdEmp.CurrentRowIndex)("aPtuIspt") = decPtuIsptEmp
                davEmp.Item(grdEmp.CurrentRowIndex)("aPtuTot") = decPtuNeto
            Catch exc As Exception
                ' A failure on one employee is shown and the loop continues, leaving that row's
                ' columns unchanged.
                MessageBox.Show(exc.Message)
            End Try
            grdEmp.UnSelect(grdEmp.CurrentRowIndex)
            grdEmp.CurrentRowIndex = intEmp + 1
        Next

        PBar1.Visible = False
        ' After the loop the selection returns to the first row when the grid has a current row.
        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.CurrentRowIndex = 0
            grdEmp.Select(0)
        End If

    End Sub

    ''' <summary>
    ''' Tax on the employee's amount is the tax on salary plus the taxable part of the amount, less
    ''' the tax on salary alone; that tax is then subtracted to give decPtuNeto.
    ''' </summary>
    Private Sub Calcular_Valores()
        If Mid(modVecNom, 6, 1) = "1" Then
            ' Only the excess over 15 times mdecUma is taxed; the excess is spread over a year and
            ' scaled by mdecFacDiaMes. Example: 10000 less 15 × 100 leaves 8500, and with
            ' mdecFacDiaMes 30 that is 8500 / 365 × 30 ≈ 698.63 added to a month of salary.
            decPtuMesEmp = decPtuTot - (15 * mdecUma)
            If decPtuMesEmp > 0 Then
                decPtuMesEmp = decPtuMesEmp / 365 * mdecFacDiaMes
                decSueMesEmp = decSueDia * mdecFacDiaMes
                decTotIng = decPtuMesEmp + decSueMesEmp
                Calcular_Ispt()
                decPtuIspt1 = decUnit
            Else
                decPtuIspt1 = 0
            End If

            decTotIng = decSueMesEmp
            Calcular_Ispt()
            decPtuIspt2 = decUnit

            ' The difference is clamped at 0 so the subtraction can never raise the net amount.
            decPtuIsptEmp = decPtuIspt1 - decPtuIspt2
            If decPtuIsptEmp < 0 Then
                decPtuIsptEmp = 0
            End If
        Else
            ' With flag 6 off, the exemption is applied to the subtotal only; the complement is
            ' then taxed separately on its own, with no salary added, and that tax is added to
            ' decPtuIsptEmp.
            decPtuMesEmp = decPtuSubEmp - (15 * mdecUma)
            If decPtuMesEmp > 0 Then
                decPtuMesEmp = decPtuMesEmp / 365 * mdecFacDiaMes
                decSueMesEmp = decSueDia * mdecFacDiaMes
                decTotIng = decPtuMesEmp + decSueMesEmp
                Calcular_Ispt()
                decPtuIspt1 = decUnit
            Else
                decPtuIspt1 = 0
            End If

            decTotIng = decSueMesEmp
            Calcular_Ispt()
            decPtuIspt2 = decUnit

            decPtuIsptEmp = decPtuIspt1 - decPtuIspt2
            If decPtuIsptEmp < 0 Then
                decPtuIsptEmp = 0
            End If

            If decPtuComEmp > 0 Then
                decPtuMesEmp = decPtuComEmp / 365 * mdecFacDiaMes
                decTotIng = decPtuMesEmp
                Calcular_Ispt()
            Else
                decUnit = 0
            End If

            decPtuIsptEmp = decPtuIsptEmp + decUnit

        End If
        ' Net equals total less withheld tax; e.g. 3000 with 120 tax gives 2880.
        decPtuNeto = decPtuTot - decPtuIsptEmp

    End Sub

    ''' <summary>
    ''' Any failure in either query or in converting its result leaves that total at 0, which
    ''' Calcular_Ptu checks before dividing.
    ''' </summary>
    Private Sub Calcular_Totales()
        ' The connection is closed and disposed at the end, so it is opened afresh on each call.
        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()

        strSum = "SELECT SUM(NomEmp_DiasTrab) FROM NomEmp "
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
        Try
            decTotDias = cmdSum.ExecuteScalar
        Catch ex As Exception
            decTotDias = 0
        End Try

        strSum = "SELECT SUM(NomEmp_IngAnual) FROM NomEmp "
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
        Try
            decTotIngr = cmdSum.ExecuteScalar
        Catch ex As Exception
            decTotIngr = 0
        End Try

        cnnBDNom.Close()
        cnnBDNom.Dispose()

    End Sub

    ''' <summary>
    ''' Leer_Subsidio and Leer_Ispt run before the bracket formula so the subsidy and bracket fields
    ''' it uses are current; the result is left in decUnit.
    ''' </summary>
    Private Sub Calcular_Ispt()

        ' Flag 40 of modVecNom restricts the subsidy lookup to strTabNom of "3" or above, else
        ' decSubFij is 0; with the flag off it is always looked up. The comparison is between
        ' strings, not numbers.
        If Mid(modVecNom, 40, 1) = "1" Then
            If strTabNom >= "3" Then
                Leer_Subsidio()
            Else
                decSubFij = 0
            End If
        Else
            Leer_Subsidio()
        End If

        ' When bolPtu is set, Calcular_IsrPtu supplies decUnit and the bracket formula and
        ' rounding here are skipped.
        If bolPtu = True Then
            Calcular_IsrPtu()
        Else
            If chkAgu.Checked = False Then
                Leer_Ispt()
                ' Bracket formula: with a base of 10000, decLimInf 8000, decPorc 20 and decFij
                ' 500, decUnit = 2000 × 0.20 + 500 = 900.
                decUnit = ((decIngParaSub - decLimInf) * (decPorc / 100)) + decFij
            Else
                ' With chkAgu checked the tax is computed on two bases, and their difference per
                ' decMesAgu becomes a rate held in decPorc and applied to decTotIng. Example:
                ' taxes 1200 and 900 with decMesAgu 30 give decPorc 10 and decUnit = decTotIng ×
                ' 10.
                decIngParaSub = decIngParaSub
                Leer_Ispt()
                decUnit1 = ((decIngParaSub - decLimInf) * (decPorc / 100)) + decFij
                decIngParaSub = decSueMes
                Leer_Ispt()
                decUnit2 = ((decIngParaSub - decLimInf) * (decPorc / 100)) + decFij
                decRes1 = decUnit1 - decUnit2
                decPorc = (decRes1 / decMesAgu)
                decUnit = (decTotIng * decPorc)
            End If

            decUnit = Math.Round(decUnit, 2)

        End If
        ' decIsptMes and decSubMes record the figures before the subsidy is netted, and only when
        ' strTabNom is "3" or above; otherwise both are 0.
        If strTabNom >= "3" Then
            decIsptMes = decUnit
            decSubMes = decSubFij
        Else
            decIsptMes = 0
            decSubMes = 0

        End If

        ' When the subsidy exceeds the tax, the tax becomes 0 and the difference is paid:
        ' decSubFij 400 against decUnit 250 gives decSubPag 150.
        If decUnit < decSubFij Then
            decSubPag = (decSubFij - decUnit)
            decSubPag = Math.Round(decSubPag, 2)
            decUnit = 0

            Calcular_SubAnt()

            ' Unless chkNoIngMes is checked, amounts already paid (from Calcular_SubAnt) are taken
            ' off, with each result clamped at 0.
            If chkNoIngMes.Checked = False Then
                decSubPag = decSubPag - decSubAnt

                decSubFij = decSubFij - decFijAnt
                If decSubFij < 0 Then decSubFij = 0

                If decSubPag < 0 Then decSubPag = 0
            End If
        Else
            ' Otherwise the subsidy is credited against the tax: decUnit 900 less decSubFij 400
            ' leaves 500; decSubFij is reduced by decFijAnt only after that subtraction, so the
            ' earlier amount does not change decUnit.
            Calcular_SubAnt()
            If chkNoIngMes.Checked = False Then
                decUnit = decUnit - decSubFij

                decSubFij = decSubFij - decFijAnt
                If decSubFij < 0 Then decSubFij = 0

                If decUnit < 0 Then decUnit = 0
            End If
            decUnit = Math.Round(decUnit, 2)

        End If

        ' With flag 37 set, a daily salary at or below mdecSalMin zeroes the tax, overriding
        ' everything above; decSubPag is left as computed.
        If Mid(modVecNom, 37, 1) = "1" Then
            If decSueDia <= mdecSalMin Then
                decUnit = 0
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sums subsidy already recorded for this employee: the key is strClave in the bolPtu pass and
    ''' txtEmp otherwise. cmbTab index 3 limits the sums to month mMes, index 4 takes every month, 0
    ''' to 2 clear both, and any other index leaves the previous values.
    ''' </summary>
    Private Sub Calcular_SubAnt()
        Dim strEmpSub As String = If(bolPtu, strClave, txtEmp.Text).Trim
        Select Case cmbTab.SelectedIndex
            Case 0, 1, 2
                ' Both prior amounts are cleared here.
                decSubAnt = 0
                decFijAnt = 0
            Case 3
                cnnBDNomSub.ConnectionString = modstrcnnBDNom
                cnnBDNomSub.Open()

                ' Only rows with aTip '1' and aSta '1' count; those constants go through
                ' PreparaStr while the employee and month are bound as parameters.
                strSum = "SELECT SUM(aSub) FROM vwNom2 WHERE " _
                     & "aEmp = @Emp" _
                     & " AND aTip = " & PreparaStr("1") _
                     & " AND aMes = @Mes" _
                     & " AND aSta = " & PreparaStr("1")

                cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNomSub)
                cmdSum.Parameters.AddWithValue("@Emp", strEmpSub)
                cmdSum.Parameters.AddWithValue("@Mes", mMes.Trim)
                Try
                    ' A NULL sum when nothing matches, or any query error, ends as 0.
                    decSubAnt = cmdSum.ExecuteScalar
                Catch ex As Exception
                    decSubAnt = 0
                End Try

                strSum = "SELECT SUM(aFij) FROM vwNom2 WHERE " _
                     & "aEmp = @Emp" _
                     & " AND aTip = " & PreparaStr("1") _
                     & " AND aMes = @Mes" _
                     & " AND aSta = " & PreparaStr("1")

                cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNomSub)
                cmdSum.Parameters.AddWithValue("@Emp", strEmpSub)
                cmdSum.Parameters.AddWithValue("@Mes", mMes.Trim)
                Try
                    decFijAnt = cmdSum.ExecuteScalar
                Catch ex As Exception
                    decFijAnt = 0
                End Try

                cnnBDNomSub.Close()
                cnnBDNomSub.Dispose()

            Case 4
                cnnBDNomSub.ConnectionString = modstrcnnBDNom
                cnnBDNomSub.Open()

                strSum = "SELECT SUM(aSub) FROM vwNom2 WHERE " _
                     & "aEmp = @Emp" _
                     & " AND aTip = " & PreparaStr("1") _
                     & " AND aSta = " & PreparaStr("1")

                cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNomSub)
                cmdSum.Parameters.AddWithValue("@Emp", strEmpSub)
                Try
                    decSubAnt = cmdSum.ExecuteScalar
                Catch ex As Exception
                    decSubAnt = 0
                End Try

                strSum = "SELECT SUM(aFij) FROM vwNom2 WHERE " _
                     & "aEmp = @Emp" _
                     & " AND aTip = " & PreparaStr("1") _
                     & " AND aSta = " & PreparaStr("1")

                cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNomSub)
                cmdSum.Parameters.AddWithValue("@Emp", strEmpSub)
                Try
                    decFijAnt = cmdSum.ExecuteScalar
                Catch ex As Exception
                    decFijAnt = 0
                End Try
                cnnBDNomSub.Close()
                cnnBDNomSub.Dispose()
        End Select
    End Sub

    ''' <summary>
    ''' Loads the rows of vwTab whose aTab is '30', sorted by aInf, into davTab; on error the
    ''' message is shown and davTab keeps whatever it held before.
    ''' </summary>
    Private Sub Carga_TablaIsptMes()
        Try
            cnnBDNomTab.ConnectionString = modstrcnnBDNom
            cnnBDNomTab.Open()

            strTab = "SELECT * FROM vwTab WHERE aTab = " & PreparaStr("30") & " ORDER BY aInf"
            dapTab.SelectCommand = New SqlClient.SqlCommand(strTab, cnnBDNomTab)

            dasTab = New DataSet()
            dapTab.Fill(dasTab, "tblTab")
            datTab = dasTab.Tables("tblTab")
            If Not dasTab Is Nothing Then
                davTab = New DataView
                davTab = dasTab.Tables("tblTab").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' The Finally runs on success or failure, so the connection is closed either way.
            dapTab.Dispose()
            dasTab.Dispose()
            cnnBDNomTab.Close()
            cnnBDNomTab.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Remaining vacation days are the entitled days from the table for strAntig minus days already
    ''' paid; e.g. 12 entitled and 4 paid leaves 8. Calcular_Antiguedad runs before the lookup that
    ''' matches on strAntig.
    ''' </summary>
    Private Sub Calcular_DiasVac()
        Cargar_TabVacAgu()
        Calcular_Antiguedad()

        ' Sums days (NomNom_Can) and amounts (NomNom_Ext) already recorded for this employee under
        ' position modCveVac with type '0' and status '1'; both queries run on cnnBDNom, which is
        ' not opened here, so the caller must have it open.
        strSum = "SELECT SUM(NomNom_Can) FROM NomNom WHERE " _
             & "NomNom_Emp = @Emp" _
             & " AND NomNom_Tip = " & PreparaStr("0") _
             & " AND NomNom_Pos = @Pos" _
             & " AND NomNom_Sta = " & PreparaStr("1")
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
        cmdSum.Parameters.AddWithValue("@Emp", strClave.Trim)
        cmdSum.Parameters.AddWithValue("@Pos", modCveVac.Trim)
        Try
            decDiaPag = cmdSum.ExecuteScalar
        Catch exc As Exception
            decDiaPag = 0
        End Try

        strSum = "SELECT SUM(NomNom_Ext) FROM NomNom WHERE " _
            & "NomNom_Emp = @Emp" _
            & " AND NomNom_Tip = " & PreparaStr("0") _
             & " AND NomNom_Pos = @Pos" _
             & " AND NomNom_Sta = " & PreparaStr("1")
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
        cmdSum.Parameters.AddWithValue("@Emp", strClave.Trim)
        cmdSum.Parameters.AddWithValue("@Pos", modCveVac.Trim)
        Try
            decImpPag = cmdSum.ExecuteScalar
        Catch exc As Exception
            decImpPag = 0
        End Try

        Leer_VacAgu()
        decDiaVac = decDiaVac - decDiaPag
    End Sub

    ''' <summary>
    ''' Linear search of the loaded vacation table for the first row whose aCve equals strAntig;
    ''' without a match all three values stay 0, and with an empty table they are not reset and keep
    ''' earlier values.
    ''' </summary>
    Private Sub Leer_VacAgu()
        If davTabVac.Count > 0 Then
            decDiaVac = 0
            decDiaAgu = 0
            decPriVac = 0

            For intJ = 0 To davTabVac.Count - 1
                Try
                    dr2 = dasTabVac.Tables("TabVac").Rows(intJ)

                    If strAntig = dr2.Item("aCve") Then
                        decDiaVac = dr2.Item("aVac")
                        decDiaAgu = dr2.Item("aAgu")
                        decPriVac = dr2.Item("aPri")
                        Exit For
                    End If

                Catch exc As Exception
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Reads all of vwVac ordered by aCve into dasTabVac and davTabVac, with the same error
    ''' handling and cleanup as Carga_TablaIsptMes.
    ''' </summary>
    Private Sub Cargar_TabVacAgu()
        Try
            cnnBDTabVac.ConnectionString = modstrcnnBDNom
            cnnBDTabVac.Open()

            strTabVac = "SELECT * FROM vwVac  ORDER BY aCve"
            dapTabVac.SelectCommand = New SqlClient.SqlCommand(strTabVac, cnnBDTabVac)

            dasTabVac = New DataSet()
            dapTabVac.Fill(dasTabVac, "TabVac")
            datTabVac = dasTabVac.Tables("TabVac")
            If Not dasTabVac Is Nothing Then
                davTabVac = New DataView
                davTabVac = dasTabVac.Tables("TabVac").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            dapTabVac.Dispose()
            dasTabVac.Dispose()
            cnnBDTabVac.Close()
            cnnBDTabVac.Dispose()
        End Try
    End Sub

End Class
