' Fills the employee rows in davEmp with values derived from several SQL Server tables, one row at
' a time. carga_Vista and carga_Infonavit open the form's shared connections, move grdEmp to each
' row, set form-level variables such as strCveEmp, and call the Leer_ readers. The readers take
' their keys from those variables and hand results back through other form-level fields or by
' rebinding grdAbm. Because the state is shared, each reader must run after its key and connection
' are set. Each result must also be copied out before the next call overwrites it.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Partial Public Class frmNom_ConsultarSua
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs only when davEmp has rows. The three connections opened here are closed in the Finally
    ''' block, so an error in any row still releases them and hides the progress bar.
    ''' </summary>
    Private Sub carga_Vista()
        If davEmp.Count > 0 Then
            intMax = davEmp.Count
            Parametros_ProgressBar()
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()
            cnnBDNomAbm.ConnectionString = modstrcnnBDNom
            cnnBDNomAbm.Open()
            ' Both dates become yyyyMMdd text and the filter keeps both ends. A start and end on
            ' the same day keep only that day's movements. Leer_Abm and Leer_Incapacidad read
            ' strFilFecha, so it must be set before the loop.
            strFec1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
            strFec2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
            strFilFecha = "(NomAbm_FecMov >= " & PreparaStr(strFec1) & " AND NomAbm_FecMov <= " & PreparaStr(strFec2) & ")"
            Try
            For intI = 0 To davEmp.Count - 1
                PBar1.PerformStep()
                grdEmp.CurrentRowIndex = intI
                grdEmp.UnSelect(intI)
                strCveEmp = davEmp.Item(grdEmp.CurrentRowIndex)("aEmp").ToString
                ' A column value that cannot be trimmed, such as a database null, ends in the
                ' catch and becomes an empty string. The same pattern is used for the other name
                ' parts and aIms.
                Try
                    strNom = davEmp.Item(grdEmp.CurrentRowIndex)("aNom").Trim
                Catch ex As Exception
                    strNom = ""
                End Try
                Try
                    strPat = davEmp.Item(grdEmp.CurrentRowIndex)("aPat").Trim
                Catch ex As Exception
                    strPat = ""
                End Try
                Try
                    strMat = davEmp.Item(grdEmp.CurrentRowIndex)("aMat").Trim
                Catch ex As Exception
                    strMat = ""
                End Try
                ' The first character of modVecNom picks the name order. "1" gives paternal,
                ' maternal, given; any other value gives given, paternal, maternal.
                If Mid(modVecNom, 1, 1) = "1" Then
                    strNomCom = strPat & " " & strMat & " " & strNom
                Else
                    strNomCom = strNom & " " & strPat & " " & strMat
                End If
                davEmp.Item(grdEmp.CurrentRowIndex)("aNomC") = strNomCom
                Try
                    strIms = davEmp.Item(grdEmp.CurrentRowIndex)("aIms").Trim
                Catch ex As Exception
                    strIms = ""
                End Try
                ' Eliminar_Caracteres works only on the shared strTemp, so the value is copied in
                ' and read back out.
                strTemp = strIms
                Eliminar_Caracteres()
                strIms = strTemp
                ' Mid does not fail when the start is past the end. A cleaned value of 10
                ' characters gives a 10-character aIms1 and an empty aIms2, and "123456789012"
                ' gives "1234567890" and "1".
                Try
                    strIms1 = Mid(strIms, 1, 10)
                Catch ex As Exception
                    strIms1 = ""
                End Try
                Try
                    strIms2 = Mid(strIms, 11, 1)
                Catch ex As Exception
                    strIms2 = ""
                End Try
                davEmp.Item(grdEmp.CurrentRowIndex)("aIms1") = strIms1
                davEmp.Item(grdEmp.CurrentRowIndex)("aIms2") = strIms2
                Try
                    strPla = davEmp.Item(grdEmp.CurrentRowIndex)("aPlaEve")
                Catch ex As Exception
                    strPla = "0"
                End Try
                ' Shifts the stored code: 0 to 1, 1 to 2, and 2, 3 or 4 to 3. Any other value, and
                ' a missing one read as "0" only for this choice, falls through unchanged.
                Select Case strPla
                    Case "0" : davEmp.Item(grdEmp.CurrentRowIndex)("aPlaEve") = "1"
                    Case "1" : davEmp.Item(grdEmp.CurrentRowIndex)("aPlaEve") = "2"
                    Case "2", "3", "4" : davEmp.Item(grdEmp.CurrentRowIndex)("aPlaEve") = "3"
                End Select
                davEmp.Item(grdEmp.CurrentRowIndex)("aJor") = 0
                ' Leer_Abm rebinds grdAbm to this employee's movements, newest first. When a row
                ' exists, row 0 holds the latest salary and movement date in the range. Otherwise
                ' salary 0 and today's date are stored.
                Leer_Abm()
                If grdAbm.CurrentRowIndex <> -1 Then
                    grdAbm.CurrentRowIndex = 0
                    decSueInt = davAbm.Item(grdAbm.CurrentRowIndex)("NomAbm_SueInt")
                    datFecMod = davAbm.Item(grdAbm.CurrentRowIndex)("NomAbm_FecMov")
                Else
                    decSueInt = 0
                    datFecMod = Today.Date
                End If
                davEmp.Item(grdEmp.CurrentRowIndex)("aSueInt") = decSueInt
                davEmp.Item(grdEmp.CurrentRowIndex)("aFecMod") = datFecMod
                Try
                    strInfTip = davEmp.Item(grdEmp.CurrentRowIndex)("aTipDsc").Trim
                Catch ex As Exception
                    strInfTip = StrDup(1, " ")
                End Try
                ' Maps "0" to "1", "1" to "3" and "2" to "2". Any other value, including the
                ' single space used when the column cannot be read, is written back as it is.
                Select Case strInfTip
                    Case "0" : strInfTip = "1" 'Porciento
                    Case "1" : strInfTip = "3" 'Veces Salario Minimo
                    Case "2" : strInfTip = "2" 'Cuota Fija
                End Select
                davEmp.Item(grdEmp.CurrentRowIndex)("aTipDsc") = strInfTip
                ' Runs after the movement values are copied, because Leer_Incapacidad reuses the
                ' same adapter, data set, view and grid and replaces their contents.
                Leer_Incapacidad()
            Next
            Finally
            cnnBDNom.Close()
            cnnBDNom.Dispose()
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
            cnnBDNomAbm.Close()
            cnnBDNomAbm.Dispose()
            PBar1.Visible = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same row walk as carga_Vista, but it only copies the loan fields that Leer_Prestamos leaves
    ''' in form-level variables into each row. It has no Try/Finally, so an exception thrown here
    ''' leaves the connections open.
    ''' </summary>
    Private Sub carga_Infonavit()
        If davEmp.Count > 0 Then
            intMax = davEmp.Count
            Parametros_ProgressBar()
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()
            cnnBDNomAbm.ConnectionString = modstrcnnBDNom
            cnnBDNomAbm.Open()
            For intI = 0 To davEmp.Count - 1
                PBar1.PerformStep()
                grdEmp.CurrentRowIndex = intI
                grdEmp.UnSelect(intI)
                strCveEmp = davEmp.Item(grdEmp.CurrentRowIndex)("aEmp").ToString
                ' Leer_Prestamos resets its outputs first, so an employee with no matching row
                ' gets the blank or zero defaults rather than the previous employee's values.
                Leer_Prestamos()
                davEmp.Item(grdEmp.CurrentRowIndex)("aCreInf") = strInfNum
                davEmp.Item(grdEmp.CurrentRowIndex)("aFecIni") = strInfFec
                davEmp.Item(grdEmp.CurrentRowIndex)("aTipDsc") = strInfTip
                davEmp.Item(grdEmp.CurrentRowIndex)("aImpDsc") = decInfDsc
                davEmp.Item(grdEmp.CurrentRowIndex)("aInfDsc") = strInfDsc
            Next
            cnnBDNom.Close()
            cnnBDNom.Dispose()
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
            cnnBDNomAbm.Close()
            cnnBDNomAbm.Dispose()
            PBar1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Reads the first matching row of vwCxc for strCveEmp with aTip "1" and aPos "03". It turns
    ''' that row into fixed-width text: a 10-character number, a ddMMyyyy date, a type code and an
    ''' 8-digit amount. It needs cnnBDNom already open.
    ''' </summary>
    Private Sub Leer_Prestamos()
        strInfNum = StrDup(10, " ")
        strInfFec = StrDup(8, "0")
        strInfTip = "0"
        strInfDsc = StrDup(8, "0")
        Try
            dasCdx2.Clear()
            strCdx2 = "SELECT * FROM vwCxc WHERE aEmp = " & PreparaStr(strCveEmp) & " AND aTip = " & PreparaStr("1") & " AND aPos = " & PreparaStr("03")
            cmdCdx2 = New SqlClient.SqlCommand(strCdx2, cnnBDNom)
            dapCdx2.SelectCommand = New SqlClient.SqlCommand(strCdx2, cnnBDNom)
            darCdx2 = cmdCdx2.ExecuteReader
            If darCdx2.HasRows Then
                If darCdx2.Read() Then
                    Try
                        strInfNum = darCdx2.GetString(12).Trim
                    Catch ex As Exception
                        strInfNum = StrDup(10, " ")
                    End Try
                    ' Cuts the trimmed number to at most 10 characters. Shorter values stay short.
                    strInfNum = Mid(strInfNum, 1, 10)
                    Try
                        strInfFec = Format(darCdx2.GetDateTime(7), "ddMMyyyy")
                    Catch ex As Exception
                        strInfFec = StrDup(8, "0")
                    End Try
                    Try
                        decPag = darCdx2.GetDecimal(6)
                        decInfDsc = darCdx2.GetDecimal(6)
                    Catch ex As Exception
                        decPag = 0
                        decInfDsc = 0
                    End Try
                    Try
                        strStaFij = darCdx2.GetString(14)
                    Catch ex As Exception
                        strStaFij = "0"
                    End Try
                    ' Status "0" scales the amount by 10000 and status "1" by 1000, dropping the
                    ' fraction with Fix. For example, 25.5 with status "0" gives "255000", padded
                    ' to "00255000" with type "1". 350.25 with status "1" gives "00350250" with
                    ' type "2". Any other status keeps type "0" and the eight-zero default.
                    Select Case strStaFij
                        Case "0"
                            strInfDsc = Fix((decPag * 10000)).ToString
                            If decPag < 0 Then
                                strInfTip = "0"
                                ' A negative amount is not padded by length. -0.5 gives "-5000",
                                ' which becomes "00-500000" with type "0".
                                strInfDsc = "00" & strInfDsc & "00"
                            Else
                                strInfTip = "1"
                                ' More than 8 digits makes the StrDup count negative, and StrDup
                                ' throws. The outer catch then shows the message and strInfDsc
                                ' keeps the unpadded digits.
                                strInfDsc = StrDup(8 - Len(strInfDsc), "0") & strInfDsc
                            End If
                        Case "1"
                            strInfTip = "2"
                            strInfDsc = Fix((decPag * 1000)).ToString
                            strInfDsc = StrDup(8 - Len(strInfDsc), "0") & strInfDsc
                    End Select
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            dapCdx2.Dispose()
            dasCdx2.Dispose()
            darCdx2.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Removes blanks, hyphens, underscores, periods, commas and apostrophes from strTemp. For
    ''' example, "12-34 56.789" becomes "123456789". The single-space pass already covers the
    ''' double-space pass.
    ''' </summary>
    Private Sub Eliminar_Caracteres()
        Try
            strTemp = Replace(strTemp, "  ", "", 1, -1)
            strTemp = Replace(strTemp, " ", "", 1, -1)
            strTemp = Replace(strTemp, "-", "", 1, -1)
            strTemp = Replace(strTemp, "_", "", 1, -1)
            strTemp = Replace(strTemp, ".", "", 1, -1)
            strTemp = Replace(strTemp, ",", "", 1, -1)
            strTemp = Replace(strTemp, "'", "", 1, -1)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Numbers the rows 1 to n in the order the view presents them, then moves the grid back to the
    ''' first row and shows the row count in lblReg.
    ''' </summary>
    Private Sub Cargar_Consecutivo()
        If davEmp.Count > 0 Then
            For intI = 0 To davEmp.Count - 1
                grdEmp.CurrentRowIndex = intI
                grdEmp.UnSelect(intI)
                davEmp.Item(grdEmp.CurrentRowIndex)("aNum") = intI + 1
            Next
            If grdEmp.CurrentRowIndex <> -1 Then
                grdEmp.CurrentRowIndex = 0
                grdEmp.Select(0)
            End If
            lblReg.Text = davEmp.Count.ToString
        End If
    End Sub

    ''' <summary>
    ''' Builds the movement query from mStaOpc. Options 0, 1 and 2 filter on that status. Option 3
    ''' uses status "0" unless chkMov is checked, in which case it takes every status. Any other
    ''' option reuses whatever strAbm last held. strFilFecha and strCveEmp must be set first.
    ''' </summary>
    Private Sub Leer_Abm()
        bolExisteAbm = False
        decSueInt = 0
        Try
            Select Case mStaOpc
                Case 0 : strAbm = "SELECT * FROM NomAbm WHERE NomAbm_Emp = " & PreparaStr(strCveEmp) & " AND NomAbm_Sta = " & PreparaStr("0") & " AND " & strFilFecha & " ORDER BY NomAbm_FecMov DESC"
                Case 1 : strAbm = "SELECT * FROM NomAbm WHERE NomAbm_Emp = " & PreparaStr(strCveEmp) & " AND NomAbm_Sta = " & PreparaStr("1") & " AND " & strFilFecha & " ORDER BY NomAbm_FecMov DESC"
                Case 2 : strAbm = "SELECT * FROM NomAbm WHERE NomAbm_Emp = " & PreparaStr(strCveEmp) & " AND NomAbm_Sta = " & PreparaStr("2") & " AND " & strFilFecha & " ORDER BY NomAbm_FecMov DESC"
                Case 3
                    If chkMov.Checked = False Then
                        strAbm = "SELECT * FROM NomAbm WHERE NomAbm_Emp = " & PreparaStr(strCveEmp) & " AND NomAbm_Sta = " & PreparaStr("0") & " AND " & strFilFecha & " ORDER BY NomAbm_FecMov DESC"
                    Else
                        strAbm = "SELECT * FROM NomAbm WHERE NomAbm_Emp = " & PreparaStr(strCveEmp) & " AND " & strFilFecha & " ORDER BY NomAbm_FecMov DESC"
                    End If
            End Select
            ' The data set is rebuilt on every call, so davAbm and grdAbm always show just the
            ' current employee. The caller reads row 0 through grdAbm.
            dapAbm.SelectCommand = New SqlClient.SqlCommand(strAbm, cnnBDNomAbm)
            dasAbm = New DataSet
            dapAbm.Fill(dasAbm, "tabAbm")
            datAbm = dasAbm.Tables("tabAbm")
            If dasAbm IsNot Nothing Then
                davAbm = New DataView()
                davAbm = dasAbm.Tables("tabAbm").DefaultView
                grdAbm.DataSource = davAbm
                If grdAbm.CurrentRowIndex <> -1 Then
                    grdAbm.CurrentRowIndex = 0
                    grdAbm.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdAbm.Dispose()
            dapAbm.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reuses the movement date filter by renaming its column to NomInc_Fei. This applies the same
    ''' inclusive date range to incapacity start dates, newest first. It replaces the grdAbm binding
    ''' that Leer_Abm left.
    ''' </summary>
    Private Sub Leer_Incapacidad()
        bolExisteAbm = False
        decSueInt = 0
        Try
            strAbm = "SELECT * FROM NomInc WHERE NomInc_Emp = " & PreparaStr(strCveEmp) & " AND " & Replace(strFilFecha, "NomAbm_FecMov", "NomInc_Fei") & " ORDER BY NomInc_Fei DESC"
            dapAbm.SelectCommand = New SqlClient.SqlCommand(strAbm, cnnBDNomAbm)
            dasAbm = New DataSet
            dapAbm.Fill(dasAbm, "tabAbm")
            datAbm = dasAbm.Tables("tabAbm")
            If dasAbm IsNot Nothing Then
                davAbm = New DataView()
                davAbm = dasAbm.Tables("tabAbm").DefaultView
                grdAbm.DataSource = davAbm
                If grdAbm.CurrentRowIndex <> -1 Then
                    grdAbm.CurrentRowIndex = 0
                    grdAbm.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdAbm.Dispose()
            dapAbm.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the city name and state name for strCveCiu on cnnBDNomCiu, which the caller must
    ''' have opened. It uses only the first row, and bolExisteCiu turns true only when a row was
    ''' read.
    ''' </summary>
    Private Sub Leer_Ciu()
        strNomCiu = ""
        strNomEdo = ""
        bolExisteCiu = False
        Try
            ' The key is joined into the SQL text through PreparaStr. The command goes through a
            ' data reader, and dapCiu gets the same text but is only disposed.
            strCiu = "SELECT * FROM NomCiu WHERE NomCiu_Cve = " & PreparaStr(strCveCiu)
            cmdCiu = New SqlClient.SqlCommand(strCiu, cnnBDNomCiu)
            dapCiu.SelectCommand = New SqlClient.SqlCommand(strCiu, cnnBDNomCiu)
            darCiu = cmdCiu.ExecuteReader
            If darCiu.HasRows Then
                If darCiu.Read() Then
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
            darCiu.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the department name for strCveDep on the open cnnBDNomDep. Name and flag are reset
    ''' first, so a miss leaves an empty name and bolExisteDep false.
    ''' </summary>
    Private Sub Leer_Dep()
        strNomDep = ""
        bolExisteDep = False
        Try
            strDep = "SELECT * FROM NomDep WHERE NomDep_Cve = " & PreparaStr(strCveDep)
            cmdDep = New SqlClient.SqlCommand(strDep, cnnBDNomDep)
            dapDep.SelectCommand = New SqlClient.SqlCommand(strDep, cnnBDNomDep)
            darDep = cmdDep.ExecuteReader
            If darDep.HasRows Then
                If darDep.Read Then
                    Try
                        strNomDep = darDep.GetString(1).Trim
                    Catch ex As Exception
                        strNomDep = ""
                    End Try
                    bolExisteDep = True
                End If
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
    ''' Looks up the class name for strCveCla on the open cnnBDNomCla. Only the flag is reset, so
    ''' when no row matches, strNomCla keeps the value from an earlier call.
    ''' </summary>
    Private Sub Leer_Cla()
        Try
            bolExisteCla = False
            strCla = "SELECT * FROM NomCla WHERE NomCla_Cve = " & PreparaStr(strCveCla)
            cmdCla = New SqlClient.SqlCommand(strCla, cnnBDNomCla)
            dapCla.SelectCommand = New SqlClient.SqlCommand(strCla, cnnBDNomCla)
            darCla = cmdCla.ExecuteReader
            If darCla.HasRows Then
                If darCla.Read Then
                    Try
                        strNomCla = darCla.GetString(1).Trim
                    Catch ex As Exception
                        strNomCla = ""
                    End Try
                    bolExisteCla = True
                End If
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
    ''' Looks up the position name and daily salary (column 2) for strCvePue on the open
    ''' cnnBDNomPue. Only bolExistePue is reset, so a miss leaves the previous name and salary in
    ''' place. A salary that cannot be read as a decimal becomes 0.
    ''' </summary>
    Private Sub Leer_Pue()
        bolExistePue = False
        Try
            strPue = "SELECT * FROM NomPue WHERE NomPue_Cve = " & PreparaStr(strCvePue)
            cmdPue = New SqlClient.SqlCommand(strPue, cnnBDNomPue)
            dapPue.SelectCommand = New SqlClient.SqlCommand(strPue, cnnBDNomPue)
            darPue = cmdPue.ExecuteReader
            If darPue.HasRows Then
                If darPue.Read Then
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
    ''' Looks up the group name for strCveGpo on the open cnnBDNomGpo. It resets name and flag first
    ''' and uses only the first row returned.
    ''' </summary>
    Private Sub Leer_Gpo()
        strNomGpo = ""
        bolExisteGpo = False
        Try
            strGpo = "SELECT * FROM NomGpo WHERE NomGpo_Cve = " & PreparaStr(strCveGpo)
            cmdGpo = New SqlClient.SqlCommand(strGpo, cnnBDNomGpo)
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDNomGpo)
            darGpo = cmdGpo.ExecuteReader
            If darGpo.HasRows Then
                If darGpo.Read Then
                    Try
                        strNomGpo = darGpo.GetString(1).Trim
                    Catch ex As Exception
                        strNomGpo = ""
                    End Try
                    bolExisteGpo = True
                End If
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
