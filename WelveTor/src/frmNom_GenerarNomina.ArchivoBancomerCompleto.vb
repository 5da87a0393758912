' Writes payroll bank-transfer text files for the rows counted by davPag, in two fixed-width
' layouts. Crear_ArchivoTxtBmxD writes a header record 1, a block record 2 with a net total summed
' from the database, one record 3 per payment row and a trailer record 4. Crear_ArchivoTxtBmr
' writes one flat line per row, with no header or trailer. Both walk table tabPag of dasPag by
' index up to davPag.Count, and assign dr1 before calling Calcular_DecImp, whose result is read
' from decImp. Both build lines in shared form fields, write through file number 1 and advance
' PBar1 once per row.
Imports System.Data.SqlClient

Partial Public Class frmNom_GenerarNomina
    Inherits System.Windows.Forms.Form

#Region "Inhabilitados"

    ''' <summary>
    ''' Builds the four-record file. It does nothing when davPag is empty. Every field is forced to
    ''' a fixed width by cutting it to its maximum and then padding it, so each record keeps a
    ''' constant length. Errors on a single row are shown in a message box and the loop goes on, so
    ''' one bad row does not stop the file.
    ''' </summary>
    Private Sub Crear_ArchivoTxtBmxD()
        If davPag.Count > 0 Then
            intMax = davPag.Count
            Parametros_ProgressBar()

            strArch = modPathBan & txtArch.Text.Trim & ".txt"
            Try
                ' Kill fails when the file does not exist, so the error is swallowed and a fresh
                ' file is always opened next.
                Kill(strArch) 'Borra el archivo
            Catch ex As Exception

            End Try
            FileOpen(1, strArch, OpenMode.Output)
            Try
            Try
                If Len(strNumCli.Trim) > 12 Then strNumCli = Mid(strNumCli, 1, 12)
            Catch ex As Exception
            End Try
            ' Left-pads the client number with zeros to 12 characters. For example, "4567" becomes
            ' "000000004567".
            strNumCli = StrDup(12 - Len(strNumCli.Trim), "0") + strNumCli.Trim
            strFec = Format(CDate(dtpFec.Text), "yyMMdd")

            strEmp = modNombreEmpresa.Trim
            strEmp = Replace(strEmp, ".", " ")
            strEmp = Replace(strEmp, ",", " ")
            Try
                If Len(strEmp.Trim) > 36 Then strEmp = Mid(strEmp, 1, 36)
            Catch ex As Exception
            End Try
            ' The company name is cut to 36 characters and padded with trailing spaces, with
            ' periods and commas already turned into spaces.
            strEmp = strEmp.Trim + StrDup(36 - Len(strEmp.Trim), " ")

            strDes = "NOMINA " & txtCve.Text.Trim
            strDes = Replace(strDes, "/", " ")
            strDes = Replace(strDes, "-", " ")
            Try
                If Len(strDes.Trim) > 20 Then strDes = Mid(strDes, 1, 20)
            Catch ex As Exception
            End Try
            strDes = strDes.Trim + StrDup(20 - Len(strDes.Trim), " ")

            ' Header record: "1", client number 12, date yyMMdd 6, "0001", company 36, description
            ' 20, "15", "D", "01". That is 84 characters in all.
            strLinea = ""
            strLinea = strLinea + "1"
            strLinea = strLinea + strNumCli
            strLinea = strLinea + strFec
            strLinea = strLinea + "0001"
            strLinea = strLinea + strEmp
            strLinea = strLinea + strDes
            strLinea = strLinea + "15"
            strLinea = strLinea + "D"
            strLinea = strLinea + "01"
            Try
                Print(1, strLinea)
            Catch exErr As Exception
                MessageBox.Show(exErr.Message)
            End Try
            ' Print writes the record without a line break, and PrintLine with no items ends the
            ' line. Each record therefore sits on its own line.
            PrintLine(1)

            cnnBDNom.ConnectionString = modstrcnnBDNom
            Try
                ' If the connection cannot open, file 1 is closed before the error is rethrown.
                cnnBDNom.Open()
            Catch
                FileClose(1)
                Throw
            End Try
            strSum = "SELECT SUM(aTot) FROM vwImpTot WHERE aFolNom = @FolNom AND aTip = @Tip"
            cmdSum = New SqlCommand(strSum, cnnBDNom)
            cmdSum.Parameters.AddWithValue("@FolNom", txtCve.Text.Trim)
            cmdSum.Parameters.AddWithValue("@Tip", "0")
            Try
                ' SUM returns DBNull when no rows match. CDec then throws InvalidCastException,
                ' which is mapped to zero.
                decDeb = CDec(cmdSum.ExecuteScalar)
            Catch ex As InvalidCastException
                decDeb = 0
            End Try

            strSum = "SELECT SUM(aTot) FROM vwImpTot WHERE aFolNom = @FolNom AND aTip = @Tip"
            cmdSum = New SqlCommand(strSum, cnnBDNom)
            cmdSum.Parameters.AddWithValue("@FolNom", txtCve.Text.Trim)
            cmdSum.Parameters.AddWithValue("@Tip", "1")
            Try
                decHab = CDec(cmdSum.ExecuteScalar)
            Catch ex As InvalidCastException
                decHab = 0
            End Try

            strSum = "SELECT SUM(aSub) FROM vwNom WHERE aFolNom = @FolNom AND aTip = @Tip"
            cmdSum = New SqlCommand(strSum, cnnBDNom)
            cmdSum.Parameters.AddWithValue("@FolNom", txtCve.Text.Trim)
            cmdSum.Parameters.AddWithValue("@Tip", "1")
            Try
                decSub = CDec(cmdSum.ExecuteScalar)
            Catch ex As InvalidCastException
                decSub = 0
            End Try

            ' Net amount for record 2 and the trailer: type 0 totals plus the vwNom subtotal,
            ' minus the type 1 totals.
            decTot = decDeb + decSub - decHab
            decTotCar = decTot
            cnnBDNom.Close()
            cnnBDNom.Dispose()
            ' The amount is written in cents with no decimal point. For example, 1234.56 becomes
            ' "123456" and then "000000000000123456" in 18 digits.
            strImp = Math.Round(decTot, 2).ToString.Trim
            strImp = Replace(strImp, ".", "").Trim
            strImp = StrDup(18 - Len(strImp), "0") + strImp

            ' Only the first four characters of the branch are kept, then left-padded with zeros
            ' to 13. For example, "1234" becomes "0000000001234".
            strNumSuc = Mid(strNumSuc, 1, 4)
            Try
                If Len(strNumSuc.Trim) > 13 Then strNumSuc = Mid(strNumSuc, 1, 13)
            Catch ex As Exception
            End Try
            strNumSuc = StrDup(13 - Len(strNumSuc.Trim), "0") + strNumSuc.Trim
            strCtaBanco = Replace(strCtaBanco, " ", "")
            strCtaBanco = Replace(strCtaBanco, "-", "")
            Try
                If Len(strCtaBanco.Trim) > 7 Then strCtaBanco = Mid(strCtaBanco, 1, 7)
            Catch ex As Exception
            End Try
            strCtaBanco = StrDup(7 - Len(strCtaBanco.Trim), "0") + strCtaBanco.Trim
            ' The 13-character branch plus the 7-digit account, stripped of spaces and hyphens,
            ' gives the 20-character account of record 2.
            strCta = strNumSuc + strCtaBanco
            ' The instruction count is every row in davPag, zero-padded to 6 digits.
            strTot = davPag.Count.ToString
            strTot = StrDup(6 - Len(strTot.Trim), "0") + strTot.Trim

            strLinea = ""
            strLinea = strLinea + "2"
            strLinea = strLinea + "1" 'Numero secuencial de matrices
            strLinea = strLinea + "001" 'Numero secuencial de refrencia de bloque
            strLinea = strLinea + strImp
            strLinea = strLinea + "01" 'Concepto
            strLinea = strLinea + strCta 'Cliente
            strLinea = strLinea + strTot 'Numero total de instrucciones

            Try
                Print(1, strLinea)
            Catch exErr As Exception
                MessageBox.Show(exErr.Message)
            End Try
            PrintLine(1)

            For intI = 0 To davPag.Count - 1
                PBar1.PerformStep()
                Try

