' Builds the payroll transfer file for the folio in txtCve from the payment rows in dasPag
' (counted through davPag): a fixed-width ".pag" file or a quoted, comma-separated ".txt" file.
' Both writers follow the same path: delete any old file, open file number 1, total debits,
' subsidies and credits from vwImpTot and vwNom, subtract the pay of rows with no account, then
' write one header line and one detail line per kept row. ContarRegConCta and ImporteSinCta apply
' the same skip rule as the detail loops, so the header count and total match the details. State
' passes through form fields such as strLinea, decTot and cnnBDNom, which each writer opens and
' disposes itself.
Imports System.Data.SqlClient

Partial Public Class frmNom_ManCrearArchTransf
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing when davPag has no rows, so no file is created and no message appears. The
    ''' progress bar is sized to the row count and stepped once per row.
    ''' </summary>
    Private Sub Crear_ArchivoTxtBan()
        If davPag.Count > 0 Then
            intMax = davPag.Count
            Parametros_ProgressBar()
            strArch = strPath & "\" & txtArch.Text.Trim & ".pag"
            Try
                ' Kill raises an error when the file does not exist yet; it is swallowed so a
                ' first run goes on.
                Kill(strArch)
            Catch ex As Exception
            End Try
            ' File number 1 is fixed. The outer catch and the final FileClose close that same
            ' number, so no other file may use it meanwhile.
            FileOpen(1, strArch, OpenMode.Output)
            Try
            strEmp = modNombreEmpresa.Trim
            ' Periods and commas become spaces, then the name is cut to 40 characters and padded
            ' on the right to exactly 40.
            strEmp = Replace(strEmp, ".", " ")
            strEmp = Replace(strEmp, ",", " ")
            Try
                If Len(strEmp.Trim) > 40 Then
                    strEmp = Mid(strEmp, 1, 40)
                End If
            Catch ex As Exception
            End Try
            strEmp = strEmp.Trim & StrDup((40 - Len(strEmp.Trim)), " ")
            intTotEmp = ContarRegConCta()
            ' The count is zero-padded to six digits, e.g. 37 gives "000037". A seven-digit count
            ' makes the pad length negative, StrDup raises an error, and the outer catch deletes
            ' the file.
            strTotEmp = StrDup((6 - Len(intTotEmp.ToString.Trim)), "0") & intTotEmp.ToString.Trim
            strFec = Format(dtpFec.Value.Date, "yyyyMMdd")

            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            strSum = "SELECT SUM(aTot) " & _
                    "FROM vwImpTot " & _
                    "WHERE aFolNom = @aFolNom " & _
                    "AND aTip = " & PreparaStr("0")
            cmdSum = New SqlCommand(strSum, cnnBDNom)
            cmdSum.Parameters.AddWithValue("@aFolNom", txtCve.Text.Trim)
            Try
                ' SUM returns NULL when the run has no rows, and converting that throws, so the
                ' catch turns an empty run into 0. Any other query failure is raised.
                decDeb = cmdSum.ExecuteScalar
            Catch ex As InvalidCastException
                decDeb = 0
            End Try

            ' When position 24 of modVecNom is 1, the extra pay (aExt) for the selected aPos
            ' values is taken off the debits. Method "2" filters on three positions and "4" on
            ' one; strFiltro is assigned only for these two values.
            If Mid(modVecNom, 24, 1) = "1" Then
                Select Case mMetCal
                    Case "2"
                        strFiltro = "(aPos = " & PreparaStr("08") & " " & _
                            "OR aPos = " & PreparaStr("26") & " " & _
                            "OR aPos = " & PreparaStr(28) & ")"
                    Case "4"
                        strFiltro = "(aPos = " & PreparaStr(28) & ")"
                End Select

                strSum = "SELECT SUM(aExt) " & _
                        "FROM vwNom " & _
                        "WHERE aFolNom = @aFolNom " & _
                        "AND aTip = " & PreparaStr("0") & " " & _
                        "AND " & strFiltro

                cmdSum = New SqlCommand(strSum, cnnBDNom)
                cmdSum.Parameters.AddWithValue("@aFolNom", txtCve.Text.Trim)
                Try
                    decDebX = cmdSum.ExecuteScalar
                Catch ex As InvalidCastException
                    decDebX = 0
                End Try

                ' E.g. debits of 10000.00 less 300.00 of extra pay leave 9700.00.
                decDeb = decDeb - decDebX
            End If


            strSum = "SELECT SUM(aTot) " & _
                    "FROM vwImpTot " & _
                    "WHERE aFolNom = @aFolNom " & _
                    "AND aTip = " & PreparaStr("1")
            cmdSum = New SqlCommand(strSum, cnnBDNom)
            cmdSum.Parameters.AddWithValue("@aFolNom", txtCve.Text.Trim)
            Try
                decHab = cmdSum.ExecuteScalar
            Catch ex As InvalidCastException
                decHab = 0
            End Try

            strSum = "SELECT SUM(aSub) " & _
                    "FROM vwNom " & _
                    "WHERE aFolNom = @aFolNom " & _
                    "AND aTip = " & PreparaStr("1")
            cmdSum = New SqlCommand(strSum, cnnBDNom)
            cmdSum.Parameters.AddWithValue("@aFolNom", txtCve.Text.Trim)
            Try
                decSub = cmdSum.ExecuteScalar
            Catch ex As InvalidCastException
                decSub = 0
            End Try
            ' The amount to transfer is debits plus subsidies minus credits, less the pay of the
            ' employees skipped below for lacking an account, e.g. 10000.00 + 200.00 - 1500.00 =
            ' 8700.00.
            decTot = decDeb + decSub - decHab - ImporteSinCta()
            decTotCar = decTot
            ' The connection is closed and disposed before any line is written, so the loops below
            ' never touch the database.
            cnnBDNom.Close()
            cnnBDNom.Dispose()

            ' Amounts are written with implied cents: round to 2 places, drop the point, zero-pad
            ' to 15. A total of 8700.00 with two decimals becomes "870000", then
            ' "000000000870000".
            strTot = Math.Round(decTot, 2).ToString.Trim
            strTot = Replace(strTot, ".", "").Trim
            strTot = StrDup((15 - Len(strTot)), "0") & strTot

            ' Header layout: "H", "NE", strEmiNom, eight-digit date, two-character sequence,
            ' six-digit count, 15-digit total, then zero-filled count and amount pairs, a "0" flag
            ' and 77 spaces.
            strLinea = ""
            strLinea = strLinea & "H"
            strLinea = strLinea & "NE"
            strLinea = strLinea & strEmiNom
            strLinea = strLinea & strFec
            Try
                ' The sequence is characters 8 and 9 of the file name. Mid returns an empty string
                ' when the name is shorter than 8 characters, which shortens the header.
                strConsec = Mid(txtArch.Text, 8, 2)
            Catch ex As Exception
            End Try
            strLinea = strLinea & strConsec
            strLinea = strLinea & strTotEmp
            strLinea = strLinea & strTot
            strLinea = strLinea & "000000"
            strLinea = strLinea & "000000000000000"
            strLinea = strLinea & "000000"
            strLinea = strLinea & "000000000000000"
            strLinea = strLinea & "000000"
            strLinea = strLinea & "0"
            strLinea = strLinea & StrDup(77, " ")

            Try
                ' Print writes no line ending; PrintLine(1) ends the record. A failed Print is
                ' only shown, and the run continues.
                Print(1, strLinea)
            Catch e As Exception

                MessageBox.Show(e.Message)

            End Try
            PrintLine(1)

            ' Rows are read from tabPag by the same index as davPag, so both must hold the same
            ' rows in the same order.
            For intI = 0 To (davPag.Count - 1)
                PBar1.PerformStep()
                Try

                    dr1 = dasPag.Tables("tabPag").Rows(intI)
                    strNum = dr1("aCve")
                    ' The employee key is zero-padded to 10 digits, e.g. "123" gives "0000000123".
                    strNum = StrDup((10 - Len(strNum.Trim)), "0") & strNum.Trim
                    decImp = dr1("aImp")
                    strImp = Math.Round(decImp, 2).ToString.Trim
                    strImp = Replace(strImp, ".", "").Trim
                    strImp = StrDup((15 - Len(strImp.Trim)), "0") & strImp.Trim
                    Try
                        ' A null aCtaBan fails on Trim and is treated as an empty account.
                        strCtaBan = dr1("aCtaBan").trim

                    Catch ex As Exception
                        strCtaBan = ""
                    End Try
                    bolGrabar = True
                    ' When position 17 of modVecNom is 1, employees without an account are
                    ' skipped. The header count and total leave them out.
                    If Len(strCtaBan) = 0 AndAlso Mid(modVecNom, 17, 1) = "1" Then
                        bolGrabar = False
                    End If
                    ' The account is zero-padded to 18 digits; an empty one becomes eighteen zeros
                    ' when the skip flag is off.
                    strCtaBan = StrDup((18 - Len(strCtaBan.Trim)), "0") & strCtaBan.Trim
                    strLinea = ""
                    If bolGrabar = True Then
                        Try
                            ' Detail layout: "D", date, 10-digit key, two 40-space blanks,
                            ' 15-digit amount, modCveBanSat, "01", 18-digit account, "0", a space,
                            ' eight zeros and 18 spaces.
                            strLinea = strLinea & "D"
                            strLinea = strLinea & strFec
                            strLinea = strLinea & strNum
                            strLinea = strLinea & StrDup(40, " ")
                            strLinea = strLinea & StrDup(40, " ")
                            strLinea = strLinea & strImp
                            strLinea = strLinea & modCveBanSat
                            strLinea = strLinea & "01"
                            strLinea = strLinea & strCtaBan
                            strLinea = strLinea & "0"
                            strLinea = strLinea & " "
                            strLinea = strLinea & "00000000"
                            strLinea = strLinea & StrDup(18, " ")

                            Try
                                Print(1, strLinea)
                            Catch e As Exception

                                MessageBox.Show(e.Message)

                            End Try
                            PrintLine(1)

                        Catch ex As Exception
                        End Try

                    End If

                Catch e As Exception

                    ' A failure on one row is shown and the loop moves on, so the file can end up
                    ' with fewer details than the header count.
                    MessageBox.Show(e.Message)

                End Try
            Next
            Catch
                ' Any error escaping the outer Try closes the file and connection, deletes the
                ' partial file and rethrows to the caller. The progress bar stays visible in that
                ' case.
                FileClose(1)
                cnnBDNom.Close()
                Kill(strArch)
                Throw
            End Try
            FileClose(1)
            PBar1.Visible = False
            MessageBox.Show("Archivo creado en: " & Chr(13) & _
            strArch, "Archivo de transferencia creado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' The path is built by plain concatenation, so modPathBan must already end with a separator.
    ''' </summary>
    Private Sub Crear_ArchivoTxtReg()
        If davPag.Count > 0 Then
            intMax = davPag.Count
            Parametros_ProgressBar()

            strArch = modPathBan & txtArch.Text.Trim & ".txt"
            Try
                Kill(strArch)
            Catch ex As Exception
            End Try
            FileOpen(1, strArch, OpenMode.Output)
            Try
            ' strNumCli must already hold a value, because Trim on Nothing raises an error.
            strNumCli = StrDup((8 - Len(strNumCli.Trim)), "0") & strNumCli.Trim
            Try
                If Len(strCtaBanco.Trim) > 12 Then
                    strCtaBanco = Mid(strCtaBanco, 1, 12)
                End If
            Catch ex As Exception
            End Try
            ' The company account is cut to 12 characters and zero-padded to 12, e.g. "12345"
            ' gives "000000012345".
            strCtaBanco = StrDup((12 - Len(strCtaBanco.Trim)), "0") & strCtaBanco.Trim


            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            strSum = "SELECT SUM(aTot) " & _
                    "FROM vwImpTot " & _
                    "WHERE aFolNom = @aFolNom " & _
                    "AND aTip = " & PreparaStr("0")
            cmdSum = New SqlCommand(strSum, cnnBDNom)
            cmdSum.Parameters.AddWithValue("@aFolNom", txtCve.Text.Trim)
            Try
                decDeb = cmdSum.ExecuteScalar
            Catch ex As InvalidCastException
                decDeb = 0
            End Try

            strSum = "SELECT SUM(aTot) " & _
                    "FROM vwImpTot " & _
                    "WHERE aFolNom = @aFolNom " & _
                    "AND aTip = " & PreparaStr("1")
            cmdSum = New SqlCommand(strSum, cnnBDNom)
            cmdSum.Parameters.AddWithValue("@aFolNom", txtCve.Text.Trim)
            Try
                decHab = cmdSum.ExecuteScalar
            Catch ex As InvalidCastException
                decHab = 0
            End Try

            strSum = "SELECT SUM(aSub) " & _
                    "FROM vwNom " & _
                    "WHERE aFolNom = @aFolNom " & _
                    "AND aTip = " & PreparaStr("1")
            cmdSum = New SqlCommand(strSum, cnnBDNom)
            cmdSum.Parameters.AddWithValue("@aFolNom", txtCve.Text.Trim)
            Try
                decSub = cmdSum.ExecuteScalar
            Catch ex As InvalidCastException
                decSub = 0
            End Try


            decTot = decDeb + decSub - decHab - ImporteSinCta()
            decTotCar = decTot
            cnnBDNom.Close()
            cnnBDNom.Dispose()

            ' In this format the total keeps its decimal point and is neither rounded nor padded.
            strImp = decTot.ToString.Trim

            ' The record count here leaves out the rows skipped below for lacking an account.
            strTot = ContarRegConCta().ToString
            ' Five-digit count, e.g. 8 gives "00008".
            strTot = StrDup((5 - Len(strTot.Trim)), "0") & strTot.Trim
            strLinea = ""
            ' Every field is enclosed in double quotes and separated by commas: H, client number,
            ' company account, count and total.
            strLinea = strLinea & """" & "H" & """" & ","
            strLinea = strLinea & """" & strNumCli & """" & ","
            strLinea = strLinea & """" & strCtaBanco & """" & ","
            strLinea = strLinea & """" & strTot & """" & ","
            strLinea = strLinea & """" & strImp & """"
            Try
                Print(1, strLinea)
            Catch e As Exception

                MessageBox.Show(e.Message)

            End Try
            PrintLine(1)

            ' Only the first four characters of the branch number are written.
            strNumSuc = Mid(strNumSuc, 1, 4)

            For intI = 0 To (davPag.Count - 1)
                PBar1.PerformStep()
                Try
                    dr1 = dasPag.Tables("tabPag").Rows(intI)
                    Try
                        ' A missing or unreadable amount is written as 0.
                        decImp = dr1("aImp")
                    Catch ex As Exception
                        decImp = 0
                    End Try
                    strImp = decImp.ToString.Trim
                    Try
                        ' This format takes the account from aCta, the same column that
                        ' ContarRegConCta and ImporteSinCta check.
                        strCta = dr1("aCta").Trim
                    Catch ex As Exception
                        strCta = ""
                    End Try
                    Try
                        If Len(strCta.Trim) > 12 Then
                            strCta = Mid(strCta, 1, 12)
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        strNumEmp = dr1("aCve")
                    Catch ex As Exception
                        strNumEmp = ""
                    End Try
                    strNumEmp = StrDup((5 - Len(strNumEmp.Trim)), "0") & strNumEmp.Trim
                    strLinea = ""

                    bolGrabar = True
                    If Len(strCta) = 0 AndAlso Mid(modVecNom, 17, 1) = "1" Then
                        bolGrabar = False
                    End If
                    strCta = StrDup((12 - Len(strCta.Trim)), "0") & strCta.Trim
                    If bolGrabar = True Then
                        Try
                            strLinea = strLinea & """" & "D" & """" & ","
                            ' The sequence is the row index plus one, so skipped rows leave gaps,
                            ' e.g. 1, 2, 4.
                            strLinea = strLinea & """" & (intI + 1).ToString & """" & ","
                            strLinea = strLinea & """" & strNumSuc & """" & ","
                            strLinea = strLinea & """" & strCtaBanco & """" & ","
                            strLinea = strLinea & """" & strImp & """" & ","
                            strLinea = strLinea & """" & strCta & """" & ","
                            strLinea = strLinea & """" & strNumEmp & """"
                            Try
                                Print(1, strLinea)
                            Catch e As Exception

                                MessageBox.Show(e.Message)

                            End Try
                            PrintLine(1)
                        Catch ex As Exception
                        End Try

                    End If

                Catch e As Exception

                    MessageBox.Show(e.Message)

                End Try
            Next
            Catch
                FileClose(1)
                cnnBDNom.Close()
                Kill(strArch)
                Throw
            End Try
            FileClose(1)
            PBar1.Visible = False
            MessageBox.Show("Archivo creado en: " & Chr(13) & _
            strArch, "Archivo de transferencia creado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Counts every row when position 17 of modVecNom is not 1; otherwise only rows with a
    ''' non-blank aCta. Convert.ToString turns a database null into an empty string, so a null
    ''' account counts as blank.
    ''' </summary>
    Private Function ContarRegConCta() As Integer
        Dim intN As Integer = 0
        For intX As Integer = 0 To (davPag.Count - 1)
            Dim objCta As Object = dasPag.Tables("tabPag").Rows(intX)("aCta")
            If Mid(modVecNom, 17, 1) <> "1" OrElse Convert.ToString(objCta).Trim.Length > 0 Then
                intN += 1
            End If
        Next
        Return intN
    End Function

    Private Function ImporteSinCta() As Decimal
        ' The pay of the rows that ContarRegConCta leaves out.
        For intX As Integer = 0 To (davPag.Count - 1)
            Dim objCta As Object = dasPag.Tables("tabPag").Rows(intX)("aCta")
            If Mid(modVecNom, 17, 1) = "1" AndAlso Convert.ToString(objCta).Trim.Length = 0 Then
                ' The function's implicit return variable starts at 0 and accumulates here, so it
                ' returns 0 when the skip flag is off or every row has an account.
                ImporteSinCta += CDec(dasPag.Tables("tabPag").Rows(intX)("aImp"))
            End If
        Next
    End Function

End Class
