' Builds two fixed-width bank payment text files from the payroll rows in dasPag/davPag, and keeps
' two report check boxes in step with the print button's tooltip. Both file builders share
' form-level fields (dr1, strLinea, strImp, intI, strCtaBanco), write through file number 1 and
' advance PBar1 once per row. Each writes one header line, one line per row and one trailer line.
' The first format takes its header total from database sums; the second adds up each written
' row's amount itself. Calcular_DecImp is called only after dr1 holds the current row.
Imports System.Data.SqlClient

Partial Public Class frmNom_GenerarNomina
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Writes the file with record types 01 (header), 02 (one per row) and 09 (trailer). Sequence
    ''' numbers run 1 for the header, then 2 onward for the rows, then one more for the trailer.
    ''' </summary>
    Private Sub Crear_ArchivoTxtAfi()
        ' With no rows, nothing is deleted or created.
        If davPag.Count <= 0 Then
            Exit Sub
        End If
        intMax = davPag.Count
        Call Parametros_ProgressBar()

        ' Unlike Crear_ArchivoTxtSan, no backslash is inserted, so modPathBan must already end
        ' with a separator.
        strArch = modPathBan & txtArch.Text.Trim & ".txt"
        Try
            ' Any error from deleting a file that does not exist is ignored, so the file is always
            ' rebuilt from scratch.
            Kill(strArch)
        Catch ex As Exception
        End Try
        ' The Finally at the end closes file 1 even if a database or formatting step below throws.
        FileOpen(1, strArch, OpenMode.Output)
        Try

        ' Periods and commas become spaces, so length is unchanged: "ACME, S.A." becomes "ACME  S
        ' A", 9 characters after trimming, then 31 spaces of padding give 40.
        strEmp = modNombreEmpresa.Trim
        strEmp = Replace(strEmp, ".", " ")
        strEmp = Replace(strEmp, ",", " ")
        Try
            If Len(modNombreEmpresa.Trim) > 40 Then
                strEmp = Mid(strEmp, 1, 40)
            End If
        Catch ex As Exception
        End Try
        strEmp = strEmp.Trim & StrDup(40 - Len(strEmp.Trim), " ")

        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()
        ' decDeb sums aTot for aTip "0", decHab sums aTot for aTip "1", and decSub sums aSub from
        ' vwNom for aTip "1"; all are filtered by the folio in txtCve.
        strSum = "SELECT SUM(aTot) FROM vwImpTot WHERE aFolNom = @FolNom AND aTip = @Tip"
        cmdSum = New SqlCommand(strSum, cnnBDNom)
        cmdSum.Parameters.AddWithValue("@FolNom", txtCve.Text.Trim)
        cmdSum.Parameters.AddWithValue("@Tip", "0")
        Try
            ' SUM over no rows returns DBNull. Its conversion raises InvalidCastException, which
            ' is caught so the sum becomes 0.
            decDeb = cmdSum.ExecuteScalar
        Catch ex As InvalidCastException
            decDeb = 0
        End Try
        strSum = "SELECT SUM(aTot) FROM vwImpTot WHERE aFolNom = @FolNom AND aTip = @Tip"
        cmdSum = New SqlCommand(strSum, cnnBDNom)
        cmdSum.Parameters.AddWithValue("@FolNom", txtCve.Text.Trim)
        cmdSum.Parameters.AddWithValue("@Tip", "1")
        Try
            decHab = cmdSum.ExecuteScalar
        Catch ex As InvalidCastException
            decHab = 0
        End Try
        strSum = "SELECT SUM(aSub) FROM vwNom WHERE aFolNom = @FolNom AND aTip = @Tip"
        cmdSum = New SqlCommand(strSum, cnnBDNom)
        cmdSum.Parameters.AddWithValue("@FolNom", txtCve.Text.Trim)
        cmdSum.Parameters.AddWithValue("@Tip", "1")
        Try
            decSub = cmdSum.ExecuteScalar
        Catch ex As InvalidCastException
            decSub = 0
        End Try
        ' The connection is closed before any lines are written; the Finally calls Close again.
        cnnBDNom.Close()
        cnnBDNom.Dispose()

        strFec = Format(CDate(dtpFec.Text), "yyyyMMdd")
        ' Spaces and hyphens are removed, the first 20 characters are kept, and zeros are added on
        ' the left: "012-345 678" becomes "012345678", then 11 zeros are prepended to reach 20.
        strCtaBanco = Replace(strCtaBanco, " ", "")
        strCtaBanco = Replace(strCtaBanco, "-", "")
        Try
            If Len(strCtaBanco.Trim) > 20 Then
                strCtaBanco = Mid(strCtaBanco, 1, 20)
            End If
        Catch ex As Exception
        End Try
        strCtaBanco = StrDup(20 - Len(strCtaBanco.Trim), "0") & strCtaBanco.Trim

        If Len(strEmp) > 40 Then
            strEmp = Mid(strEmp, 1, 40)
        End If
        strEmp = strEmp.Trim & StrDup(40 - Len(strEmp.Trim), " ")

        ' The RFC is right-padded with spaces to 18 characters.
        modRfc = modRfc.Trim & StrDup(18 - Len(modRfc.Trim), " ")
        intReg = davPag.Count
        ' The row count is zero-padded to 7 digits; 25 rows give "0000025".
        strReg = StrDup(7 - Len(intReg.ToString.Trim), "0") & intReg.ToString.Trim
        ' The header amount is decDeb + decSub - decHab. With 1000.25, 200.25 and 150.00 this
        ' gives 1050.50, which becomes "105050" once the point is removed, then is zero-padded to
        ' 18.
        decTot = decDeb + decSub - decHab
        strImp = Math.Round(decTot, 2).ToString.Trim
        strImp = Replace(strImp, ".", "").Trim
        strImp = StrDup(18 - Len(strImp), "0") & strImp
        strDia = Mid(strFec, 7, 2)
        strMes = Mid(strFec, 5, 2)
        strAno = Mid(strFec, 1, 4)
        ' "PAGO DE NOMINA " plus the dd/mm/yyyy date gives 25 characters; the 15 spaces make the
        ' field 40.
        strLote = "PAGO DE NOMINA " & strDia & "/" & strMes & "/" & strAno & StrDup(15, " ")

        strLinea = ""
        ' The header starts with type "01" and sequence 0000001, followed by fixed codes and the
        ' 8-digit date twice. At full field widths the line is 178 characters.
        strLinea = strLinea & "01"
        strLinea = strLinea & "0000001"
        strLinea = strLinea & strFec
        strLinea = strLinea & "01"
        strLinea = strLinea & "2"
        strLinea = strLinea & "062"
        strLinea = strLinea & "02"
        strLinea = strLinea & strFec
        strLinea = strLinea & "01"
        strLinea = strLinea & strCtaBanco
        strLinea = strLinea & strEmp
        strLinea = strLinea & modRfc
        strLinea = strLinea & strReg
        strLinea = strLinea & strImp
        strLinea = strLinea & strLote
        Try
            ' Print writes without a line end; the PrintLine after it ends the record.
            Print(1, strLinea)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        PrintLine(1)

        ' The header amount is kept so the trailer repeats the same total.
        strImpTot = strImp

        For intI = 0 To davPag.Count - 1
            Call PBar1.PerformStep()

            Try
                ' Rows are read from the table by position, using davPag.Count as the bound.
                dr1 = dasPag.Tables("tabPag").Rows(intI)

                ' Offset by 2 because the header used sequence 1, so the first row is 0000002.
                intJ = intI + 2
                strConsec = StrDup(7 - Len(intJ.ToString), "0") & intJ.ToString

                Call Calcular_DecImp()
                strImp = Math.Round(decImp, 2).ToString.Trim
                strImp = Replace(strImp, ".", "").Trim
                ' Detail amounts are 15 digits wide, not the header's 18.
                strImp = StrDup(15 - Len(strImp.Trim), "0") & strImp.Trim
                Try
                    ' A missing or null account gives "", which becomes 20 zeros below.
                    strCta = dr1("aCtaBan")
                Catch ex As Exception
                    strCta = ""
                End Try
                Try
                    If Len(strCta.Trim) > 20 Then
                        strCta = Mid(strCta, 1, 20)
                    End If
                Catch ex As Exception
                End Try
                strCta = StrDup(20 - Len(strCta.Trim), "0") & strCta.Trim
                Try
                    strNom = Mid(dr1("aNomc"), 1, 40)
                Catch ex As Exception
                    strNom = ""
                End Try
                ' Ñ and ñ are replaced by N and n; the name is then kept at 40 characters,
                ' space-padded on the right.
                strNom = Replace(strNom, "Ñ", "N")
                strNom = Replace(strNom, "ñ", "n")
                Try
                    If Len(strNom.Trim) > 40 Then
                        strNom = Mid(strNom, 1, 40)
                        GoTo 10
                    End If
                    strNom = strNom.Trim & StrDup(40 - Len(strNom.Trim), " ")
                Catch ex As Exception
                End Try