#Region "Proposiciones del ciclo"

                    ' dr1 must be set before Calcular_DecImp runs, because decImp is read right
                    ' after it.
                    dr1 = dasPag.Tables("tabPag").Rows(intI)
                    Calcular_DecImp()
                    strImp = Math.Round(decImp, 2).ToString.Trim
                    strImp = Replace(strImp, ".", "").Trim
                    strImp = StrDup(18 - Len(strImp.Trim), "0") + strImp.Trim

                    Try
                        strCta = dr1.Item("aCtaBan")
                    Catch ex As Exception
                        strCta = ""
                    End Try

                    Try
                        If Len(strCta.Trim) > 20 Then strCta = Mid(strCta, 1, 20)
                    Catch ex As Exception
                    End Try
                    ' The deposit account is cut to 20 characters and left-padded with zeros. A
                    ' missing column yields twenty zeros.
                    strCta = StrDup(20 - Len(strCta.Trim), "0") + strCta.Trim 'Cuenta de abono

                    Try
                        strNomE = dr1.Item("aNom").Trim
                    Catch ex As Exception
                        strNomE = ""
                    End Try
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
                        strNom = (Mid(dr1.Item("aNomc"), 1, 55)) 'Nombre del cliente
                    Catch ex As Exception
                        strNom = ""
                    End Try
                    strNom = Replace(strNom, "Ñ", "N")
                    strNom = Replace(strNom, "ñ", "n")
                    ' The name is assembled as first name, comma, paternal surname, slash,
                    ' maternal surname. For example, "JUAN,PEREZ/LOPEZ" is then padded with spaces
                    ' to 55 characters.
                    strNom = strNomE.Trim + "," + strApeP.Trim + "/" + strApeM.Trim
                    Try
                        If Len(strNom.Trim) > 55 Then strNom = Mid(strNom, 1, 55)
                    Catch ex As Exception
                    End Try
                    strNom = strNom.Trim + StrDup(55 - Len(strNom.Trim), " ")

                    Try
                        strNumEmp = dr1.Item("aCve")
                    Catch ex As Exception
                        strNumEmp = ""
                    End Try
                    ' The key is zero-padded to at least 5 digits, then padded with spaces to 16.
                    ' For example, "42" becomes "00042" followed by 11 spaces. Math.Max keeps
                    ' StrDup from getting a negative count when the key is longer than 5.
                    strNumEmp = StrDup(Math.Max(0, 5 - Len(strNumEmp.Trim)), "0") + strNumEmp.Trim
                    Try
                        If Len(strNumEmp.Trim) > 16 Then strNumEmp = Mid(strNumEmp, 1, 16)
                    Catch ex As Exception
                    End Try
                    strNumEmp = strNumEmp.Trim + StrDup(16 - Len(strNumEmp.Trim), " ")

                    strDes = "PAGO DE NOMINA"
                    Try
                        If Len(strDes.Trim) > 16 Then strDes = Mid(strDes, 1, 16)
                    Catch ex As Exception
                    End Try
                    strDes += StrDup(16 - Len(strDes.Trim), " ")
