' Computes an employee's seniority and vacation days, and the Ispt amount on vacation income, from
' payroll tables in SQL Server, with all state kept in form-level fields. Leer_Emp loads the
' employee and derives whole years and leftover months of seniority. Calcular_DiasVac sets
' vacation days still owed. Calcular_DecIngGrav builds taxable income from the concept flags.
' Calcular_Ispt then runs Calcula_Ispt in a mode chosen by cmbTab, using the bracket row from
' Leer_Ispt and the decSubFij amount. The lookups need Carga_TablaIspt and Carga_TablaSubsidio to
' have filled their DataViews first, and Calcula_Ispt reads decSubFij as already set, for example
' by Calcular_SubEmp.
Imports System.Data.SqlClient

Partial Public Class frmNom_ConsultarAntiguedad
    Inherits System.Windows.Forms.Form

    ' Variables Enteras  

    ' Variables Decimales 

    ' Variables String 

#Region "Procedimientos"

    Private Sub Calcular_Ispt()
        ' The exempt amount is subtracted in place, so each call to this method lowers decIngGrav
        ' again by decExe.
        decIngGrav = decIngGrav - decExe
        ' Indexes 0 to 2 tax the current taxable income alone. Index 3 adds taxable concepts
        ' already recorded in month mMes and subtracts the Ispt already recorded that month. Index
        ' 4 does the same over every matching vwNom2 row for the employee, with no month filter.
        Select Case Me.cmbTab.SelectedIndex
            Case 0 To 2
                ' decTotIng is the input of both Leer_Ispt and Calcula_Ispt, so it is swapped for
                ' the taxable base here and restored afterwards.
                decTotIngAnt = decTotIng
                decTotIng = decIngGrav
                Call Calcula_Ispt()
                ' decExt receives the amount after subsidy; decUnit keeps the same value.
                decExt = decUnit

                decTotIng = decTotIngAnt
            Case 3
                ' Every query in this branch runs on cnnBDNom, which is closed and disposed at the
                ' end of the branch.
                cnnBDNom.ConnectionString = modstrcnnBDNom
                cnnBDNom.Open()


                ' Carga_ConIng refills dasConIng and davConIng, which the loop below walks row by
                ' row.
                Call Carga_ConIng()

                decIngGravAnt = 0
                ' The view count bounds the loop, but rows are read from the underlying table by
                ' index.
                For intJ = 0 To davConIng.Count - 1
                    Try
                        dr3 = dasConIng.Tables("tabConIng").Rows(intJ)

                        strPos = dr3("aPos")
                        ' strPos holds the concept position, and its integer form is used as a
                        ' 1-based index into the flag string strVecCon.
                        intPos = strPos
                    Catch ex As Exception
                    End Try

                    decIngTem = 0
                    ' Only positions whose flag character is "1" are summed; other concepts add
                    ' zero.
                    If Mid(strVecCon, intPos, 1) = "1" Then

                        strSum = "SELECT SUM(aExt) FROM vwNom2 WHERE aEmp = " & PreparaStr(mStrCveEmp.Trim) & " AND aTip = " & PreparaStr("0") & " AND aPos = " & PreparaStr(strPos) & " AND aMes = " & PreparaStr(mMes) & " AND aSta = " & PreparaStr("1")

                        cmdSum = New SqlCommand(strSum, cnnBDNom)
                        Try
                            ' SUM returns NULL when nothing matches, and converting DBNull to
                            ' Decimal throws, so the Catch turns that case into 0.
                            decIngTem = cmdSum.ExecuteScalar
                        Catch exc As Exception
                            decIngTem = 0
                        End Try
                    End If
                    ' Example: flagged concepts with month totals of 3000 and 5000 give
                    ' decIngGravAnt = 8000.
                    decIngGravAnt = decIngGravAnt + decIngTem
                Next

                ' Type "1" at position modCveIspt sums the Ispt already recorded for the employee
                ' in the same month.
                strSum = "SELECT SUM(aExt) FROM vwNom2 WHERE aEmp = " & PreparaStr(mStrCveEmp.Trim) & " AND aTip = " & PreparaStr("1") & " AND aPos = " & PreparaStr(modCveIspt) & " AND aMes = " & PreparaStr(mMes) & " AND aSta = " & PreparaStr("1")

                cmdSum = New SqlCommand(strSum, cnnBDNom)
                Try
                    decTotIsptMes = cmdSum.ExecuteScalar
                Catch exc As Exception
                    decTotIsptMes = 0
                End Try

                decTotIngAnt = decTotIng
                ' Example: 8000 already earned plus 2000 now gives a base of 10000. If
                ' Calcula_Ispt yields 1200 and 1000 was already withheld, decExt becomes 200.
                decTotIng = decIngGravAnt + decIngGrav
                Call Calcula_Ispt()
                decExt = decUnit - decTotIsptMes

                ' decUnit is overwritten with the difference, so callers reading either field see
                ' the net amount.
                decUnit = decExt
                decTotIng = decTotIngAnt

                cnnBDNom.Close()
                cnnBDNom.Dispose()
            Case 4
                cnnBDNom.ConnectionString = modstrcnnBDNom
                cnnBDNom.Open()


                Call Carga_ConIng()

                decIngGravAnt = 0
                For intJ = 0 To davConIng.Count - 1

                    Try
                        dr3 = dasConIng.Tables("tabConIng").Rows(intJ)

                        strPos = dr3("aPos")
                        intPos = strPos
                    Catch ex As Exception
                    End Try

                    decIngTem = 0
                    If Mid(strVecCon, intPos, 1) = "1" Then

                        ' Same sum as the monthly branch but without the aMes filter, so it spans
                        ' all months present in vwNom2.
                        strSum = "SELECT SUM(aExt) FROM vwNom2 WHERE aEmp = " & PreparaStr(mStrCveEmp.Trim) & " AND aTip = " & PreparaStr("0") & " AND aPos = " & PreparaStr(strPos) & " AND aSta = " & PreparaStr("1")

                        cmdSum = New SqlCommand(strSum, cnnBDNom)
                        Try
                            decIngTem = cmdSum.ExecuteScalar
                        Catch exc As Exception
                            decIngTem = 0
                        End Try
                    End If
                    decIngGravAnt = decIngGravAnt + decIngTem
                Next

                strSum = "SELECT SUM(aExt) FROM vwNom2 WHERE aEmp = " & PreparaStr(mStrCveEmp.Trim) & " AND aTip = " & PreparaStr("1") & " AND aPos = " & PreparaStr(modCveIspt) & " AND aSta = " & PreparaStr("1")
                cmdSum = New SqlCommand(strSum, cnnBDNom)
                Try
                    decTotIsptAno = cmdSum.ExecuteScalar
                Catch exc As Exception
                    decTotIsptAno = 0
                End Try

                decTotIngAnt = decTotIng
                decTotIng = decIngGravAnt + decIngGrav
                Call Calcula_Ispt()
                ' The yearly total already withheld is subtracted from the Ispt on the combined
                ' base, following the same pattern as the monthly branch.
                decExt = decUnit - decTotIsptAno
                decUnit = decExt
                decTotIng = decTotIngAnt

                cnnBDNom.Close()
                cnnBDNom.Dispose()
        End Select
    End Sub

    Private Sub Calcular_DecIngGrav()
        ' Starts from zero, so the result holds only the vacation amounts added below.
        decIngGrav = 0

        cnnBDNomCon.ConnectionString = modstrcnnBDNom
        ' Leer_Con reads through cnnBDNomCon, so the connection must be open before that call.
        cnnBDNomCon.Open()

        ' +++++++++++++++++++++++++++++++++++ Arma vector de conceptos del empleado
        strCveCon = modCveIspt

        ' +++++++++++++++++++++++++++++++++++ Llena tabla de conceptos
        Call Leer_Con()

        ' -------------------------------------- Suma días de vacaciones y prima vacacional
        intPos = modCveVac
        ' mDecVac counts only if the flag string has "1" at position modCveVac. Example: with "1"
        ' there and "0" at modCvePriVac, decIngGrav equals mDecVac alone.
        If Mid(strVecCon, intPos, 1) = "1" Then
            decIngGrav = decIngGrav + mDecVac
        End If

        intPos = modCvePriVac
        If Mid(strVecCon, intPos, 1) = "1" Then
            decIngGrav = decIngGrav + mDecPriVac
        End If

        cnnBDNomCon.Close()
        cnnBDNomCon.Dispose()
    End Sub

    Private Sub Leer_Con()
        ' +++++++++++++++++++++++++++++++++++++++ Se leen todos los conceptos ++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Try
            ' Reads the NomCon row for position strCveCon; column 9 of that row is the flag string
            ' used by Mid lookups elsewhere.
            strCon = "SELECT * FROM NomCon WHERE NomCon_Cve = " + PreparaStr("1") + " AND NomCon_Pos = " + PreparaStr(strCveCon)

            cmdCon = New SqlCommand(strCon, cnnBDNomCon)

            dapCon.SelectCommand = New SqlCommand(strCon, cnnBDNomCon)

            darCon = cmdCon.ExecuteReader()

            ' With no matching row, strVecCon keeps whatever value it held before.
            If darCon.HasRows Then
                If darCon.Read Then
                    Try
                        strVecCon = darCon.GetString(9).Trim
                    Catch ex As Exception
                        ' A NULL or non-string column falls back to 100 "0" characters, so no
                        ' concept is flagged.
                        strVecCon = StrDup(100, "0")
                    End Try
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            ' ++++++++++++++++++++++++ Cierra las colecciones, objetos y lectores de datos ++++++++++++++++++++++++++++++++++++++++++++++++++++
            cmdCon.Dispose()
            ' The adapter never runs here; only the reader returned by cmdCon supplies data.
            dapCon.Dispose()

            darCon.Close()
        End Try
    End Sub

    Private Sub Carga_ConIng()
        Try
            ' The DataSet is replaced on the next lines anyway, so this Clear only empties the
            ' previous instance.
            dasConIng.Clear()

            cnnBDConIng.ConnectionString = modstrcnnBDNom
            cnnBDConIng.Open()

            ' Loads the list of concepts with aCve "0", whose aPos values drive the sums in
            ' Calcular_Ispt.
            strConIng = "SELECT * FROM vwCon WHERE aCve = " & PreparaStr("0")

            dapConIng.SelectCommand = New SqlCommand(strConIng, cnnBDConIng)

            dasConIng = New DataSet
            dapConIng.Fill(dasConIng, "tabConIng")

            'Cargando el data adapter a la tabla 
            datConIng = dasConIng.Tables("tabConIng")

            'Cargando el data set a la tabla 
            If Not dasConIng Is Nothing Then
                davConIng = New DataView
                ' davConIng is the default view of the freshly filled table and is read later by
                ' Calcular_Ispt.
                davConIng = dasConIng.Tables("tabConIng").DefaultView
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' +++++++++++++++++++++++++++++++++ Cierra las colecciones y el objeto de conexión
            dapConIng.Dispose()
            ' Disposing the DataSet does not discard its loaded tables, so the rows stay readable
            ' through dasConIng and davConIng.
            dasConIng.Dispose()
            cnnBDConIng.Close()
            cnnBDConIng.Dispose()
        End Try
    End Sub

    Private Sub Calcula_Ispt()
        Call Leer_Ispt()
        ' Example: decTotIng 10000, decLimInf 9000, decPorc 10 and decFij 500 give (1000 × 0.10) +
        ' 500 = 600.
        decUnit = ((decTotIng - decLimInf) * (decPorc / 100)) + decFij
        decUnit = Math.Round(decUnit, 2)
        ' If decSubFij is 700, the 600 above becomes decSubPag = 100 and decUnit = 0. If decSubFij
        ' is 200, decUnit becomes 400 and decSubPag is 0.
        If decUnit < decSubFij Then
            decSubPag = decSubFij - decUnit          ' Subsidio a pagar
            decSubPag = Math.Round(decSubPag, 2)

            decUnit = 0
        Else
            decSubPag = 0
            decUnit = decUnit - decSubFij
            decUnit = Math.Round(decUnit, 2)
        End If
    End Sub

    Private Sub Leer_Ispt()
        ' With an empty view, every bracket field keeps its previous value.
        If Me.davTab.Count > 0 Then
            decFij = 0
            decPorc = 0
            For intI = 0 To Me.davTab.Count - 1
                Try
                    dr1 = dasTab.Tables("tblTab").Rows(intI)

                    ' Rows come ordered by aInf, so the first row whose aSup is at least decTotIng
                    ' is the bracket. If no row matches, decFij and decPorc stay 0 while decLimInf
                    ' and decLimSup keep older values.
                    If decTotIng <= dr1("aSup") Then
                        decLimInf = dr1("aInf")
                        decLimSup = dr1("aSup")
                        decFij = dr1("aFij")
                        decPorc = dr1("aPor")
                        Exit For
                    End If
                Catch ex As Exception
                End Try
            Next
        End If
    End Sub

    Private Sub Calcular_SubEmp()
        ' Same first-match lookup as Leer_Ispt, on the subsidy table. decSubFij stays 0 when
        ' decTotIng exceeds every aSup.
        If Me.davSub.Count > 0 Then
            decSubFij = 0
            For intI = 0 To Me.davSub.Count - 1
                Try
                    dr1 = dasSub.Tables("tblSub").Rows(intI)

                    If decTotIng <= dr1("aSup") Then
                        decSubFij = dr1("aFij")
                        decIngInf = dr1("aInf")
                        Exit For
                    End If
                Catch ex As Exception
                End Try
            Next
        End If
    End Sub

    Private Sub Carga_TablaIspt()
        Try
            cnnBDNomTab.ConnectionString = modstrcnnBDNom
            cnnBDNomTab.Open()

            ' The ORDER BY aInf is what makes the first-match search in Leer_Ispt pick the correct
            ' bracket.
            strTab = "SELECT * FROM vwTab WHERE aTab = " & PreparaStr(strTabIspt) & " ORDER BY aInf"

            dapTab.SelectCommand = New SqlCommand(strTab, cnnBDNomTab)

            dasTab = New DataSet
            dapTab.Fill(dasTab, "tblTab")

            'Cargando el data adapter a la tabla 
            datTab = dasTab.Tables("tblTab")

            'Cargando el data set a la tabla 
            If Not dasTab Is Nothing Then
                davTab = New DataView
                davTab = dasTab.Tables("tblTab").DefaultView
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            ' ++++++++++++++++++++++++++ Cierra las colecciones y el objeto de conexión
            dapTab.Dispose()
            dasTab.Dispose()
            cnnBDNomTab.Close()
            cnnBDNomTab.Dispose()
        End Try
    End Sub

    Private Sub Carga_TablaSubsidio()
        Try
            cnnBDNomSub.ConnectionString = modstrcnnBDNom
            cnnBDNomSub.Open()

            ' The same strTabIspt key as the Ispt table, also ordered by aInf, for the first-match
            ' search in Calcular_SubEmp.
            strSub = "SELECT * FROM vwSub WHERE aTab = " & PreparaStr(strTabIspt) & " ORDER BY aInf"

            dapSub.SelectCommand = New SqlCommand(strSub, cnnBDNomSub)

            dasSub = New DataSet
            dapSub.Fill(dasSub, "tblSub")

            'Cargando el data adapter a la tabla 
            datSub = dasSub.Tables("tblSub")

            'Cargando el data set a la tabla 
            If Not dasSub Is Nothing Then
                davSub = New DataView
                davSub = dasSub.Tables("tblSub").DefaultView
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            ' ++++++++++++++++++++++++++ Cierra las colecciones y el objeto de conexión
            dapSub.Dispose()
            dasSub.Dispose()
            cnnBDNomSub.Close()
            cnnBDNomSub.Dispose()
        End Try
    End Sub

    Private Sub Calcular_DiasVac()

        ' +++++++++++++++++++++++++++++++++++ Carga días de vacaciones por año

        Call Cargar_TabVac()


        ' ++++++++++++++++++++++++++++++++++++++++++++++++++++++++ Cálculo de antiguedad ++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

        Try
            ' Whole years are the anniversaries already reached, so a year counts only from the
            ' actual anniversary date.
            decAntig = Calcular_Periodos(DateInterval.Year)
        Catch ex As Exception
            ' Any failure leaves zero whole years.
            decAntig = 0
        End Try

        ' ======================================= Calcula meses de antigüedad
        Try
            ' Unlike Leer_Emp, this counts calendar month boundaries crossed, not completed
            ' months. Example: entry on the 31st of one month and today on the 1st of the next
            ' gives 1.
            decAntigMes = DateDiff(DateInterval.Month, mDatFecIng.Date, Today.Date, vbSunday, vbFirstJan1)
        Catch ex As Exception
            decAntigMes = 0
        End Try

        ' Left-pads the year count to two digits, so 5 becomes "05".
        strAntig = StrDup(2 - Len(decAntig.ToString.Trim), "0") & decAntig.ToString.Trim

        ' +++++++++++++++++++++++++++++++++++++++++++ Obtiene los días pagados de vacaciones
        strSum = "SELECT SUM(NomNom_Can) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) & " AND NomNom_Tip = " & PreparaStr("0") & " AND NomNom_Pos = " & PreparaStr(modCveVac) & " AND NomNom_Sta = " & PreparaStr("1")
        ' Runs on cnnBDNom, which this method does not open, so the caller must leave it open.
        cmdSum = New SqlCommand(strSum, cnnBDNom)
        Try
            ' Days recorded for the vacation concept modCveVac. A NULL sum falls to 0 through the
            ' Catch.
            decDiaPag = cmdSum.ExecuteScalar
        Catch exc As Exception
            decDiaPag = 0
        End Try

        ' +++++++++++++++++++++++++++++++++++++++++++ Obtiene el importe a pagado de vacaciones
        strSum = "SELECT SUM(NomNom_Ext) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) & " AND NomNom_Tip = " & PreparaStr("0") & " AND NomNom_Pos = " & PreparaStr(modCveVac) & " AND NomNom_Sta = " & PreparaStr("1")
        cmdSum = New SqlCommand(strSum, cnnBDNom)
        Try
            ' The amount recorded for the same vacation concept, with the same NULL handling.
            decImpPag = cmdSum.ExecuteScalar
        Catch exc As Exception
            decImpPag = 0
        End Try

        Call Leer_Vac()
        ' Days still owed are decDiaVac, as set by Leer_Vac, minus the days already recorded as
        ' paid.
        decDiaVac = decDiaVac - decDiaPag

    End Sub

    Private Function Calcular_Periodos(ByVal intervalo As DateInterval) As Decimal
        ' DateDiff counts boundaries crossed rather than full periods. If adding the count back to
        ' the entry date overshoots today, the last period is incomplete and is dropped. Example:
        ' entry on the 20th, today the 10th of the same month five years later: DateDiff gives 5,
        ' so the result is 4.
        Dim lngPer As Long = DateDiff(intervalo, mDatFecIng.Date, Today.Date)
        If DateAdd(intervalo, lngPer, mDatFecIng.Date) > Today.Date Then lngPer = lngPer - 1
        Return lngPer
    End Function

    Private Sub Leer_Emp()
        ' +++++++++++++++++++++++++++++++++++++++++++++++++++ Se leen los datos del Empleado +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Try

            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()

            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = " + PreparaStr(mStrCveEmp.Trim)

            cmdEmp = New SqlCommand(strEmp, cnnBDNomEmp)

            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNomEmp)

            darEmp = cmdEmp.ExecuteReader()

            If darEmp.HasRows Then
                If darEmp.Read Then

                    Try
                        ' Each column is read in its own Try, so a NULL or missing field blanks
                        ' only that value and the rest still load.
                        mStrRfc = darEmp.GetString(1).Trim
                    Catch ex As Exception
                        mStrRfc = ""
                    End Try

                    Try
                        mStrImss = darEmp.GetString(15).Trim
                    Catch ex As Exception
                        mStrImss = ""
                    End Try

                    Try
                        mStrCurp = darEmp.GetString(16).Trim
                    Catch ex As Exception
                        mStrCurp = ""
                    End Try

                    Try
                        ' Column 17 is the position key. Leer_Pue runs on cnnBDNomPue, and
                        ' mDecSueDia is updated only when that lookup succeeds.
                        strCvePue = darEmp.GetString(17).Trim

                        cnnBDNomPue.ConnectionString = modstrcnnBDNom
                        cnnBDNomPue.Open()

                        Call Leer_Pue()

                        cnnBDNomPue.Close()
                        cnnBDNomPue.Dispose()

                        mDecSueDia = decSueDia
                        mStrCvePue = strCvePue
                        mStrNomPue = strNomPue.Trim
                    Catch ex As Exception
                        mStrCvePue = ""
                        mStrNomPue = ""
                    End Try

                    Try
                        ' Column 18 feeds Leer_Dep in the same open-read-close pattern.
                        strCveDep = darEmp.GetString(18).Trim

                        cnnBDNomDep.ConnectionString = modstrcnnBDNom
                        cnnBDNomDep.Open()

                        Call Leer_Dep()

                        cnnBDNomDep.Close()
                        cnnBDNomDep.Dispose()

                        mStrCveDep = strCveDep
                        mStrNomDep = strNomDep.Trim
                    Catch ex As Exception
                        mStrCveDep = ""
                        mStrNomDep = ""
                    End Try

                    Try
                        ' Column 19 feeds Leer_Gpo the same way.
                        strCveGpo = darEmp.GetString(19).Trim

                        cnnBDNomGpo.ConnectionString = modstrcnnBDNom
                        cnnBDNomGpo.Open()

                        Call Leer_Gpo()

                        cnnBDNomGpo.Close()
                        cnnBDNomGpo.Dispose()

                        mStrCveGpo = strCveGpo
                        mStrNomGpo = strNomGpo.Trim
                    Catch ex As Exception
                        mStrCveGpo = ""
                        mStrNomGpo = ""
                    End Try

                    Try
                        mDecSueInt = darEmp.GetDecimal(35)
                    Catch ex As Exception
                        mDecSueInt = 0
                    End Try
                    ' decSueInt mirrors mDecSueInt, so it becomes 0 when the column cannot be
                    ' read.
                    decSueInt = mDecSueInt

                    Try
                        mDatFecIng = darEmp.GetDateTime(36)
                    Catch ex As Exception
                        ' A missing entry date falls back to today, which makes every seniority
                        ' count 0.
                        mDatFecIng = Today.Date
                    End Try

                    ' ======================================= Empieza códgio de días de vacaciones por antigüedad

                    ' ++++++++++++++++++++++++++++++++++++++++++++++++++++++++ Cálculo de antiguedad +++++++++++++++++++++++++++++++++++++++++++++++++++++++

                    Try
                        decAntig = Calcular_Periodos(DateInterval.Year)
                    Catch ex As Exception
                        decAntig = 0
                    End Try

                    ' ======================================= Calcula meses de antigüedad
                    Try
                        ' Total completed months, not the remainder after whole years.
                        decAntigMes = Calcular_Periodos(DateInterval.Month)
                    Catch ex As Exception
                        decAntigMes = 0
                    End Try

                    ' Years and months both count only completed periods, so the remainder
                    ' stays within 0..11.
                    decAntigMes = decAntigMes - (decAntig * 12)

                    ' Example: 67 completed months and 5 years leave a remainder of 67 − 60 = 7,
                    ' so mDecAntAno = 5 and mDecAntMes = 7.
                    mDecAntAno = Convert.ToInt32(decAntig)
                    mDecAntMes = Convert.ToInt32(decAntigMes)

                    Try

                        ' Column 43 holds the key passed to Leer_Cla, read on its own connection.
                        strCveCla = darEmp.GetString(43).Trim

                        cnnBDNomCla.ConnectionString = modstrcnnBDNom
                        cnnBDNomCla.Open()

                        Call Leer_Cla()

                        cnnBDNomCla.Close()
                        cnnBDNomCla.Dispose()

                        mStrCveCla = strCveCla
                        mStrNomCla = strNomCla.Trim
                    Catch ex As Exception
                        mStrCveCla = ""
                        mStrNomCla = ""
                    End Try
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()

            ' The reader is closed before its connection, which is released last.
            darEmp.Close()

            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
        End Try
    End Sub

#End Region

End Class
