' Writes payroll bank-transfer text files from the rows loaded in the "tabPag" table of dasPag,
' one fixed-width line per record, through Visual Basic file number 1. Crear_ArchivoTxtBmxD writes
' four kinds of record: a header (type 1) and a summary (type 2), then one detail (type 3) per
' row, then a closing totals record (type 4). The amount in the summary and totals records comes
' from three SUM queries over the payroll folio in txtCve. Crear_ArchivoTxtBmr writes only detail
' lines in a different layout and can leave out rows that have no bank account. Both methods rely
' on form-level fields shared with the rest of the class, set intMax before calling
' Parametros_ProgressBar, and step PBar1 once per row.
Imports System.Data.SqlClient


Partial Public Class frmNom_ManCrearArchTransf
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the four-record file in the folder modPathBan, and writes nothing when davPag is
    ''' empty. Numbers are left-padded with zeros and text is right-padded with spaces. While each
    ''' value fits its width, records are 84, 51, 419 and 52 characters for types 1 to 4.
    ''' </summary>
    Private Sub Crear_ArchivoTxtBmxD()

        If davPag.Count > 0 Then   'Se tiene que verificar que haya registros para que se cree el archivo
            ' intMax is set to the row count before Parametros_ProgressBar is called, and the loop
            ' below calls PerformStep once per row.
            intMax = davPag.Count
            Parametros_ProgressBar()

            strArch = modPathBan + txtArch.Text.Trim + ".txt"
            ' Any existing file with this name is deleted first. A failure here, such as the file
            ' not existing, is ignored, and FileOpen in Output mode then creates the file.
            Try
                Kill(strArch)
            Catch ex As Exception

            End Try

            ' File number 1 stays open until the Finally block closes it, so every Print and
            ' PrintLine below writes to this file.
            FileOpen(1, strArch, OpenMode.Output)
            Try

            'Crear Header (un solo registro con datos de la empresa y lote de nómina
            Try
                ' The client number is cut to 12 characters and then left-padded with zeros, so
                ' "4567" becomes "000000004567".
                If Len(strNumCli.Trim) > 12 Then
                    strNumCli = Mid(strNumCli, 1, 12)
                End If
            Catch ex As Exception
            End Try
            strNumCli = StrDup(12 - Len(strNumCli.Trim), "0") + strNumCli.Trim

            ' The date from dtpFec is written as six digits in yyMMdd order.
            strFec = Format(CDate(dtpFec.Text), "yyMMdd")
            strEmp = modNombreEmpresa.Trim
            ' Periods and commas in the company name become spaces. The name is then cut or
            ' space-padded to exactly 36 characters.
            strEmp = Replace(strEmp, ".", " ")
            strEmp = Replace(strEmp, ",", " ")
            Try
                If Len(strEmp.Trim) > 36 Then
                    strEmp = Mid(strEmp, 1, 36)
                End If
            Catch ex As Exception
            End Try
            strEmp = strEmp.Trim + StrDup(36 - Len(strEmp.Trim), " ")

            ' The batch description is "NOMINA " plus the folio, with slashes and hyphens turned
            ' into spaces. It is fixed at 20 characters, so a long folio is truncated.
            strDes = "NOMINA " + txtCve.Text.Trim
            strDes = Replace(strDes, "/", " ")
            strDes = Replace(strDes, "-", " ")
            Try
                If Len(strDes.Trim) > 20 Then
                    strDes = Mid(strDes, 1, 20)
                End If
            Catch ex As Exception
            End Try
            strDes = strDes.Trim + StrDup(20 - Len(strDes.Trim), " ")

            ' Header record: "1", client number (12), date (6), "0001", company (36), description
            ' (20), "15", "D", "01".
            strLinea = ""
            strLinea += "1"
            strLinea += strNumCli
            strLinea += strFec
            strLinea += "0001"
            strLinea += strEmp
            strLinea += strDes
            strLinea += "15"
            strLinea += "D"
            strLinea += "01"

            Try
                ' Print writes the record without a line terminator, and PrintLine with no value
                ' ends the line. A Print error is only shown, and the rest of the file is still
                ' written.
                Print(1, strLinea)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            PrintLine(1)

            'Crear los registros de totales

            cnnBDNom.ConnectionString = modstrcnnBDNom
            ' The connection is opened only for the three totals queries and is closed right after
            ' them.
            cnnBDNom.Open()

            'Crear registros totalizadores
            strSum = "SELECT SUM(aTot) FROM vwImpTot WHERE aFolNom = @aFolNom AND aTip = " + PreparaStr("0")
            ' Debits are the sum of aTot for aTip 0 within the folio, and the folio is passed as a
            ' parameter.
            cmdSum = New SqlCommand(strSum, cnnBDNom)
            cmdSum.Parameters.AddWithValue("@aFolNom", txtCve.Text.Trim)
            Try
                ' SUM returns NULL when no rows match. ExecuteScalar then gives DBNull, which
                ' CType to Decimal rejects with InvalidCastException, so an empty set counts as 0.
                decDeb = CType(cmdSum.ExecuteScalar, Decimal)
            Catch ex As InvalidCastException
                decDeb = 0
            End Try

            strSum = "SELECT SUM(aTot) FROM vwImpTot WHERE aFolNom = @aFolNom AND aTip = " + PreparaStr("1")
            cmdSum = New SqlCommand(strSum, cnnBDNom)
            cmdSum.Parameters.AddWithValue("@aFolNom", txtCve.Text.Trim)
            Try
                decHab = CType(cmdSum.ExecuteScalar, Decimal)
            Catch ex As InvalidCastException
                decHab = 0
            End Try

            strSum = "SELECT SUM(aSub) FROM vwNom WHERE aFolNom = @aFolNom AND aTip = " + PreparaStr("1")
            cmdSum = New SqlCommand(strSum, cnnBDNom)
            cmdSum.Parameters.AddWithValue("@aFolNom", txtCve.Text.Trim)
            Try
                decSub = CType(cmdSum.ExecuteScalar, Decimal)
            Catch ex As InvalidCastException
                decSub = 0
            End Try

            ' Net total is debits plus aSub from vwNom minus credits: 10000.00 + 500.00 - 1200.00
            ' gives 9300.00. decTot is kept for the totals record after the loop.
            decTot = decDeb + decSub - decHab
            decTotCar = decTot

            cnnBDNom.Close()
            cnnBDNom.Dispose()

            ' The amount is written without its decimal point and zero-padded to 18 digits, so the
            ' last two digits are cents: "9300.00" becomes "930000", then "000000000000930000".
            strImp = Math.Round(decTot, 2).ToString.Trim
            strImp = Replace(strImp, ".", "").Trim
            strImp = StrDup(18 - Len(strImp), "0") + strImp

            ' Only the first four characters of the branch are kept, which are then zero-padded on
            ' the left to 13.
            strNumSuc = Mid(strNumSuc, 1, 4)
            Try
                If Len(strNumSuc.Trim) > 13 Then
                    strNumSuc = Mid(strNumSuc, 1, 13)
                End If
            Catch ex As Exception
            End Try
            strNumSuc = StrDup(13 - Len(strNumSuc.Trim), "0") + strNumSuc.Trim


            ' Spaces and hyphens are stripped from the account before it is cut to 7 characters
            ' and zero-padded, so "12-345" becomes "0012345".
            strCtaBanco = Replace(strCtaBanco, " ", "")
            strCtaBanco = Replace(strCtaBanco, "-", "")
            Try
                If Len(strCtaBanco.Trim) > 7 Then
                    strCtaBanco = Mid(strCtaBanco, 1, 7)
                End If
            Catch ex As Exception
            End Try
            strCtaBanco = StrDup(7 - Len(strCtaBanco.Trim), "0") + strCtaBanco.Trim

            ' The 20-character account is the 13-character branch part followed by the 7-character
            ' account.
            strCta = strNumSuc + strCtaBanco

            ' The record count is zero-padded to 6 digits, so 42 rows give "000042".
            strTot = davPag.Count.ToString
            strTot = StrDup(6 - Len(strTot.Trim), "0") + strTot.Trim

            ' Summary record: "2", "1", "001", amount (18), "01", account (20), count (6).
            strLinea = ""
            strLinea += "2"
            strLinea += "1"
            strLinea += "001"
            strLinea += strImp
            strLinea += "01"
            strLinea += strCta
            strLinea += strTot


            Try
                Print(1, strLinea)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            PrintLine(1)

            'Crear los detalles
            For intI = 0 To davPag.Count - 1
                ' The bar is stepped before the row is processed, so a row that fails still
                ' advances it.
                PBar1.PerformStep()

                Try

                    ' Rows are read by position from tabPag for indexes 0 to davPag.Count - 1.
                    dr1 = dasPag.Tables("tabPag").Rows(intI) 'Leer los datos

                    Try
                        ' A missing or non-numeric aImp is written as an amount of zero, and the
                        ' row is still written.
                        decImp = CType(dr1.Item("aImp"), Decimal)
                    Catch ex As Exception
                        decImp = 0
                    End Try
                    strImp = Math.Round(decImp, 2).ToString.Trim
                    strImp = Replace(strImp, ".", "").Trim
                    strImp = StrDup(18 - Len(strImp.Trim), "0") + strImp.Trim

                    Try
                        ' A null account leaves strCta empty, which the padding below turns into
                        ' 20 zeros. Longer values are cut to 20.
                        strCta = dr1.Item("aCtaBan")
                    Catch ex As Exception
                        strCta = ""
                    End Try
                    Try
                        If Len(strCta.Trim) > 20 Then
                            strCta = Mid(strCta, 1, 20)
                        End If
                    Catch ex As Exception
                    End Try
                    strCta = StrDup(20 - Len(strCta.Trim), "0") + strCta.Trim

                    Try
                        strNomE = dr1.Item("aNom").Trim
                    Catch ex As Exception
                        strNomE = ""
                    End Try
                    ' Ñ and ñ become N and n in each name part.
                    strNomE = Replace(strNomE, "Ñ", "N")
                    strNomE = Replace(strNomE, "ñ", "n")
                    Try
                        strApeP = dr1.Item("aApp").Trim
                    Catch ex As Exception
                        strApeP = ""
                    End Try
                    strApeP = Replace(strApeP, "Ñ", "N")
                    strApeP = Replace(strApeP, "ñ", "n")

                    Try
                        strApeM = dr1.Item("aApm").Trim
                    Catch ex As Exception
                        strApeM = ""
                    End Try
                    strApeM = Replace(strApeM, "Ñ", "N")
                    strApeM = Replace(strApeM, "ñ", "n")

                    Try
                        strNom = Mid(CStr(dr1.Item("aNomc")), 1, 55)
                    Catch ex As Exception
                        strNom = ""
                    End Try

                    strNom = Replace(strNom, "Ñ", "N")
                    strNom = Replace(strNom, "ñ", "n")
                    ' The name is first name, comma, paternal surname, slash, maternal surname,
                    ' cut or space-padded to 55. "X", "Y" and "Z" give "X,Y/Z" followed by 50
                    ' spaces.
                    strNom = strNomE.Trim + "," + strApeP.Trim + "/" + strApeM.Trim
                    Try
                        If Len(strNom.Trim) > 55 Then
                            strNom = Mid(strNom, 1, 55)
                        End If
                    Catch ex As Exception
                    End Try
                    strNom = strNom.Trim + StrDup(55 - Len(strNom.Trim), " ")

                    Try
                        strNumEmp = dr1.Item("aCve")
                    Catch ex As Exception
                        strNumEmp = ""
                    End Try
                    ' The employee key is zero-padded to 5 and then space-padded to 16, so "37"
                    ' becomes "00037" followed by 11 spaces.
                    strNumEmp = StrDup(5 - Len(strNumEmp.Trim), "0") + strNumEmp.Trim
                    Try
                        If Len(strNumEmp.Trim) > 16 Then
                            strNumEmp = Mid(strNumEmp, 1, 16)
                        End If
                    Catch ex As Exception
                    End Try
                    strNumEmp = strNumEmp.Trim + StrDup(16 - Len(strNumEmp.Trim), " ")


                    strDes = "PAGO DE NOMINA"
                    Try
                        If Len(strDes.Trim) > 16 Then
                            strDes = Mid(strDes, 1, 16)
                        End If
                    Catch ex As Exception
                    End Try
                    strDes = strDes + StrDup(16 - Len(strDes.Trim), " ")

                    strLinea = ""
                    Try

                        ' Detail record: "3", "0", "001", "01", "001", amount (18), "03", account
                        ' (20), key (16), name (55), then space filler with "0000" and "00".
                        strLinea += "3"
                        strLinea += "0"
                        strLinea += "001"
                        strLinea += "01"
                        strLinea += "001"
                        strLinea += strImp
                        strLinea += "03"
                        strLinea += strCta
                        strLinea += strNumEmp
                        strLinea += strNom
                        strLinea += StrDup(35, " ")
                        strLinea += StrDup(35, " ")
                        strLinea += StrDup(35, " ")
                        strLinea += StrDup(35, " ")
                        strLinea += StrDup(4, "0")
                        strLinea += "00"
                        strLinea += StrDup(14, " ")
                        strLinea += StrDup(8, " ")
                        strLinea += StrDup(80, " ")
                        strLinea += StrDup(50, " ")

                        Try
                            Print(1, strLinea)
                        Catch ex As Exception
                            MessageBox.Show(ex.Message)
                        End Try
                        PrintLine(1)
                    Catch ex As Exception
                    End Try

                Catch ex As Exception
                    ' An error while reading or formatting a row is shown, the row is left out and
                    ' the loop continues. Errors while assembling the line are swallowed by the
                    ' inner handler.
                    MessageBox.Show(ex.Message)
                End Try
            Next

            'Crear el registro de totales
            strTot = davPag.Count.ToString
            ' The count is davPag.Count again, the same value written in the summary record.
            strTot = StrDup(6 - Len(strTot.Trim), "0") + strTot.Trim

            strTotCar = Math.Round(decTot, 2).ToString.Trim
            strTotCar = Replace(strTotCar, ".", "").Trim
            ' StrDup repeats only the first character of "0 ", so the padding is zeros and this
            ' amount matches the summary amount.
            strTotCar = StrDup(18 - Len(strTotCar), "0 ") + strTotCar

            strLinea = ""

            ' Totals record: "4", "001", count (6), total (18), "000001", total (18) again.
            strLinea += "4"
            strLinea += "001"
            strLinea += strTot
            strLinea += strTotCar
            strLinea += "000001"
            strLinea += strTotCar


            Try
                Print(1, strLinea)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            PrintLine(1)

            Finally
                ' The file and the connection are closed even if a step above throws.
                FileClose(1)
                cnnBDNom.Close()
            End Try
            PBar1.Visible = False
            MessageBox.Show("Archivo creado en: " + vbCr + strArch, "Archivo de transferencia creado...", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If


    End Sub

    ''' <summary>
    ''' Writes only detail lines, 108 characters each, under strPath, with no header or totals
    ''' record. A row whose formatting throws is shown in a message and skipped.
    ''' </summary>
    Private Sub Crear_ArchivoTxtBmr()

        If davPag.Count > 0 Then   'Se tiene que verificar que haya registros para que se cree el archivo
            intMax = davPag.Count
            Parametros_ProgressBar()

            ' Here a backslash is put between the folder and the file name.
            strArch = strPath + "\" + txtArch.Text.Trim + ".txt"
            Try
                Kill(strArch)
            Catch ex As Exception

            End Try
            FileOpen(1, strArch, OpenMode.Output)

            For intI = 0 To davPag.Count - 1
                PBar1.PerformStep()

                Try

                    dr1 = dasPag.Tables("tabPag").Rows(intI) 'Leer los datos
                    ' The employee key is zero-padded to 9 digits. A null key throws, and the
                    ' outer handler skips the row.
                    strNum = dr1.Item("aCve")
                    strNum = StrDup(9 - Len(strNum.Trim), "0") + strNum.Trim

                    strCta = dr1.Item("aCta")
                    strCta = strCta.Trim + StrDup(20 - Len(strCta.Trim), " ")
                    strCtaEmp = strCta

                    ' The amount has 15 digits, and a missing aImp makes the row fail instead of
                    ' becoming zero. 250.75 becomes "25075", then "000000000025075".
                    decImp = CType(dr1.Item("aImp"), Decimal)
                    strImp = Math.Round(decImp, 2).ToString.Trim
                    strImp = Replace(strImp, ".", "").Trim
                    strImp = StrDup(15 - Len(strImp.Trim), "0") + strImp.Trim

                    strNomc = ""
                    Try
                        strNom = dr1.Item("aApp").trim
                    Catch ex As Exception
                        strNom = ""
                    End Try
                    ' Each part is preceded by a space, giving paternal, maternal, then first
                    ' name. Mid keeps 40 characters, and the leading space is trimmed before
                    ' padding back to 40.
                    strNomc = strNomc + " " + strNom
                    Try
                        strNom = dr1.Item("aApm").trim
                    Catch ex As Exception
                        strNom = ""
                    End Try
                    strNomc = strNomc + " " + strNom
                    Try
                        strNom = dr1.Item("aNom").trim
                    Catch ex As Exception
                        strNom = ""
                    End Try
                    strNomc = strNomc + " " + strNom


                    strNom = Mid(strNomc, 1, 40)

                    strNom = strNom.Trim + StrDup(40 - Len(strNom.Trim), " ")

                    Try
                        strCtaBan = dr1.Item("aCtaBan").trim
                    Catch ex As Exception
                        strCtaBan = ""
                    End Try
                    strLinea = ""
                    bolGrabar = True
                    ' A row with an empty bank account is skipped only when character 17 of
                    ' modVecNom is "1". Otherwise it is written with 20 spaces as the account.
                    If Len(strCtaBan) = 0 AndAlso Mid(modVecNom, 17, 1) = "1" Then
                        bolGrabar = False
                    End If
                    strCtaBan = strCtaBan.Trim + StrDup(20 - Len(strCtaBan.Trim), " ")
                    If bolGrabar Then
                        Try

                            ' Line layout: key (9), 16 zeros, "99", bank account (20), amount
                            ' (15), name (40), "001", "001".
                            strLinea += strNum
                            strLinea += StrDup(16, "0")
                            strLinea += "99"
                            strLinea += strCtaBan
                            strLinea += strImp
                            strLinea += strNom
                            strLinea += "001"
                            strLinea += "001"

                            Try
                                Print(1, strLinea)
                            Catch ex As Exception
                                MessageBox.Show(ex.Message)
                            End Try
                            PrintLine(1)
                        Catch ex As Exception
                        End Try
                    End If
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Next

            ' The file is closed once, after every row has been processed.
            FileClose(1)
            PBar1.Visible = False
            MessageBox.Show("Archivo creado en: " + vbCr + strArch, "Archivo de transferencia creado...", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If


    End Sub


End Class