10:
                Try
                    strRfc = dr1("aRfc")
                Catch ex As Exception
                    strRfc = ""
                End Try
                strRfc = strRfc.Trim & StrDup(18 - Len(strRfc.Trim), " ")
                ' Detail dates use ddMMyy plus a trailing space, 7 characters in all, unlike the
                ' header's yyyyMMdd.
                strFec = Format(CDate(dtpFec.Text), "yyyyMMdd")
                strDia = Mid(strFec, 7, 2)
                strMes = Mid(strFec, 5, 2)
                strAno = Mid(strFec, 3, 2)
                strFec = strDia & strMes & strAno & " "
                strLey = "ABONO EN CUENTA" & StrDup(25, " ")

                strLinea = ""
                Try

                    ' Detail layout: type "02", sequence, fixed codes "60", "062", amount, "01",
                    ' account, name, RFC, two 40-space blanks, the amount again, date and legend.
                    ' This is 251 characters at full widths.
                    strLinea = strLinea & "02"
                    strLinea = strLinea & strConsec
                    strLinea = strLinea & "60"
                    strLinea = strLinea & "062"
                    strLinea = strLinea & strImp
                    strLinea = strLinea & "01"
                    strLinea = strLinea & strCta
                    strLinea = strLinea & strNom
                    strLinea = strLinea & strRfc
                    strLinea = strLinea & StrDup(40, " ")
                    strLinea = strLinea & StrDup(40, " ")
                    strLinea = strLinea & strImp
                    strLinea = strLinea & strFec
                    strLinea = strLinea & strLey
                    Try
                        Print(1, strLinea)
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                    PrintLine(1)
                Catch ex As Exception
                End Try
            Catch ex As Exception
                ' A failing row is reported and skipped; later rows keep their position-based
                ' sequence numbers.
                MessageBox.Show(ex.Message)
            End Try
        Next
        ' After the For loop, intI equals davPag.Count. With 25 rows the last detail is 0000026
        ' and the trailer is 0000027.
        intJ = intI + 2
        strConsec = StrDup(7 - Len(intJ.ToString), "0") & intJ.ToString
        strLinea = ""
        Try
            strLinea = strLinea & "09"      '1
            strLinea = strLinea & strConsec '3
            strLinea = strLinea & strReg    '10
            strLinea = strLinea & strImpTot '17
        Catch ex As Exception
        End Try
        Try
            Print(1, strLinea)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        PrintLine(1)

        Finally
            ' This runs on every exit from the Try, so file 1 is freed for the next build.
            FileClose(1)
            cnnBDNom.Close()
        End Try
        PBar1.Visible = False
    End Sub

    ''' <summary>
    ''' Writes the file with record types 1 (header), 2 (per row) and 3 (trailer). Sequence numbers
    ''' are 5 digits and count only lines actually written. No database is used; the total is
    ''' accumulated from each row's decImp.
    ''' </summary>
    Private Sub Crear_ArchivoTxtSan()
        If davPag.Count <= 0 Then
            Exit Sub
        End If
        intMax = davPag.Count
        Call Parametros_ProgressBar()

        ' The path is built from strPath with an explicit backslash.
        strArch = strPath & "\" & txtArch.Text.Trim & ".txt"
        Try
            Kill(strArch)
        Catch ex As Exception
        End Try
        FileOpen(1, strArch, OpenMode.Output)

        ' intConsec starts at 1 for the header and grows only when a detail line is written.
        intConsec = 1
        strConsec = intConsec.ToString
        strLinea = ""
        strLinea = strLinea & "1"
        strLinea = strLinea & StrDup(5 - Len(strConsec), "0") & strConsec
        strLinea = strLinea & "E"
        ' The same ddMMyyyy date fills both date fields of the header, making it 39 characters
        ' with the 16-character account.
        strFec = Format(dtpFec.Value.Date, "ddMMyyyy")
        strLinea = strLinea & strFec
        ' The padding is stored back into the shared strCtaBanco field; the account is not
        ' stripped or truncated here.
        strCtaBanco = strCtaBanco & StrDup(16 - Len(strCtaBanco), " ")
        strLinea = strLinea & strCtaBanco
        strLinea = strLinea & strFec
        Try
            Print(1, strLinea)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        PrintLine(1)

        ' Reset so the trailer total covers only this run's rows.
        decTot = 0
        For intI = 0 To davPag.Count - 1
            Call PBar1.PerformStep()

            Try
                dr1 = dasPag.Tables("tabPag").Rows(intI)

                intNum = dr1("aCve")
                ' The aCve number is left-aligned and space-padded to 7 characters.
                strNum = intNum.ToString & StrDup(7 - Len(intNum.ToString), " ")
                Call Calcular_DecImp()
                ' The amount is added before the skip check below, which takes it out again for a
                ' row left out for having no account.
                decTot += decImp

                strImp = Math.Round(decImp, 2).ToString.Trim
                strImp = Replace(strImp, ".", "").Trim
                ' Amounts here are zero-padded to 16 digits.
                strImp = StrDup(16 - Len(strImp.Trim), "0") & strImp.Trim

                strNomc = ""
                Try
                    ' Each name part is trimmed, then cut or space-padded to a fixed width: aApp
                    ' to 30, aApm to 20, aNom to 30. A missing value becomes all spaces; "ABC" in
                    ' aApp becomes "ABC" followed by 27 spaces.
                    strApeP = dr1("aApp").trim
                Catch ex As Exception
                    strApeP = ""
                End Try
                If strApeP <> "" Then
                    If Len(strApeP) > 30 Then
                        strApeP = Mid(strApeP, 1, 30)
                    Else
                        strApeP = strApeP & StrDup(30 - Len(strApeP), " ")
                    End If
                Else
                    strApeP = StrDup(30, " ")
                End If
                Try
                    strApeM = dr1("aApm").trim
                Catch ex As Exception
                    strApeM = ""
                End Try
                If strApeM <> "" Then
                    If Len(strApeM) > 20 Then
                        strApeM = Mid(strApeM, 1, 20)
                    Else
                        strApeM = strApeM & StrDup(20 - Len(strApeM), " ")
                    End If
                Else
                    strApeM = StrDup(20, " ")
                End If
                Try
                    strNom = dr1("aNom").trim
                Catch ex As Exception
                    strNom = ""
                End Try
                If strNom <> "" Then
                    If Len(strNom) > 30 Then
                        strNom = Mid(strNom, 1, 30)
                    Else
                        strNom = strNom & StrDup(30 - Len(strNom), " ")
                    End If
                Else
                    strNom = StrDup(30, " ")
                End If
                Try
                    strCtaBan = dr1("aCtaBan").trim
                Catch ex As Exception
                    strCtaBan = ""
                End Try
                ' The row account is right-padded with spaces to 16.
                strCtaBan = strCtaBan.Trim & StrDup(16 - Len(strCtaBan.Trim), " ")

                strLinea = ""
                bolGrabar = True
                ' A row is dropped only when its account is blank and the 17th character of
                ' modVecNom is "1". Otherwise a blank-account row is still written with spaces.
                If Len(strCtaBan.Trim) = 0 AndAlso Mid(modVecNom, 17, 1) = "1" Then
                    bolGrabar = False
                    decTot -= decImp
                End If
                If bolGrabar Then
                    Try
                        ' Incrementing here, rather than per loop pass, keeps the sequence free of
                        ' gaps when rows are dropped.
                        intConsec = intConsec + 1
                        strConsec = intConsec.ToString
                        strLinea = ""
                        ' Detail layout: "2", sequence, number, the three name parts, account and
                        ' amount, for 125 characters.
                        strLinea = strLinea & "2"
                        strLinea = strLinea & StrDup(5 - Len(strConsec), "0") & strConsec
                        strLinea = strLinea & strNum
                        strLinea = strLinea & strApeP
                        strLinea = strLinea & strApeM
                        strLinea = strLinea & strNom
                        strLinea = strLinea & strCtaBan
                        strLinea = strLinea & strImp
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

        intConsec = intConsec + 1
        strConsec = intConsec.ToString
        strLinea = ""
        strLinea = strLinea & "3"
        strLinea = strLinea & StrDup(5 - Len(strConsec), "0") & strConsec
        ' Subtracting the header and trailer from the sequence gives the number of written rows:
        ' 10 written rows leave intConsec at 11, the trailer takes 12, and 12 - 2 = 10.
        intTotEmp = intConsec - 2
        strTotEmp = intTotEmp.ToString
        strTotEmp = StrDup(5 - Len(strTotEmp), "0") & strTotEmp
        strLinea = strLinea & strTotEmp
        ' The trailer total excludes amounts of dropped rows, because they were subtracted again.
        strImp = Math.Round(decTot, 2).ToString.Trim
        strImp = Replace(strImp, ".", "").Trim
        strImp = StrDup(16 - Len(strImp.Trim), "0") & strImp.Trim
        strLinea = strLinea & strImp
        Try
            Print(1, strLinea)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        PrintLine(1)

        FileClose(1)
        PBar1.Visible = False

    End Sub

    ''' <summary>
    ''' Checking chkPol enables chkPolRes in an unchecked state; unchecking chkPol unchecks and
    ''' disables it. Either way the tooltip of toolbar button index 6 is updated to match.
    ''' </summary>
    Private Sub chkPol_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPol.CheckedChanged
        If chkPol.Checked = True Then
            chkPolRes.Checked = False
            chkPolRes.Enabled = True
            tbaPrincipal.Buttons(6).ToolTipText = "Imprimir póliza contable"
        Else
            tbaPrincipal.Buttons(6).ToolTipText = "Imprimir prenómina"
            chkPolRes.Checked = False
            chkPolRes.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Picks the button 6 tooltip from both boxes: consolidated accounting policy when chkPolRes is
    ''' checked, plain policy when only chkPol is checked, and pre-payroll otherwise.
    ''' </summary>
    Private Sub chkPolRes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPolRes.CheckedChanged
        If chkPolRes.Checked = True Then
            tbaPrincipal.Buttons(6).ToolTipText = "Imprimir póliza contable consolidada por cuenta contable"
        Else
            If chkPol.Checked = True Then
                tbaPrincipal.Buttons(6).ToolTipText = "Imprimir póliza contable"
            Else
                tbaPrincipal.Buttons(6).ToolTipText = "Imprimir prenómina"
            End If
        End If
    End Sub

End Class
