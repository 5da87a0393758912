' Loads nomina data into views and, for each employee row in davEmp, reads the NomEmp record and
' writes a composed full name into that row's aNomc column. Crear_davNom, Carga_davIngr and
' Carga_davEgre each fill a DataSet through an adapter and keep its default view in a shared
' field. carga_Vista opens one connection per lookup table, then calls Leer_Emp for each row.
' Leer_Emp reads the employee into many shared fields and calls Leer_Ciu and the other lookups on
' their own open connections. strClave is the shared key every query reads, and bolExisteEmp
' reports whether the last read found a row.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Xml.XPath
Partial Public Class frmNom_ConsultarRecibosNomina
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Queries vwNomina for the fixed key "00000" on its own connection and points datNom and
    ''' davNom at the loaded table. strClave keeps "00000" afterwards, so later queries that read it
    ''' see that key until a caller changes it. The connection is closed and disposed in Finally
    ''' whether or not Fill succeeds.
    ''' </summary>
    Private Sub Crear_davNom()
        strClave = "00000"
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strNom = "SELECT * FROM vwNomina WHERE aCve = " & PreparaStr(strClave)
            dapNom.SelectCommand = New SqlClient.SqlCommand(strNom, cnnBDNom)
            dasNom = New DataSet
            dapNom.Fill(dasNom, "tabNom")
            datNom = dasNom.Tables("tabNom")
            If Not dasNom Is Nothing Then
                davNom = New DataView
                davNom = dasNom.Tables("tabNom").DefaultView
            End If
        Catch ex As Exception
            ' On failure davNom and datNom are not reassigned, so they keep whatever they held
            ' before the call.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapNom.Dispose()
            dasNom.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Uses strIngr and cnnBDNomIngr exactly as the caller left them; Fill opens a closed
    ''' connection itself and closes it again, so no Open is needed here.
    ''' </summary>
    Private Sub Carga_davIngr()
        Try
            dapIngr.SelectCommand = New SqlClient.SqlCommand(strIngr, cnnBDNomIngr)
            dasIngr = New DataSet
            dapIngr.Fill(dasIngr, "tabIngr")
            datIngr = dasIngr.Tables("tabIngr")
            If Not dasIngr Is Nothing Then
                davIngr = New DataView
                davIngr = dasIngr.Tables("tabIngr").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIngr.Dispose()
            dasIngr.Dispose()
        End Try
    End Sub

    Private Sub Carga_davEgre()
        Try
            ' Selects the rows whose folio matches txtCve, whose employee matches the current
            ' strClave, and whose aTip is "1". The results depend on strClave being set before the
            ' call.
            strEgre = "SELECT * FROM vwNom WHERE aFolNom = " & PreparaStr(txtCve.Text) & " AND aEmp = " & PreparaStr(strClave) & " AND aTip = " & PreparaStr("1")
            dapEgre.SelectCommand = New SqlClient.SqlCommand(strEgre, cnnBDNomEgre)
            dasEgre = New DataSet
            dapEgre.Fill(dasEgre, "tabEgre")
            datEgre = dasEgre.Tables("tabEgre")
            If Not dasEgre Is Nothing Then
                davEgre = New DataView
                davEgre = dasEgre.Tables("tabEgre").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEgre.Dispose()
            dasEgre.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing when davEmp is empty. intMax is set to the row count before
    ''' Parametros_ProgressBar runs, and PBar1 steps once per row. Seven connections share one
    ''' connection string because Leer_Emp keeps its reader open while calling Leer_Ciu and the
    ''' other lookups. A SqlConnection serves only one open reader at a time, so each lookup needs
    ''' its own connection.
    ''' </summary>
    Private Sub carga_Vista()

        If davEmp.Count > 0 Then
            intMax = davEmp.Count
            Parametros_ProgressBar()
            '-- Conexion 1
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            '-- conexion 2
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()

            ' -- conexion 3
            cnnBDNomPue.ConnectionString = modstrcnnBDNom
            cnnBDNomPue.Open()

            '-- conexion 4
            cnnBDNomDep.ConnectionString = modstrcnnBDNom
            cnnBDNomDep.Open()

            '-- conexion 5
            cnnBDNomGpo.ConnectionString = modstrcnnBDNom
            cnnBDNomGpo.Open()

            ' -- conexion 6
            cnnBDNomCiu.ConnectionString = modstrcnnBDNom
            cnnBDNomCiu.Open()

            'conexion 7
            cnnBDNomCla.ConnectionString = modstrcnnBDNom
            cnnBDNomCla.Open()

            ' The loop count comes from davEmp, but each row is taken by position from dasEmp's
            ' tabEmp table. The view's row count and the table's row count must agree for every
            ' row to be visited.
            For intI = 0 To davEmp.Count - 1
                PBar1.PerformStep()
                Try
                    dr1 = dasEmp.Tables("tabEmp").Rows(intI)
                    Try
                        ' Sets the shared key that Leer_Emp reads.
                        strClave = dr1.Item("aCve")

                        Leer_Emp()

                        Try
                            ' If no employee was found, the name is empty. When modVecNom starts
                            ' with "1", strPat and strMat come before strNom; otherwise strNom
                            ' comes first. For example, strNom "A", strPat "B" and strMat "C" give
                            ' "B C A" in the first case and "A B C" in the second.
                            If Not bolExisteEmp Then
                                strNomCom = ""
                            ElseIf Mid(modVecNom, 1, 1) = "1" Then
                                strNomCom = strPat.Trim & " " & strMat.Trim & " " & strNom.Trim
                            Else
                                strNomCom = strNom.Trim & " " & strPat.Trim & " " & strMat.Trim
                            End If
                        Catch ex As Exception
                            strNomCom = ""
                        End Try

                        ' The empty Catch below swallows any failure for this row, so that row's
                        ' aNomc stays unchanged and the loop moves on.
                        dr1.Item("aNomc") = strNomCom.Trim
                    Catch ex As Exception

                    End Try


                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Next

            '-- Conexion 1
            cnnBDNom.Close()
            ' All seven connections are closed only after the loop ends.
            cnnBDNom.Dispose()

            '-- Conexion 2
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()

            '-- Conexion 3
            cnnBDNomPue.Close()
            cnnBDNomPue.Dispose()

            '-- Conexion 4
            cnnBDNomDep.Close()
            cnnBDNomDep.Dispose()

            '-- Conexion 5
            cnnBDNomGpo.Close()
            cnnBDNomGpo.Dispose()

            '-- Conexion 6
            cnnBDNomCiu.Close()
            cnnBDNomCiu.Dispose()

            ' conexion 7
            cnnBDNomCla.Close()
            cnnBDNomCla.Dispose()

            ' Hides the progress bar once every row has been processed.
            PBar1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Reads the NomEmp row for strClave through a reader on cnnBDNomEmp, taking each field by
    ''' column ordinal. Each read has its own Try, so a null or wrongly typed column falls back to a
    ''' default instead of aborting the record. bolExisteEmp is set True only after every field has
    ''' been read. Fields this method does not reach keep the values from the previous employee.
    ''' </summary>
    Private Sub Leer_Emp()
        Try
            bolExisteEmp = False
            strEmp = "SELECT * FROM NomEmp " &
                     "WHERE NomEmp_Cve = " & PreparaStr(strClave)
            cmdEmp = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader
            If darEmp.HasRows Then
                If darEmp.Read Then
                    Try
                        strRfc = darEmp.GetString(1).Trim
                    Catch ex As Exception
                        strRfc = ""
                    End Try

                    Try
                        strNom = darEmp.GetString(3).Trim
                    Catch ex As Exception
                        strNom = ""
                    End Try
                    strNomEmp = strNom

                    Try
                        strPat = darEmp.GetString(4).Trim
                    Catch ex As Exception
                        strPat = ""
                    End Try

                    Try
                        strMat = darEmp.GetString(5).Trim
                    Catch ex As Exception
                        strMat = ""
                    End Try

                    Try
                        strDom = darEmp.GetString(6).Trim
                    Catch ex As Exception
                        strDom = ""
                    End Try
                    Try
                        strExt = darEmp.GetString(7).Trim
                    Catch ex As Exception
                        strExt = ""
                    End Try

                    Try
                        strInt = darEmp.GetString(8).Trim
                    Catch ex As Exception
                        strInt = ""
                    End Try

                    ' The address takes strExt when it is non-empty, and strInt otherwise. For
                    ' example, strDom "D", strExt "" and strInt "4" give "D 4". When both are
                    ' empty, a trailing space is left.
                    If strExt <> "" Then
                        strDom = strDom & " " & strExt
                    Else
                        strDom = strDom & " " & strInt
                    End If

                    Try
                        strCol = darEmp.GetString(9).Trim
                    Catch ex As Exception
                        strCol = ""
                    End Try

                    Try
                        strCiu = darEmp.GetString(10).Trim
                    Catch ex As Exception
                        strCiu = ""
                    End Try
                    ' The city key is copied to strCveCiu because Leer_Ciu overwrites strCiu with
                    ' its own SQL text.
                    strCveCiu = strCiu
                    ' Runs on cnnBDNomCiu while darEmp is still open on cnnBDNomEmp, so both
                    ' connections must already be open.
                    Leer_Ciu()

                    ' Leer_Ciu clears strNomCiu first, so an unknown or empty city leaves
                    ' only the postal code in strCiuEdo.
                    strCiuEdo = ""
                    If Len(strNomCiu.Trim) <> 0 Then
                        strCiuEdo = strNomCiu.Trim & ", " & strNomEdo & " "
                    End If
                    Try
                        strCp = darEmp.GetString(11).Trim
                    Catch ex As Exception
                        strCp = ""
                    End Try
                    ' For example, city "C", state "E" and postal code "1" give "C, E Cp 1". With
                    ' no city name, the result is just "Cp 1".
                    strCiuEdo = strCiuEdo & "Cp " & strCp

                    Try
                        strTel = darEmp.GetString(13).Trim
                    Catch ex As Exception
                        strTel = ""
                    End Try

                    Try
                        strEma = darEmp.GetString(14).Trim
                    Catch ex As Exception
                        strEma = ""
                    End Try
                    ' strEmail1 receives the same value as strEma.
                    strEmail1 = strEma

                    Try
                        strIms = darEmp.GetString(15).Trim
                    Catch ex As Exception
                        strIms = ""
                    End Try

                    Try
                        strCur = darEmp.GetString(16).Trim
                    Catch ex As Exception
                        strCur = ""
                    End Try

                    Try
                        strCvePue = darEmp.GetString(17).Trim
                        ' Leer_Pue runs only when column 17 reads as a string. If either the read
                        ' or Leer_Pue throws, strCvePue is cleared. Leer_Dep and Leer_Gpo below
                        ' follow the same pattern.
                        Leer_Pue()
                    Catch ex As Exception
                        strCvePue = ""
                    End Try

                    Try
                        strCveDep = darEmp.GetString(18).Trim
                        Leer_Dep()
                    Catch ex As Exception
                        strCveDep = ""
                    End Try

                    Try
                        strCveGpo = darEmp.GetString(19).Trim
                        Leer_Gpo()
                    Catch ex As Exception
                        strCveGpo = ""
                    End Try

                    ' A missing or unreadable value defaults to "0" and so becomes "BASE". Codes
                    ' outside 0 to 4 are left as the raw text.
                    Try
                        strCmbPla = darEmp.GetString(24).Trim
                    Catch ex As Exception
                        strCmbPla = "0"
                    End Try
                    Select Case strCmbPla
                        Case "0"
                            strCmbPla = "BASE"
                        Case "1"
                            strCmbPla = "EVENTUAL"
                        Case "2"
                            strCmbPla = "CONFIANZA"
                        Case "3"
                            strCmbPla = "SINDICALIZADO"
                        Case "4"
                            strCmbPla = "A PRUEBA"
                    End Select

                    ' A missing value defaults to "0", which maps to "MATUTINO". Codes outside 0
                    ' to 8 are kept unchanged.
                    Try
                        strCmbTur = darEmp.GetString(26).Trim
                    Catch ex As Exception
                        strCmbTur = "0"
                    End Try
                    Select Case strCmbTur
                        Case "0"
                            strCmbTur = "MATUTINO"
                        Case "1"
                            strCmbTur = "VESPERTINO"
                        Case "2"
                            strCmbTur = "NOCTURNO"
                        Case "3"
                            strCmbTur = "MIXTO"
                        Case "4"
                            strCmbTur = "POR HORA"
                        Case "5"
                            strCmbTur = "REDUCIDA"
                        Case "6"
                            strCmbTur = "CONTINUADA"
                        Case "7"
                            strCmbTur = "PARTIDA"
                        Case "8"
                            strCmbTur = "POR TURNOS"
                    End Select

                    Try
                        strCmbUni = darEmp.GetString(31).Trim
                    Catch ex As Exception
                        strCmbUni = "0"
                    End Try

                    Try
                        strCmbBas = darEmp.GetString(33).Trim
                    Catch ex As Exception
                        strCmbBas = "0"
                    End Try

                    Try
                        decSuePer = darEmp.GetDecimal(34)
                    Catch ex As Exception
                        decSuePer = 0
                    End Try
                    ' decSueDia is taken from decSuePer only when strCmbBas is "1". Otherwise
                    ' decSueDia keeps its earlier value.
                    If strCmbBas = "1" Then decSueDia = decSuePer

                    Try
                        decSueInt = darEmp.GetDecimal(35)
                    Catch ex As Exception
                        decSueInt = 0
                    End Try

                    Try
                        ' Converting through the short date string drops the time part. If the
                        ' column cannot be read, today's date is used.
                        datFecIng = CDate(darEmp.GetDateTime(36).ToShortDateString())
                    Catch ex As Exception
                        datFecIng = CDate(Today.ToShortDateString())
                    End Try
                    strFecIng = datFecIng.ToShortDateString

                    ' Counts whole weeks since the hire date: the day difference is divided by 7
                    ' and truncated by Fix. For example, 20 days gives 2.857, which becomes "2". A
                    ' hire date defaulted to today gives "0".
                    mAntigEmp = (Fix(DateDiff(DateInterval.Day, datFecIng.Date(), Now, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) / 7)).ToString

                    Try
                        strCveCla = darEmp.GetString(43).Trim
                        Leer_Cla()
                    Catch ex As Exception
                        ' On failure txtCla is cleared, not strCveCla, so strCveCla keeps its
                        ' previous value.
                        txtCla.Text = ""
                    End Try

                    ' A missing value defaults to "1", which maps to "2  SUELDOS Y SALARIOS". Each
                    ' label's leading number is one more than the stored code. Codes outside 0 to
                    ' 3 stay as read.
                    Try
                        strRegFis = darEmp.GetString(54).Trim
                    Catch ex As Exception
                        strRegFis = "1"
                    End Try
                    Select Case strRegFis
                        Case "0"
                            strRegFis = "1  ASIMILADOS A SALARIOS"
                        Case "1"
                            strRegFis = "2  SUELDOS Y SALARIOS"
                        Case "2"
                            strRegFis = "3  JUBILADOS"
                        Case "3"
                            strRegFis = "4  PENSIONADOS"
                    End Select

                    Try
                        strClabe = darEmp.GetString(55).Trim
                    Catch ex As Exception
                        strClabe = ""
                    End Try


                    Try
                        strVecEmp = darEmp.GetString(64)
                    Catch ex As Exception
                        ' The fallback is ten "0" characters, so the next step reads "000" from
                        ' it.
                        strVecEmp = StrDup(10, "0")
                    End Try

                    Try
                        ' Takes characters 8 to 10 of strVecEmp. A "000" code, including the one
                        ' from the fallback string, is replaced by "605".
                        mRegFisEmp = Mid(strVecEmp, 8, 3)
                    Catch ex As Exception
                        mRegFisEmp = "605"
                    End Try
                    If mRegFisEmp = "000" Then
                        mRegFisEmp = "605"
                    End If

                    ' Scans VecRegFis entries 1 to 20 for the first one whose first three
                    ' characters equal the code, and replaces the code with that full entry. If
                    ' nothing matches, the bare three-character code is kept.
                    For intII = 1 To 20
                        If Mid(VecRegFis(intII), 1, 3) = mRegFisEmp Then
                            mRegFisEmp = VecRegFis(intII)
                            Exit For
                        End If
                    Next

                    ' Appends the code, after three spaces, to the city, state and postal code
                    ' line.
                    strCiuEdo = strCiuEdo & "   " & mRegFisEmp

                    bolExisteEmp = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            ' Closing the reader frees cnnBDNomEmp for the next call in carga_Vista's loop.
            darEmp.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads a smaller part of the same NomEmp row: the name parts, the strCvePue lookup, strCmbUni
    ''' and the email. Every other shared field keeps the value from the last full read. cnnBDNomEmp
    ''' must already be open.
    ''' </summary>
    Private Sub Leer_Emp2()
        Try
            bolExisteEmp = False
            strEmp = "SELECT * FROM NomEmp " &
                     "WHERE NomEmp_Cve = " & PreparaStr(strClave)
            cmdEmp = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader
            If darEmp.HasRows Then
                If darEmp.Read Then
                    Try
                        strNom = darEmp.GetString(3).Trim
                    Catch ex As Exception
                        strNom = ""
                    End Try
                    strNomEmp = strNom

                    Try
                        strPat = darEmp.GetString(4).Trim
                    Catch ex As Exception
                        strPat = ""
                    End Try

                    Try
                        strMat = darEmp.GetString(5).Trim
                    Catch ex As Exception
                        strMat = ""
                    End Try

                    Try
                        strCvePue = darEmp.GetString(17).Trim
                        ' Leer_Pue is skipped, and strCvePue cleared, when column 17 cannot be
                        ' read as a string.
                        Leer_Pue()
                    Catch ex As Exception
                        strCvePue = ""
                    End Try

                    Try
                        strCmbUni = darEmp.GetString(31).Trim
                    Catch ex As Exception
                        strCmbUni = "0"
                    End Try

                    Try
                        strEma = darEmp.GetString(14).Trim
                    Catch ex As Exception
                        strEma = ""
                    End Try
                    strEmail1 = strEma
                    ' bolExisteEmp becomes True only after all the fields above have been read.
                    bolExisteEmp = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            darEmp.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads only the three name parts and strNomEmp for strClave. This is enough for carga_Vista's
    ''' name composition, but it leaves every other employee field untouched. cnnBDNomEmp must
    ''' already be open.
    ''' </summary>
    Private Sub Leer_Emp3()
        Try
            bolExisteEmp = False
            strEmp = "SELECT * FROM NomEmp " &
                     "WHERE NomEmp_Cve = " & PreparaStr(strClave)
            cmdEmp = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader
            If darEmp.HasRows Then
                If darEmp.Read Then

                    Try
                        strNom = darEmp.GetString(3).Trim
                    Catch ex As Exception
                        strNom = ""
                    End Try
                    strNomEmp = strNom

                    Try
                        strPat = darEmp.GetString(4).Trim
                    Catch ex As Exception
                        strPat = ""
                    End Try

                    Try
                        strMat = darEmp.GetString(5).Trim
                    Catch ex As Exception
                        strMat = ""
                    End Try
                    ' bolExisteEmp is set only when a row was read, so a missing key leaves it
                    ' False.
                    bolExisteEmp = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            darEmp.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Clears strNomCiu, strNomEdo and bolExisteCiu first, so a missing city or a failed query
    ''' leaves them empty and False rather than holding the previous city.
    ''' </summary>
    Private Sub Leer_Ciu()
        strNomCiu = ""
        strNomEdo = ""
        bolExisteCiu = False
        Try
            ' strCiu is reused to hold the query text, which is why Leer_Emp copies the key into
            ' strCveCiu beforehand.
            strCiu = "SELECT * FROM NomCiu " &
                            "WHERE NomCiu_Cve = " & PreparaStr(strCveCiu)
            cmdCiu = New SqlClient.SqlCommand(strCiu, cnnBDNomCiu)
            dapCiu.SelectCommand = New SqlClient.SqlCommand(strCiu, cnnBDNomCiu)
            darCiu = cmdCiu.ExecuteReader

            ' Only the first matching row is read; column 1 becomes the city name and column 2 the
            ' state name.
            If darCiu.HasRows Then
                If darCiu.Read Then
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

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdCiu.Dispose()
            dapCiu.Dispose()
            ' Closing the reader lets the next Leer_Ciu call reuse cnnBDNomCiu within the same
            ' loop.
            darCiu.Close()
        End Try
    End Sub
End Class