#End Region

                    strLinea = ""
                    Try
                        ' Detail record: fixed sequence fields, an 18-digit amount, concept "03",
                        ' a 20-character account, a 16-character employee key, a 55-character
                        ' name, then space- and zero-filled blocks for unused fields.
                        strLinea = strLinea + "3" 'Intruccion
                        strLinea = strLinea + "0" 'Tipo de registro
                        strLinea = strLinea + "001" 'No. de secuencia del movimiento
                        strLinea = strLinea + "01" 'NO. de secuencia de instruccion a pagar o cobrar
                        strLinea = strLinea + "001" 'No. de secuencia de referencia de bloque
                        strLinea = strLinea + strImp 'Importe
                        strLinea = strLinea + "03" 'Concepto
                        strLinea = strLinea + strCta 'Cuenta
                        strLinea = strLinea + strNumEmp 'Id del cliente con apuntador: empleado
                        strLinea = strLinea + strNom 'Nombre del empleado
                        strLinea = strLinea + StrDup(35, " ") 'Id del cliente con apuntador: no usado
                        strLinea = strLinea + StrDup(35, " ") 'Nombre
                        strLinea = strLinea + StrDup(35, " ") 'Referencia de cliente.- No usado
                        strLinea = strLinea + StrDup(35, " ") 'Referencia de cliente: concepto
                        strLinea = strLinea + StrDup(4, "0") 'Divisa
                        strLinea = strLinea + "00" 'Decimales
                        strLinea = strLinea + StrDup(14, " ") 'Reservado
                        strLinea = strLinea + StrDup(8, " ") 'Fecha de vencimiento; no usado
                        strLinea = strLinea + StrDup(80, " ") 'Información adicional
                        strLinea = strLinea + StrDup(50, " ") 'Reservado
                        Try
                            Print(1, strLinea)
                        Catch exErr As Exception
                            MessageBox.Show(exErr.Message)
                        End Try
                        PrintLine(1)
                    Catch ex As Exception
                    End Try

                Catch exErr As Exception
                    MessageBox.Show(exErr.Message)
                End Try
            Next intI
            ' The trailer repeats the davPag count, not the number of records actually written.
            strTot = davPag.Count.ToString
            strTot = StrDup(6 - Len(strTot.Trim), "0") + strTot.Trim
            strTotCar = Math.Round(decTot, 2).ToString.Trim
            strTotCar = Replace(strTotCar, ".", "").Trim
            ' StrDup uses only the first character of the string, so this pads with zeros like the
            ' other amount fields.
            strTotCar = StrDup(18 - Len(strTotCar), "0 ") + strTotCar

            strLinea = ""
            ' Trailer layout: "4", "001", count 6, total 18, "000001", then the same total 18
            ' again.
            strLinea = strLinea + "4"
            strLinea = strLinea + "001"
            strLinea = strLinea + strTot
            strLinea = strLinea + strTotCar
            strLinea = strLinea + "000001"
            strLinea = strLinea + strTotCar
            Try
                Print(1, strLinea)
            Catch exErr As Exception
                MessageBox.Show(exErr.Message)
            End Try
            PrintLine(1)

            Finally
                ' The Finally block closes the file and the connection even when a step above
                ' throws.
                FileClose(1)
                cnnBDNom.Close()
            End Try

            PBar1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Writes one 108-character line per row into strPath: key 9, sixteen zeros, "99", account 20,
    ''' amount 15, name 40, "001", "001".
    ''' </summary>
    Private Sub Crear_ArchivoTxtBmr()
        If davPag.Count > 0 Then
            intMax = davPag.Count
            Parametros_ProgressBar()

            strArch = strPath & "\" & txtArch.Text.Trim & ".txt"
            Try
                Kill(strArch) 'Borra el archivo
            Catch ex As Exception

            End Try
            FileOpen(1, strArch, OpenMode.Output)

            For intI = 0 To davPag.Count - 1
                PBar1.PerformStep()
                Try
                    #Region "Proposiciones del ciclo"

                    dr1 = dasPag.Tables("tabPag").Rows(intI)

                    ' There is no inner guard here, so a missing or null key throws to the outer
                    ' catch. A message is shown and that row is skipped.
                    strNum = dr1.Item("aCve")
                    strNum = StrDup(9 - Len(strNum.Trim), "0") + strNum.Trim

                    Calcular_DecImp()

                    strImp = Math.Round(decImp, 2).ToString.Trim
                    strImp = Replace(strImp, ".", "").Trim
                    ' The amount is written in cents, zero-padded to 15 digits. For example,
                    ' 850.25 becomes "000000000085025".
                    strImp = StrDup(15 - Len(strImp.Trim), "0") + strImp.Trim

                    'Datos del cliente
                    strNomc = ""
                    Try
                        strNom = dr1.Item("aApp").trim
                    Catch ex As Exception
                        strNom = ""
                    End Try
                    ' Each part is prefixed with a space, so the built name starts with one. That
                    ' space counts in the 40-character cut and is removed by the Trim that
                    ' follows.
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
                    #End Region

                    strLinea = ""

                    bolGrabar = True
                    ' A row with an empty account is left out of the file only when the 17th
                    ' character of modVecNom is "1". Otherwise it is written with a blank
                    ' 20-character account.
                    If Len(strCtaBan) = 0 Then
                        If Mid(modVecNom, 17, 1) = "1" Then bolGrabar = False
                    End If
                    ' The account is left-aligned and padded with spaces, unlike the zero-padded
                    ' account in the other layout.
                    strCtaBan = strCtaBan.Trim + StrDup(20 - Len(strCtaBan.Trim), " ")
                    If bolGrabar Then
                        Try
                            strLinea = strLinea + strNum
                            strLinea = strLinea + StrDup(16, "0")
                            strLinea = strLinea + "99"
                            strLinea = strLinea + strCtaBan
                            strLinea = strLinea + strImp
                            strLinea = strLinea + strNom
                            strLinea = strLinea + "001"
                            strLinea = strLinea + "001"
                            Try
                                Print(1, strLinea)
                            Catch exErr As Exception
                                MessageBox.Show(exErr.Message)
                            End Try
                            PrintLine(1)
                        Catch ex As Exception
                        End Try
                    End If
                Catch exErr As Exception
                    MessageBox.Show(exErr.Message)
                End Try
            Next
            ' The file is closed only after the loop completes.
            FileClose(1)

            PBar1.Visible = False
        End If
    End Sub
#End Region

End Class
