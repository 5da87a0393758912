' Builds the deductions for one employee and folio in a payroll run. It loads the stored
' pre-payroll lines into the grid and computes taxable income from the earnings rows. It then
' registers an ISPT deduction, an IMSS deduction and, when not already done, loan and savings
' deductions. Most state lives in form-level fields: Calcular_Deducciones reads davCdx, which
' Exhibe_PreNomina fills, and hands each amount to Iniciar_Registrar through decUnit, decExt,
' strConcepto and txtCon. The selected tab decides whether the ISPT base covers this period, the
' month to date or all records, and the last two subtract ISPT already recorded.
Imports System.Data.SqlClient


Partial Public Class frmNom_CalcularNomina
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the NomEsp row whose key is strCveCon and copies columns 4 to 7, by ordinal, into
    ''' strVecPos, decPremio, strVecHrs and strVecFac, so the table's column order must stay fixed.
    ''' When no row matches, those fields keep whatever values they already had.
    ''' </summary>
    Private Sub Leer_ConEsp()
        Try
            cnnBDNomEsp.ConnectionString = modstrcnnBDNom
            cnnBDNomEsp.Open()
            strEsp = "SELECT * FROM NomEsp " &
                "WHERE NomEsp_Cve = " & PreparaStr(strCveCon)
            cmdEsp = New SqlCommand(strEsp, cnnBDNomEsp)
            dapEsp.SelectCommand = New SqlCommand(strEsp, cnnBDNomEsp)
            darEsp = cmdEsp.ExecuteReader
            If darEsp.HasRows Then
                If darEsp.Read Then
                    'Rescatar los datos del concepto Especial.
                    Try
                        ' Each column is read in its own Try so that a DBNull or wrong-typed value
                        ' falls back without losing the others; the fallbacks are zero strings of
                        ' length 10, 15 and 12, and 0 for decPremio.
                        strVecPos = darEsp.GetString(4)
                    Catch ex As Exception
                        strVecPos = StrDup(10, "0")
                    End Try
                    Try
                        decPremio = darEsp.GetDecimal(5)
                    Catch ex As Exception
                        decPremio = 0
                    End Try
                    Try
                        strVecHrs = darEsp.GetString(6)
                    Catch ex As Exception
                        strVecHrs = StrDup(15, "0")
                    End Try
                    Try
                        strVecFac = darEsp.GetString(7)
                    Catch ex As Exception
                        strVecFac = StrDup(12, "0")
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdEsp.Dispose()
            dapEsp.Dispose()
            darEsp.Close()
            cnnBDNomEsp.Close()
            cnnBDNomEsp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the vwNom rows for the folio in txtCve and the employee in txtEmp, ordered by aTip
    ''' then aPos, binds their default view to grdCdx, then refreshes the buttons and totals.
    ''' bolNuevoCdx ends True exactly when the view has no rows, and bolNvo is set True on every
    ''' call.
    ''' </summary>
    Private Sub Exhibe_PreNomina()
        Try
            strCdx =
                "SELECT * FROM vwNom " &
                "WHERE aFolNom = " & PreparaStr(txtCve.Text) & " AND " &
                "aEmp = " & PreparaStr(txtEmp.Text) & " " &
                "ORDER BY aTip, aPos"

            ' cnnBDNomPre2 is neither opened nor closed here; Fill opens a closed connection for
            ' the query and closes it again.
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDNomPre2)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            If dasCdx IsNot Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                grdCdx.DataSource = davCdx

                ' A current row exists only when the bound view has rows, so row 0 is selected
                ' only for a non-empty result.
                If grdCdx.CurrentRowIndex <> -1 Then
                    grdCdx.CurrentRowIndex = 0
                    grdCdx.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            dapCdx.Dispose()
            ' Disposing the DataSet leaves its tables populated, so davCdx remains readable by
            ' Calcular_Deducciones after this call.
            dasCdx.Dispose()
        End Try

        Botones_ImprimeModifica()
        Exhibe_Totales()

        If davCdx.Count > 0 Then
            bolNuevoCdx = False
        Else
            bolNuevoCdx = True
        End If

        bolNvo = True
    End Sub

    ''' <summary>
    ''' Loads the NomNom rows for the current folio and employee into davNomNom without binding them
    ''' to any control, and closes its own connection afterwards.
    ''' </summary>
    Private Sub Leer_NomNom()
        Try
            cnnBDNomNom.ConnectionString = modstrcnnBDNom
            cnnBDNomNom.Open()
            strNomNom =
                "SELECT * FROM NomNom " &
                "WHERE NomNom_FolNom = " & PreparaStr(txtCve.Text) & " AND " &
                "NomNom_Emp = " & PreparaStr(txtEmp.Text)

            dapNomNom.SelectCommand = New SqlCommand(strNomNom, cnnBDNomNom)
            dasNomNom = New DataSet
            dapNomNom.Fill(dasNomNom, "tblNomNom")
            datNomNom = dasNomNom.Tables("tblNomNom")
            If dasNomNom IsNot Nothing Then
                davNomNom = New DataView
                davNomNom = dasNomNom.Tables("tblNomNom").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            dapNomNom.Dispose()
            dasNomNom.Dispose()
            cnnBDNomNom.Close()
            cnnBDNomNom.Dispose()
        End Try
    End Sub

    Private Sub Calcular_Deducciones()
        ' decTotIngSinSub sums aExt over earnings rows (aTip "0") except positions 92, 93 and 94.
        ' For example, rows 01 = 1000, 05 = 200 and 92 = 50 give 1200. It later serves as the base
        ' for percentage loan payments.
        decTotIngSinSub = 0
        For intI = 0 To davCdx.Count - 1
            If davCdx(intI)("aTip") = "0" Then
                Try
                    strPos = davCdx(intI)("aPos").trim
                Catch ex As Exception
                    ' A blank position falls to Case Else, so its amount still counts.
                    strPos = ""
                End Try
                Select Case strPos
                    Case "92"
                    Case "93"
                    Case "94"

                    Case Else
                        decTotIngSinSub += davCdx(intI)("aExt")
                End Select
            End If
        Next

        txtCon.Text = modCveIspt
        'Calculo de ISPT.
        If Not bolMul Then
            cnnBDNomCon.ConnectionString = modstrcnnBDNom
            cnnBDNomCon.Open()
        End If
        Leer_Con()
        If Not bolMul Then
            cnnBDNomCon.Close()
            cnnBDNomCon.Dispose()
        End If
        Calcular_DecIngGrav()
        ' Tabs 0 to 2 use this period's income only. Tab 3 adds earlier income recorded for month
        ' mMes in vwNom2. Tab 4 adds all earlier income on record for the employee.
        Select Case Me.cmbTab.SelectedIndex
            Case 0, 1, 2
                ' decTotIng is borrowed as the input to Calcular_Ispt and restored from
                ' decTotIngAnt at the end of each branch.
                decTotIngAnt = decTotIng
                decTotIng = decIngGrav
                decTotIng = decTotIng - decTotExe

                ' With chkAgu checked, strTabIspt "30" and decSalMinDed = 30 × mdecUma are set and
                ' Carga_TablaIspt runs first. decMesAgu prorates to a month, e.g. 36500 / 365 ×
                ' 30.4 = 3040, and decIngParaSub adds 30 × mdecSalMin to that.
                If chkAgu.Checked Then
                    strTabIspt = "30"
                    decSalMinDed = 30 * mdecUma
                    Carga_TablaIspt()

                    decMesAgu = System.Convert.ToDouble(decTotIng / 365) * 30.4
                    decSueMes = 30 * mdecSalMin
                    decIngParaSub = decMesAgu + decSueMes
                End If

                'Calculo del ISPT
                Calcular_Ispt()
                ' The ISPT amount is read from decUnit after Calcular_Ispt.
                decExt = decUnit
                decTotIng = decTotIngAnt
            Case 3
                cnnBDNomMes.ConnectionString = modstrcnnBDNom
                cnnBDNomMes.Open()
                Carga_ConIng()
                decIngGravAnt = 0
                decIngExeAnt = 0
                ' For each concept loaded by Carga_ConIng, aPos picks a character of strVecCon.
                ' Only positions flagged "1" add their month sums of aExt and aExe to
                ' decIngGravAnt and decIngExeAnt.
                For intJ = 0 To davConIng.Count - 1
                    Try
                        dr3 = dasConIng.Tables("tabConIng").Rows(intJ)
                        strPos = dr3("aPos")
                        ' When reading aPos throws, strPos and intPos keep their values from the
                        ' previous iteration.
                        intPos = CInt(strPos)
                    Catch ex As Exception
                    End Try
                    decIngTem = 0
                    If Mid(strVecCon, intPos, 1) = "1" Then
                        strSum =
                            "SELECT SUM(aExt) FROM vwNom2 " &
                            "WHERE aEmp = " & PreparaStr(txtEmp.Text.Trim) & " AND " &
                            "aTip = " & PreparaStr("0") & " AND " &
                            "aPos = " & PreparaStr(strPos) & " AND " &
                            "aMes = " & PreparaStr(mMes) & " AND " &
                            "aSta = " & PreparaStr("1")
                        cmdSum = New SqlCommand(strSum, cnnBDNomMes)
                        Try
                            ' ExecuteScalar returns DBNull when SUM finds no rows, and converting
                            ' that to Decimal throws, so the Catch turns an empty sum into 0.
                            decIngTem = cmdSum.ExecuteScalar
                        Catch ex As Exception
                            decIngTem = 0
                        End Try
                        strSum =
                            "SELECT SUM(aExe) FROM vwNom2 " &
                            "WHERE aEmp = " & PreparaStr(txtEmp.Text.Trim) & " AND " &
                            "aTip = " & PreparaStr("0") & " AND " &
                            "aPos = " & PreparaStr(strPos) & " AND " &
                            "aMes = " & PreparaStr(mMes) & " AND " &
                            "aSta = " & PreparaStr("1")
                        cmdSum = New SqlCommand(strSum, cnnBDNomMes)
                        Try
                            decIngExeTem = cmdSum.ExecuteScalar
                        Catch ex As Exception
                            decIngExeTem = 0
                        End Try
                        decIngGravAnt += decIngTem
                        decIngExeAnt += decIngExeTem
                    End If
                Next
                ' Earlier taxable income is taken net of earlier exemptions, e.g. 9000 taxable
                ' minus 500 exempt leaves 8500.
                decIngGravAnt -= decIngExeAnt
                'Obtiene lo de Ipsp de los meses anteriores.
                strSum =
                    "SELECT SUM(aExt) FROM vwNom2 " &
                    "WHERE aEmp = " & PreparaStr(txtEmp.Text.Trim) & " AND " &
                    "aTip = " & PreparaStr("1") & " AND " &
                    "aPos = " & PreparaStr(modCveIspt) & " AND " &
                    "aMes = " & PreparaStr(mMes) & " AND " &
                    "aSta = " & PreparaStr("1")
                cmdSum = New SqlCommand(strSum, cnnBDNomMes)
                Try
                    ' ISPT already recorded this month (aTip "1", position modCveIspt) is
                    ' subtracted from the month-to-date result below.
                    decTotIsptMes = cmdSum.ExecuteScalar
                Catch ex As Exception
                    decTotIsptMes = 0
                End Try

                decTotIngAnt = decTotIng
                ' A bolPtu run forces chkNoIngMes on, so its base leaves out earlier month income
                ' and nothing recorded earlier is subtracted.
                If bolPtu Then
                    chkNoIngMes.Checked = True
                End If
                If Not chkNoIngMes.Checked Then
                    ' Month-to-date base: earlier net taxable income plus this period's taxable
                    ' income minus its exemptions, e.g. 8500 + 2000 − 300 = 10200.
                    decTotIng = (decIngGravAnt + decIngGrav) - decTotExe
                Else
                    decTotIng = decIngGrav - decTotExe
                End If
                Calcular_Ispt()
                If Not chkNoIngMes.Checked Then
                    decSubAnt = decSubAnt
                    ' When decSubPag is zero, decExt = decUnit − decTotIsptMes, e.g. 1200 − 900 =
                    ' 300. Otherwise decSubPag is used as the amount directly.
                    If decSubPag = 0 Then
                        decExt = decUnit - decTotIsptMes
                    Else
                        decExt = decSubPag
                    End If
                Else
                    decExt = decUnit
                End If
                ' A negative amount is moved into decSubPag as a positive value and the deduction
                ' becomes 0, e.g. −150 gives decSubPag 150 and decExt 0.
                If decExt < 0 Then
                    decSubPag = -decExt
                    decExt = 0
                End If
                decUnit = decExt
                decTotIng = decTotIngAnt
                cnnBDNomMes.Close()
                cnnBDNomMes.Dispose()
            Case 4
                cnnBDNomAno.ConnectionString = modstrcnnBDNom
                cnnBDNomAno.Open()
                Carga_ConIng()
                decIngGravAnt = 0
                ' This branch recomputes decTotExe from the records, replacing the period's
                ' exemptions. It adds each position's exempt sum even when that position's
                ' strVecCon flag is not "1".
                decTotExe = 0
                For intJ = 0 To davConIng.Count - 1
                    Try
                        dr3 = dasConIng.Tables("tabConIng").Rows(intJ)
                        strPos = dr3("aPos")
                        intPos = CInt(strPos)
                    Catch ex As Exception
                    End Try
                    decIngTem = 0
                    If Mid(strVecCon, intPos, 1) = "1" Then
                        strSum =
                            "SELECT SUM(aExt) FROM vwNom2 " &
                            "WHERE aEmp = " & PreparaStr(txtEmp.Text.Trim) & " AND " &
                            "aTip = " & PreparaStr("0") & " AND " &
                            "aPos = " & PreparaStr(strPos) & " AND " &
                            "aSta = " & PreparaStr("1")
                        cmdSum = New SqlCommand(strSum, cnnBDNomAno)
                        Try
                            decIngTem = cmdSum.ExecuteScalar
                        Catch ex As Exception
                            decIngTem = 0
                        End Try
                    End If
                    decIngGravAnt += decIngTem
                    strSum =
                       "SELECT SUM(aExe) FROM vwNom2 " &
                       "WHERE aEmp = " & PreparaStr(txtEmp.Text.Trim) & " AND " &
                       "aTip = " & PreparaStr("0") & " AND " &
                       "aPos = " & PreparaStr(strPos) & " AND " &
                       "aSta = " & PreparaStr("1")
                    cmdSum = New SqlCommand(strSum, cnnBDNomAno)
                    Try
                        decExe = cmdSum.ExecuteScalar
                    Catch ex As Exception
                        decExe = 0
                    End Try
                    decTotExe += decExe
                Next
                'Obtiene lo de Ipsp de los meses anteriores.
                strSum =
                    "SELECT SUM(aExt) FROM vwNom2 " &
                    "WHERE aEmp = " & PreparaStr(txtEmp.Text.Trim) & " AND " &
                    "aTip = " & PreparaStr("1") & " AND " &
                    "aPos = " & PreparaStr(modCveIspt) & " AND " &
                    "aSta = " & PreparaStr("1")
                cmdSum = New SqlCommand(strSum, cnnBDNomAno)
                Try
                    decTotIsptAno = cmdSum.ExecuteScalar
                Catch ex As Exception
                    decTotIsptAno = 0
                End Try
                decTotIngAnt = decTotIng
                decTotIng = (decIngGravAnt + decIngGrav) - decTotExe

                Calcular_Ispt()
                ' The tax on the year-to-date base minus ISPT already recorded for the employee
                ' gives this period's amount.
                decExt = decUnit - decTotIsptAno
                decUnit = decExt
                decTotIng = decTotIngAnt
                cnnBDNomAno.Close()
                cnnBDNomAno.Dispose()
        End Select

        txtCon.Text = modCveIspt
        ' decCan and lblUni are cleared before each registration in this method. decUnit is set
        ' equal to decExt after Buscar_ConceptoDed, so Iniciar_Registrar receives matching values.
        decCan = 0
        lblUni.Text = ""
        strConcepto = modCveIspt
        Buscar_ConceptoDed()
        decUnit = decExt
        Iniciar_Registrar()
        ' When strPos is "11", the method ends right after the ISPT registration, skipping IMSS,
        ' loans and savings.
        If strPos = "11" Then
            Exit Sub
        End If

        'Calculo del IMSS
        txtCon.Text = modCveImss
        decCan = 0
        lblUni.Text = ""
        ' The IMSS amount from decImss is rounded to two decimals and registered only when
        ' positive, with strPosX set to the IMSS key first.
        Calcular_Imss()
        decUnit = decImss
        decUnit = Math.Round(decUnit, 2)
        decExt = decUnit
        strConcepto = modCveImss
        Buscar_ConceptoDed()
        If decExt > 0 Then
            strPosX = modCveImss
            Iniciar_Registrar()
        End If

        'Prestamos
        If Not bolPre Then
            Leer_Prestamos()
            If davPre.Count > 0 Then
                bolPre = True
                If Not bolMul Then
                    cnnBDNomCxc.ConnectionString = modstrcnnBDNom
                    cnnBDNomCxc.Open()
                End If
                For intP = 0 To davPre.Count - 1
                    Try
                        dr1 = dasPre.Tables("tblPre").Rows(intP)
                        Try
                            strFolio = dr1("aCve")
                        Catch ex As Exception
                            strFolio = ""
                        End Try
                        Try
                            decDeb = dr1("aDeb")
                        Catch ex As Exception
                            decDeb = 0
                        End Try
                        Try
                            decHab = dr1("aHab")
                        Catch ex As Exception
                            decHab = 0
                        End Try
                        ' The loan balance is debit minus credit, e.g. 5000 − 3200 = 1800.
                        decSaldo = decDeb - decHab

                        Leer_decPag()
                        'Obtener los ingresos para obtener los dias trabajados.
                        If strCvePre = modCveInfo Then
                            If strUniOrd = "1" Then 'Si es Infonavit, Calcular los dias
                                Calcular_DiasInf()
                                Try
                                    decDiasTrabInf = decDiasInf / decHrs
                                Catch ex As Exception
                                    decDiasTrabInf = 0
                                End Try
                            Else
                                Calcular_DiasInf()
                                decDiasTrabInf = decDiasInf
                            End If
                            ' Unless strStaInfFij is "1", a decPag below 1 is a rate on decSueInt,
                            ' e.g. 0.2 × 400 × 7 days = 560. A decPag of 1 or more is a multiple
                            ' of mdecUmi spread over mdecFacDiaMes, e.g. (100 × 3) / 30 × 7 = 70.
                            If strStaInfFij <> "1" Then 'Para preinfo Ordinario en v3
                                If decPag < 1 Then
                                    decPag = decSueInt * decPag * decDiasTrabInf
                                Else
                                    decPag = ((mdecUmi * decPag) / mdecFacDiaMes) * decDiasTrabInf
                                End If
                            End If

                        Else
                            ' For other loans, a decPag strictly between 0 and 1 is a fraction of
                            ' decTotIngSinSub, e.g. 0.1 × 1200 = 120. Values of 1 or more are
                            ' taken as fixed amounts.
                            If decPag > 0 And decPag < 1 Then
                                decPag = decPag * decTotIngSinSub
                            End If
                        End If

                        ' The payment is capped at the outstanding balance, so 560 against a 300
                        ' balance pays 300.
                        If decPag < decSaldo Then
                            decPago = decPag
                        Else
                            decPago = decSaldo
                        End If
                        ' Zero payments and rows without a concept key are skipped. A failure on
                        ' one row shows its message and the loop moves on to the next row.
                        If decPago = 0 Then Continue For
                        If strCvePre = "" Then Continue For
                        txtCon.Text = strCvePre
                        decCan = 0
                        lblUni.Text = ""
                        decUnit = decPago
                        decExt = decUnit
                        strConcepto = strCvePre

                        If decExt > 0 Then Iniciar_Registrar()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                Next
                If Not bolMul Then
                    cnnBDNomCxc.Close()
                    cnnBDNomCxc.Dispose()
                End If
            End If

            'Ahorros
            Leer_Ahorros()
            If davAho.Count > 0 Then
                bolPre = True
                If Not bolMul Then
                    cnnBDNomCxp.ConnectionString = modstrcnnBDNom
                    cnnBDNomCxp.Open()
                End If

                For intP = 0 To davAho.Count - 1
                    Try
                        dr1 = dasAho.Tables("tblAho").Rows(intP)
                        Try
                            strFolio = dr1("aCve")
                        Catch ex As Exception
                            strFolio = ""
                        End Try
                        Try
                            decDeb = dr1("aDeb")
                        Catch ex As Exception
                            decDeb = 0
                        End Try
                        Try
                            decHab = dr1("aHab")
                        Catch ex As Exception
                            decHab = 0
                        End Try
                        ' The savings balance is credit minus debit, the reverse of the loan
                        ' balance.
                        decSaldo = decHab - decDeb
                        Leer_decAho()
                        decPago = decPag
                        If decPago = 0 Then Continue For
                        If strCveAho = "" Then Continue For
                        txtCon.Text = strCveAho
                        decCan = 0
                        lblUni.Text = ""
                        decUnit = decPago
                        decExt = decUnit
                        strConcepto = strCveAho
                        If decExt > 0 Then Iniciar_Registrar()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                Next
                If Not bolMul Then
                    cnnBDNomCxp.Close()
                    cnnBDNomCxp.Dispose()
                End If
            End If
        End If
        ' Clearing bolCalcDed and hiding btnCalcDed happen only on this path. The early exit at
        ' position "11" leaves both as they were.
        bolCalcDed = False
        btnCalcDed.Visible = False
    End Sub

    ''' <summary>
    ''' Sums aExt of earnings rows (aTip "0") whose aPos flag in strVecCon is "1" into decIngGrav.
    ''' It moves the grid's current row through each row to read it, then back to row 0 at the end.
    ''' For position "05", only the part above 5 × mdecUma counts: 800 with mdecUma 100 adds 300,
    ''' and an amount at or below that limit adds 0.
    ''' </summary>
    Private Sub Calcular_DecIngGrav()
        decIngGrav = 0
        For intI = 0 To davCdx.Count - 1
            grdCdx.CurrentRowIndex = intI
            strTipC = davCdx(grdCdx.CurrentRowIndex)("aTip")
            Select Case strTipC
                Case "0"
                    Try
                        ' An aPos such as "05" converts to 5 for Mid, while strPos keeps the
                        ' leading zero for the "05" comparison. An unreadable aPos falls back to
                        ' position 1 and key "01".
                        intPos = davCdx(grdCdx.CurrentRowIndex)("aPos")
                    Catch ex As Exception
                        intPos = 1
                    End Try
                    Try
                        strPos = davCdx(grdCdx.CurrentRowIndex)("aPos")
                    Catch ex As Exception
                        strPos = "01"
                    End Try
                    If Mid(strVecCon, intPos, 1) = "1" Then
                        'Hay que restarle 5 veces UMA al valor LIQUIDO
                        If strPos = "05" Then
                            decSubX = davCdx(intI)("aExt")
                            dec05 = 5 * mdecUma
                            decSubX = decSubX - dec05
                            If decSubX < 0 Then
                                decSubX = 0
                            End If
                            decIngGrav += decSubX
                        Else
                            decIngGrav += davCdx(grdCdx.CurrentRowIndex)("aExt")
                        End If
                    End If
            End Select
        Next
        If davCdx.Count > 0 Then
            grdCdx.CurrentRowIndex = 0
        End If
    End Sub

End Class
