' Writes a fixed-width payroll transfer text file with four record types: one header (1), one
' charge record for the company account (2), a detail record (3) for each payment row, and one
' trailer (4). Payment rows are read from the "tabPag" table of dasPag, counted through davPag.
' The charged total comes from three SUM queries over vwImpTot and vwNom, filtered by the folio in
' txtCve, less ImporteSinCta(). Each record is built in strLinea and written to file number 1,
' which the Finally closes along with cnnBDNom.
Imports System.Data.SqlClient

Partial Public Class frmNom_ManCrearArchTransf
    Inherits System.Windows.Forms.Form

    Private Sub Crear_ArchivoTxtBmxC()
        ' The Catch clauses below reuse these pre-declared variables instead of declaring their
        ' own, and ex18 serves two of them.
        Dim ex1 As Exception
        Dim ex2 As Exception
        Dim ex3 As Exception
        Dim ex4 As Exception
        Dim ex5 As Exception
        Dim ex6 As Exception
        Dim ex7 As Exception
        Dim ex8 As Exception
        Dim ex9 As Exception
        Dim ex10 As Exception
        Dim ex11 As Exception
        Dim ex12 As Exception
        Dim ex13 As Exception
        Dim ex14 As Exception
        Dim ex15 As Exception
        Dim ex16 As Exception
        Dim ex18 As Exception
        Dim ex19 As Exception
        ' With no rows in davPag nothing is written, no file is deleted and no message is shown.
        If davPag.Count > 0 Then
            intMax = davPag.Count
            Call Parametros_ProgressBar()
            ' Any earlier file with the same name is deleted. If the delete fails, for example
            ' because no file exists yet, the error is ignored.
            strArch = modPathBan & txtArch.Text.Trim & ".txt"
            Try
                Kill(strArch)
            Catch ex1
            End Try
            ' File number 1 is fixed. FileOpen fails if that number is already open, and every
            ' Print, PrintLine and the final FileClose depend on it.
            FileOpen(1, strArch, OpenMode.Output)
            Try
            ' Left-pads the client number with zeros to 12 characters, so "4521" becomes
            ' "000000004521".
            strNumCli = StrDup(12 - Len(strNumCli.Trim()), "0") & strNumCli.Trim
            ' The date becomes six digits: two each for day, month and year.
            strFec = Format(CDate(dtpFec.Text), "ddMMyy")
            strEmp = modNombreEmpresa.Trim
            strEmp = Replace(strEmp, ".", " ")
            strEmp = Replace(strEmp, ",", " ")
            Try
                ' The name is cut to 36 characters and then padded with spaces on the right, so
                ' the field is always 36 wide.
                If Len(strEmp.Trim) > 36 Then
                    strEmp = Mid(strEmp, 1, 36)
                End If
            Catch ex2
            End Try
            strEmp = strEmp.Trim & StrDup(36 - Len(strEmp.Trim), " ")
            ' The separators of the short date become spaces, so the date reads as space-separated
            ' parts. The text is then cut or padded to exactly 40 characters.
            strDes = "NOMINA " & txtCve.Text.Trim & " CON FECHA " & dtpFec.Value.ToShortDateString
            strDes = Replace(strDes, "/", " ")
            strDes = Replace(strDes, "-", " ")
            Try
                If Len(strDes.Trim) > 40 Then
                    strDes = Mid(strDes, 1, 40)
                End If
            Catch ex3
            End Try
            strDes = strDes.Trim & StrDup(40 - Len(strDes.Trim), " ")
            ' Header layout: "1", 12-digit client number, 6-digit date, "0001", 36-character
            ' company name, fixed concept text, "05", 40-character description, then "C", "0",
            ' "0".
            strLinea = ""
            strLinea &= "1"
            strLinea &= strNumCli
            strLinea &= strFec
            strLinea &= "0001"
            strLinea &= strEmp
            strLinea &= "PAGO DE NOMINA      "
            strLinea &= "05"
            strLinea &= strDes
            strLinea &= "C"
            strLinea &= "0"
            strLinea &= "0"
            ' Print writes the record without a line end, and the following PrintLine(1) ends the
            ' line. If Print fails, a message is shown and an empty line end is still written.
            Try
                Print(1, strLinea)
            Catch ex4
                MessageBox.Show(ex4.Message)
            End Try
            PrintLine(1)
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strSum = "SELECT SUM(aTot) FROM vwImpTot " &
                     "WHERE aFolNom = @aFolNom AND aTip = " & PreparaStr("0")
            cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
            cmdSum.Parameters.AddWithValue("@aFolNom", txtCve.Text.Trim)
            ' SUM returns NULL when no row matches, and its conversion raises
            ' InvalidCastException, which is turned into 0. Any other error leaves the method
            ' through the Finally.
            Try
                decDeb = cmdSum.ExecuteScalar
            Catch ex5 When TypeOf ex5 Is InvalidCastException
                decDeb = 0
            End Try
            strSum = "SELECT SUM(aTot) FROM vwImpTot " &
                     "WHERE aFolNom = @aFolNom AND aTip = " & PreparaStr("1")
            cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
            cmdSum.Parameters.AddWithValue("@aFolNom", txtCve.Text.Trim)
            Try
                decHab = cmdSum.ExecuteScalar
            Catch ex6 When TypeOf ex6 Is InvalidCastException
                decHab = 0
            End Try
            ' The third sum takes aSub from vwNom rather than aTot from vwImpTot, and it is added
            ' to the total.
            strSum = "SELECT SUM(aSub) FROM vwNom " &
                     "WHERE aFolNom = @aFolNom AND aTip = " & PreparaStr("1")
            cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
            cmdSum.Parameters.AddWithValue("@aFolNom", txtCve.Text.Trim)
            Try
                decSub = cmdSum.ExecuteScalar
            Catch ex7 When TypeOf ex7 Is InvalidCastException
                decSub = 0
            End Try
            ' Example: 1000 + 200 - 150 gives 1050, less the pay of the employees skipped below for
            ' lacking an account. The charge line and the trailer both use this value, not the sum
            ' of the detail amounts.
            decTot = decDeb + decSub - decHab - ImporteSinCta()
            decTotCar = decTot
            cnnBDNom.Close()
            cnnBDNom.Dispose()
            ' Amounts drop the decimal point and are zero-padded to 18 digits: 1050.25 becomes
            ' "105025" preceded by twelve zeros.
            strTot = Math.Round(decTot, 2).ToString.Trim
            strTot = Replace(strTot, ".", "").Trim
            strTot = StrDup(18 - Len(strTot), "0") & strTot
            Try
                If Len(strNumSuc.Trim) > 4 Then
                    strNumSuc = Mid(strNumSuc, 1, 4)
                End If
            Catch ex8
            End Try
            Try
                If Len(strNumSuc.Trim) > 4 Then
                    strNumSuc = Mid(strNumSuc, 1, 4)
                End If
            Catch ex9
            End Try
            ' The branch is cut to 4 characters and left-padded with zeros, so "12" becomes
            ' "0012".
            strNumSuc = StrDup(4 - Len(strNumSuc.Trim), "0") & strNumSuc.Trim
            ' Spaces and hyphens are stripped before padding, so "012-345 678" becomes "012345678"
            ' preceded by eleven zeros.
            strCtaBanco = Replace(strCtaBanco, " ", "")
            strCtaBanco = Replace(strCtaBanco, "-", "")
            Try
                If Len(strCtaBanco.Trim) > 20 Then
                    strCtaBanco = Mid(strCtaBanco, 1, 20)
                End If
            Catch ex10
            End Try
            strCtaBanco = StrDup(20 - Len(strCtaBanco.Trim), "0") & strCtaBanco.Trim
            ' Charge record layout: "2", "1", "001", 18-digit total, "01", 4-digit branch,
            ' 20-digit account, then 20 spaces.
            strLinea = ""
            strLinea &= "2"
            strLinea &= "1"
            strLinea &= "001"
            strLinea &= strTot
            strLinea &= "01"
            strLinea &= strNumSuc
            strLinea &= strCtaBanco
            strLinea &= StrDup(20, " ")
            Try
                Print(1, strLinea)
            Catch ex11
                MessageBox.Show(ex11.Message)
            End Try
            PrintLine(1)
            intTotEmp = davPag.Count
            ' Rows are taken from the table by position, up to the count of davPag, so the view
            ' and the table must hold the same rows in the same order. Any error within a row
            ' shows its message, and the loop moves on to the next row.
            For intI = 0 To davPag.Count - 1
                PBar1.PerformStep()
                Try
                    dr1 = dasPag.Tables("tabPag").Rows(intI)
                    Try
                        decImp = CDec(dr1.Item("aImp"))
                    Catch ex12
                        decImp = 0
                    End Try
                    strImp = Math.Round(decImp, 2).ToString.Trim
                    strImp = Replace(strImp, ".", "").Trim
                    strImp = StrDup(18 - Len(strImp.Trim), "0") & strImp.Trim
                    Try
                        strCtaBan = CStr(dr1.Item("aCtaBan"))
                    Catch ex13
                        strCtaBan = ""
                    End Try
                    bolGrabar = True
                    ' A row is skipped only when its account string is fully empty, not merely
                    ' blank, and the 17th character of modVecNom is "1".
                    If Len(strCtaBan) = 0 Then
                        If Mid(modVecNom, 17, 1) = "1" Then
                            bolGrabar = False
                            intTotEmp = intTotEmp - 1
                        End If
                    End If
                    Try
                        If Len(strCtaBan.Trim) > 20 Then
                            strCtaBan = Mid(strCtaBan, 1, 20)
                        End If
                    Catch ex14
                    End Try
                    ' An empty account that is not skipped is written as 20 zeros.
                    strCtaBan = StrDup(20 - Len(strCtaBan.Trim), "0") & strCtaBan.Trim
                    Try
                        ' The name is cut to 55 characters and Ñ/ñ become N/n. It is then trimmed
                        ' and right-padded with spaces to exactly 55.
                        strNom = Mid(CStr(dr1.Item("aNomc")), 1, 55)
                    Catch ex15
                        strNom = ""
                    End Try
                    strNom = Replace(strNom, "Ñ", "N")
                    strNom = Replace(strNom, "ñ", "n")
                    Try
                        If Len(strNom.Trim) > 55 Then
                            strNom = Mid(strNom, 1, 55)
                        End If
                    Catch ex16
                    End Try
                    strNom = strNom.Trim & StrDup(55 - Len(strNom.Trim), " ")
                    Try
                        strNumEmp = CStr(dr1.Item("aCve"))
                    Catch ex18
                        strNumEmp = ""
                    End Try
                    ' The employee key is zero-padded to 5 and then space-padded to 40, so "37"
                    ' becomes "00037" followed by 35 spaces. A key longer than 5 makes StrDup
                    ' fail, and the row falls to the outer Catch without being written.
                    strNumEmp = StrDup(5 - Len(strNumEmp.Trim), "0") & strNumEmp.Trim
                    strNumEmp = strNumEmp.Trim & StrDup(40 - Len(strNumEmp.Trim), " ")
                    strLinea = ""
                    ' Detail layout: "3", "0", "001", 18-digit amount, "03", 20-digit account,
                    ' 40-character key, 55-character name, 64 spaces, then "0000", "0000000",
                    ' "00".
                    If bolGrabar Then
                    Try
                        strLinea &= "3"
                        strLinea &= "0"
                        strLinea &= "001"
                        strLinea &= strImp
                        strLinea &= "03"
                        strLinea &= strCtaBan
                        strLinea &= strNumEmp
                        strLinea &= strNom
                        strLinea &= StrDup(40, " ")
                        strLinea &= StrDup(24, " ")
                        strLinea &= StrDup(4, "0")
                        strLinea &= StrDup(7, "0")
                        strLinea &= "00"
                        Try
                            Print(1, strLinea)
                        Catch ex18
                            MessageBox.Show(ex18.Message)
                        End Try
                        PrintLine(1)
                    Catch
                    End Try
                    End If
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Next
            ' The count covers every row in the view but those skipped for lacking an account,
            ' including rows whose line failed to write, zero-padded to 6 digits.
            strTot = intTotEmp.ToString
            strTot = StrDup(6 - Len(strTot.Trim), "0") & strTot.Trim
            ' The trailer total is formatted exactly as in the charge record, so both carry the
            ' same 18 digits.
            strTotCar = Math.Round(decTot, 2).ToString.Trim
            strTotCar = Replace(strTotCar, ".", "").Trim
            strTotCar = StrDup(18 - Len(strTotCar), "0") & strTotCar
            ' Trailer layout: "4", "001", 6-digit record count, 18-digit total, "000001", then the
            ' same total again.
            strLinea = ""
            strLinea &= "4"
            strLinea &= "001"
            strLinea &= strTot
            strLinea &= strTotCar
            strLinea &= "000001"
            strLinea &= strTotCar
            Try
                Print(1, strLinea)
            Catch ex19
                MessageBox.Show(ex19.Message)
            End Try
            PrintLine(1)
            Finally
                FileClose(1)
                cnnBDNom.Close()
            End Try
            ' These two steps run only when no exception escaped the Try, so the progress bar
            ' stays visible after a failure.
            PBar1.Visible = False
            MessageBox.Show("Archivo creado en: " & Chr(13) & strArch, "Archivo de transferencia creado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

End Class
