' Builds the rows of an employee seniority report in place, filling computed columns of each
' employee row of dasEmp's "tabEmp" table. carga_Vista drives everything. It first loads the vwVac
' table through Cargar_TabVac. For each employee it reads names, place and dates, calls Leer_Ciu
' and Asigna_Combos, and computes age and seniority. It then sums paid amounts from NomNom and
' looks up day counts with Leer_Vac, and writes the results back to the row. All the steps share
' state through form fields (strAntig, decSueDia, decDiaVac and others), so each step depends on
' the one before having run. The Leer_ lookups each read one row by key from an open connection.
Imports System.Data.SqlClient

Partial Public Class frmNom_ConsultarAntiguedad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks davEmp by count but reads the rows of dasEmp's "tabEmp" table by position, so the
    ''' view's count must not exceed the table's rows. The two connections are opened once for the
    ''' whole loop, not once per employee.
    ''' </summary>
    Private Sub carga_Vista()

        ' With an empty view, nothing is loaded and no connection is opened.
        If davEmp.Count > 0 Then

            ' Must run before the loop, because Leer_Vac searches the davTabVac view that this
            ' call builds.
            Cargar_TabVac()

            ' cnnBDNom carries the SUM queries issued inside the loop.
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            ' Leer_Ciu opens its reader on cnnBDNomCiu, so this connection has to be open before
            ' the first row is processed.
            cnnBDNomCiu.ConnectionString = modstrcnnBDNom
            cnnBDNomCiu.Open()

            For intI = 0 To davEmp.Count - 1

                ' The outer handler reports only a failure to fetch the row. Anything failing
                ' after that is swallowed by the inner handler, and the row keeps whatever columns
                ' were already written.
                Try

                    dr1 = dasEmp.Tables("tabEmp").Rows(intI)

                    Try
                        ' This read has no fallback of its own. A null key skips the rest of the
                        ' row without a message.
                        strClave = CType(dr1.Item("aCve"), String)

                        Try
                            ' Trim on a null column throws, so each name part falls back to an
                            ' empty string on its own.
                            strNomCom = CType(dr1.Item("aNom").trim(), String)
                        Catch ex As Exception
                            strNomCom = ""
                        End Try
                        Try
                            strPat = CType(dr1.Item("aPat").trim(), String)
                        Catch ex As Exception
                            strPat = ""
                        End Try
                        Try
                            strMat = CType(dr1.Item("aMat").trim(), String)
                        Catch ex As Exception
                            strMat = ""
                        End Try

                        'carga nombre completo

                        Try
                            ' A "1" in the first position of modVecNom puts strPat and strMat
                            ' ahead of the given name. Any other value puts the given name first.
                            If Mid(modVecNom, 1, 1) = "1" Then
                                Me.strNomCom = strPat & " " & strMat & " " & strNomCom
                            Else
                                Me.strNomCom = strNomCom & " " & strPat & " " & strMat
                            End If
                        Catch ex As Exception
                            strNomCom = ""
                        End Try

                        Try
                            ' Built from the row's own columns. Leer_Ciu below replaces only
                            ' strNomCiu and strNomEdo, so aCiuEdo and aCiuEdoNac can differ.
                            strCiuEdo = CType(dr1.Item("aNciu").trim() & " " & dr1.Item("aNedo").trim(), String)
                        Catch ex As Exception
                            strCiuEdo = ""
                        End Try

                        Try
                            strNomCiu = CType(dr1.Item("aNciu").Trim(), String)
                        Catch ex As Exception
                            strNomCiu = ""
                        End Try
                        Try
                            strNomEdo = CType(dr1.Item("aNedo").Trim(), String)
                        Catch ex As Exception
                            strNomEdo = ""
                        End Try
                        Try
                            ' Leer_Ciu clears strNomCiu and strNomEdo and refills them from
                            ' NomCiu, so they end empty when no city matches. When aCna is null,
                            ' Leer_Ciu is never called and the row's own names remain.
                            strCveCiu = CType(dr1.Item("aCna"), String)
                            Leer_Ciu()
                        Catch ex As Exception
                            strCveCiu = ""
                        End Try
                        Try
                            ' A missing date becomes today, which makes both age and seniority
                            ' come out as 0.
                            datFecNac = CType(dr1.Item("aFna"), Date)
                        Catch ex As Exception
                            datFecNac = Today.Date
                        End Try
                        Try
                            datFecIng = CType(dr1.Item("aFin"), Date)
                        Catch ex As Exception
                            datFecIng = Today.Date
                        End Try
                        'carga cla,dep,puest,gpo
                        Asigna_Combos()

                        Try
                            ' The start and end are placed in the shared m-fields before
                            ' Calcular_Edad runs, and the age is taken from mintAnos after the
                            ' call.
                            mdatFecIni = datFecNac.Date
                            mdatFecFin = Now()
                            With New claseCalcularEdad
                                .Calcular_Edad()
                                intEdad = mintAnos
                            End With
                        Catch ex As Exception
                            intEdad = 0
                        End Try

                        Try
                            ' Whole years are the anniversaries already reached, so a year counts
                            ' only from the actual anniversary date.
                            decAntig = DateDiff(Microsoft.VisualBasic.DateInterval.Year, datFecIng.Date, Today.Date)
                            ' DateDiff counts year boundaries crossed, not full years. Example: a
                            ' hire date whose anniversary falls later this year gives 5 from
                            ' DateDiff, but adding 5 years lands after today, so the result is 4.
                            If DateAdd(Microsoft.VisualBasic.DateInterval.Year, decAntig, datFecIng.Date) > Today.Date Then decAntig = decAntig - 1
                        Catch ex As Exception
                            decAntig = 0
                        End Try
                        Try
                            ' Months count only completed months, as years do, so the leftover
                            ' months stay within 0..11.
                            decAntigMes = DateDiff(Microsoft.VisualBasic.DateInterval.Month, datFecIng.Date, Today.Date)
                            ' Example: the hire day is the 20th and today is the 10th, three
                            ' calendar months later. DateDiff gives 3, but adding 3 months lands
                            ' on the 20th, after today, so the result is 2.
                            If DateAdd(Microsoft.VisualBasic.DateInterval.Month, decAntigMes, datFecIng.Date) > Today.Date Then decAntigMes = decAntigMes - 1
                        Catch ex As Exception
                            decAntigMes = 0
                        End Try
                        ' Pads seniority to two digits (4 becomes "04", 12 stays "12") because
                        ' Leer_Vac matches this string against aCve in vwVac.
                        strAntig = StrDup(2 - Len(decAntig.ToString.Trim), "0") & decAntig.ToString.Trim
                        'PAGADAS-----------------------------------------------------------------------------------------------
                        Me.strSum = "SELECT SUM(NomNom_Can) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) & " AND NomNom_Tip = " & PreparaStr("0") & " AND NomNom_Pos = " & PreparaStr(modCveVac) & " AND NomNom_Sta = " & PreparaStr("1")
                        ' Sums NomNom_Can for this employee where type is "0", concept is
                        ' modCveVac and status is "1". SUM over no rows returns DBNull, the cast
                        ' then fails, and the result becomes 0.
                        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
                        Try
                            decDiaPag = CType(cmdSum.ExecuteScalar, Decimal)
                        Catch ex As Exception
                            decDiaPag = 0
                        End Try
                        Me.strSum = "SELECT SUM(NomNom_Ext) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) & " AND NomNom_Tip = " & PreparaStr("0") & " AND NomNom_Pos = " & PreparaStr(modCveVac) & " AND NomNom_Sta = " & PreparaStr("1")
                        ' Same filter as above, but sums NomNom_Ext, which becomes the amount
                        ' already paid.
                        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
                        Try
                            decImpPag = CType(cmdSum.ExecuteScalar, Decimal)
                        Catch ex As Exception
                            decImpPag = 0
                        End Try
                        ' The "*" mark depends on the paid amount only, not on paid days.
                        If decImpPag > 0 Then
                            dr1.Item("aVacPag") = "*"
                        Else
                            dr1.Item("aVacPag") = " "
                        End If
                        'PAGADAS-----------------------------------------------------------------------------------------------

                        Leer_Vac()

                        Try
                            ' Read from the row after Asigna_Combos, so the row's daily wage is
                            ' the one used below. With a personal salary basis, aSpe replaces it,
                            ' written back into the row so the report shows the wage used.
                            decSueDia = CType(dr1.Item("aSueDia"), Decimal)
                            If strBas = "PERSONAL" Then
                                dr1.Item("aSueDia") = dr1.Item("aSpe")
                                decSueDia = CType(dr1.Item("aSpe"), Decimal)
                            End If
                        Catch ex As Exception
                            decSueDia = 0
                        End Try
                        ' The amount is priced from the full day count before paid days are
                        ' subtracted. Example: wage 300 and 12 days give 3600; less 1500 paid,
                        ' that leaves 2100. With 5 days paid, days become 7. The amount is floored
                        ' at zero; the days are not.
                        decImpVac = decSueDia * decDiaVac
                        decImpVac = decImpVac - decImpPag
                        If decImpVac < 0 Then decImpVac = 0
                        decDiaVac = decDiaVac - decDiaPag
                        ' This amount uses the same wage but is not reduced by any payment.
                        decImpAgu = decSueDia * decDiaAgu
                        dr1.Item("aDiaVac") = decDiaVac
                        dr1.Item("aImpVac") = decImpVac
                        dr1.Item("aDiaAgu") = decDiaAgu
                        dr1.Item("aImpAgu") = decImpAgu
                        dr1.Item("aNomc") = strNomCom.Trim
                        dr1.Item("aCiuEdo") = strCiuEdo.Trim
                        dr1.Item("aCiun") = strNomCiu.Trim
                        dr1.Item("aEdon") = strNomEdo.Trim
                        dr1.Item("aEda") = intEdad
                        dr1.Item("aAnt") = decAntig
                        ' Uses the names as Leer_Ciu left them, unlike aCiuEdo, which came
                        ' straight from the row.
                        dr1.Item("aCiuEdoNac") = strNomCiu.Trim & " " & strNomEdo.Trim
                        dr1.Item("aNtra") = strTra.Trim
                        dr1.Item("aNpla") = strPla.Trim
                        dr1.Item("aNtip") = strTip.Trim
                        dr1.Item("aNtur") = strTur.Trim
                        dr1.Item("aNemp") = strEmp2.Trim
                        dr1.Item("aNcla") = strCla.Trim
                        dr1.Item("aNsex") = strSex.Trim
                        dr1.Item("aNeci") = strEci.Trim
                        dr1.Item("aNuni") = strUni.Trim
                        dr1.Item("aNbas") = strBas.Trim
                        dr1.Item("aNtipSan") = strTipSan.Trim
                        dr1.Item("aAntigMes") = decAntigMes
                        ' Months left over after whole years. Example: 27 months and 2 years give
                        ' 3. Both count completed periods, so the result stays within 0..11.
                        dr1.Item("aAmeses") = decAntigMes - (decAntig * 12)
                        ' Birth month and day are zero-padded to two characters, for example 3
                        ' becomes "03".
                        dr1.Item("aMesOno") = StrDup(2 - Len(datFecNac.Month.ToString.Trim), "0") & datFecNac.Month.ToString.Trim
                        dr1.Item("aDia") = StrDup(2 - Len(datFecNac.Day.ToString.Trim), "0") & datFecNac.Day.ToString.Trim
                        ' A null aImg makes the cast throw, so Cargar_Imagen is skipped for that
                        ' row while the columns above stay written.
                        strNomImg = CType(dr1.Item("aImg"), String)
                        Cargar_Imagen()
                    Catch ex As Exception
                    End Try

                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try

            Next intI

            ' Closed only after every row, because both connections serve each iteration.
            cnnBDNom.Close()
            cnnBDNom.Dispose()

            cnnBDNomCiu.Close()
            cnnBDNomCiu.Dispose()

        End If

    End Sub

    ''' <summary>
    ''' Loads all of vwVac, ordered by aCve, into dasTabVac and exposes it through davTabVac.
    ''' Disposing the DataSet in Finally does not clear its tables, so Leer_Vac can still read
    ''' dasTabVac.Tables afterwards. On failure a message is shown and the view is left as it was.
    ''' </summary>
    Private Sub Cargar_TabVac()
        Try
            cnnBDTabVac.ConnectionString = modstrcnnBDNom
            cnnBDTabVac.Open()
            strTabVac = "SELECT * FROM vwVac  ORDER BY aCve"
            dapTabVac.SelectCommand = New SqlClient.SqlCommand(strTabVac, cnnBDTabVac)
            dasTabVac = New DataSet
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

    ''' <summary>
    ''' Performs a linear search of the vwVac rows for the first aCve equal to strAntig, taking aVac
    ''' and aAgu from that row. When the table has rows, both counts are reset first, so a seniority
    ''' with no match yields 0 days. Rows are read by position up to the view's count.
    ''' </summary>
    Private Sub Leer_Vac()
        If davTabVac.Count > 0 Then
            decDiaVac = 0
            decDiaAgu = 0
            For intJ = 0 To davTabVac.Count - 1
                Try
                    dr2 = dasTabVac.Tables("TabVac").Rows(intJ)
                    If strAntig = dr2.Item("aCve") Then
                        decDiaVac = CType(dr2.Item("aVac"), Decimal)
                        decDiaAgu = CType(dr2.Item("aAgu"), Decimal)
                        Exit For
                    End If
                Catch ex As Exception
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Reads the first NomCiu row whose key matches strCveCiu. Name and state come from ordinals 1
    ''' and 2 of SELECT *, so they depend on the table's column order. The reader is closed in
    ''' Finally because a connection holds only one open reader at a time, and carga_Vista calls
    ''' this once per employee on the same connection.
    ''' </summary>
    Private Sub Leer_Ciu()
        strNomCiu = ""
        strNomEdo = ""
        bolExisteCiu = False
        Try
            strCiu = "SELECT * FROM NomCiu WHERE NomCiu_Cve = " & PreparaStr(strCveCiu)
            cmdCiu = New SqlClient.SqlCommand(strCiu, cnnBDNomCiu)
            dapCiu.SelectCommand = New SqlClient.SqlCommand(strCiu, cnnBDNomCiu)
            darCiu = cmdCiu.ExecuteReader
            If darCiu.HasRows AndAlso darCiu.Read() Then
                Try
                    strNomCiu = darCiu.GetString(1).Trim
                Catch ex As Exception
                    strNomCiu = ""
                End Try
                Try
                    strNomEdo = darCiu.GetString(2).Trim
                Catch ex As Exception
                    strNomEdo = ""
                End Try
                bolExisteCiu = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdCiu.Dispose()
            dapCiu.Dispose()
            darCiu.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the name from ordinal 1 of the NomDep row matching strCveDep on cnnBDNomDep, which
    ''' must already be open. bolExisteDep reports whether a row was found.
    ''' </summary>
    Private Sub Leer_Dep()
        strNomDep = ""
        bolExisteDep = False
        Try
            strDep = "SELECT * FROM NomDep WHERE NomDep_Cve = " & PreparaStr(strCveDep)
            cmdDep = New SqlClient.SqlCommand(strDep, cnnBDNomDep)
            dapDep.SelectCommand = New SqlClient.SqlCommand(strDep, cnnBDNomDep)
            darDep = cmdDep.ExecuteReader
            If darDep.HasRows AndAlso darDep.Read() Then
                Try
                    strNomDep = darDep.GetString(1).Trim
                Catch ex As Exception
                    strNomDep = ""
                End Try
                bolExisteDep = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdDep.Dispose()
            dapDep.Dispose()
            darDep.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up strCveCla in NomCla on cnnBDNomCla and takes the name from ordinal 1. Unlike the
    ''' department and group lookups, strNomCla is not cleared before the query.
    ''' </summary>
    Private Sub Leer_Cla()
        Try
            bolExisteCla = False
            strCla = "SELECT * FROM NomCla WHERE NomCla_Cve = " & PreparaStr(strCveCla)
            cmdCla = New SqlCommand(strCla, cnnBDNomCla)
            dapCla.SelectCommand = New SqlCommand(strCla, cnnBDNomCla)
            darCla = cmdCla.ExecuteReader
            If darCla.HasRows AndAlso darCla.Read() Then
                Try
                    strNomCla = darCla.GetString(1).Trim
                Catch ex As Exception
                    strNomCla = ""
                End Try
                bolExisteCla = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdCla.Dispose()
            dapCla.Dispose()
            darCla.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Besides the name at ordinal 1, it reads ordinal 2 as a decimal into decSueDia. carga_Vista
    ''' also assigns that shared field from the row's aSueDia.
    ''' </summary>
    Private Sub Leer_Pue()
        bolExistePue = False
        Try
            strPue = "SELECT * FROM NomPue WHERE NomPue_Cve = " & PreparaStr(strCvePue)
            cmdPue = New SqlClient.SqlCommand(strPue, cnnBDNomPue)
            dapPue.SelectCommand = New SqlClient.SqlCommand(strPue, cnnBDNomPue)
            darPue = cmdPue.ExecuteReader
            If darPue.HasRows AndAlso darPue.Read() Then
                Try
                    strNomPue = darPue.GetString(1).Trim
                Catch ex As Exception
                    strNomPue = ""
                End Try
                Try
                    decSueDia = darPue.GetDecimal(2)
                Catch ex As Exception
                    decSueDia = 0
                End Try
                bolExistePue = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdPue.Dispose()
            dapPue.Dispose()
            darPue.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the group name from ordinal 1 of the NomGpo row matching strCveGpo on cnnBDNomGpo,
    ''' clearing the name first so no match leaves it empty.
    ''' </summary>
    Private Sub Leer_Gpo()
        strNomGpo = ""
        bolExisteGpo = False
        Try
            strGpo = "SELECT * FROM NomGpo WHERE NomGpo_Cve = " & PreparaStr(strCveGpo)
            cmdGpo = New SqlClient.SqlCommand(strGpo, cnnBDNomGpo)
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDNomGpo)
            darGpo = cmdGpo.ExecuteReader
            If darGpo.HasRows AndAlso darGpo.Read() Then
                Try
                    strNomGpo = darGpo.GetString(1).Trim
                Catch ex As Exception
                    strNomGpo = ""
                End Try
                bolExisteGpo = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            darGpo.Close()
        End Try
    End Sub

End Class
