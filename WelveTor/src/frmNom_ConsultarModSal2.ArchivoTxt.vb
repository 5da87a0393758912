' Writes fixed-width text files of employee wage-change records from the rows of davEmp, with a
' layout chosen by mStaOpc. Crear_ArchivoTxt opens the output file as handle 1, plus handle 2 when
' option 3 (labelled SUA) is chosen. It then walks every row, pads or cuts each column into shared
' form-level strings, and calls Alta_Registro once per row to join those strings into one line.
' For options other than 3, a trailer from Alta_RegistroFinal follows the detail lines. Both
' writer methods read only the shared fields, so Crear_ArchivoTxt must fill them for the current
' row before each call.
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient

'16/Julio/2010 Se agrega ImpDsc
Partial Public Class frmNom_ConsultarModSal2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds both paths from mPathImss and the two text boxes, and replaces the files rather than
    ''' appending to them. When the view is empty, the files are still truncated and closed, and no
    ''' message appears.
    ''' </summary>
    Private Sub Crear_ArchivoTxt()
        strArch = mPathImss & txtArch.Text
        strArch2 = mPathImss & txtArch2.Text
        ' Kill raises an error when the file does not exist yet, and the empty Catch lets a first
        ' run go on.
        Try
            Kill(strArch)
        Catch ex As Exception
        End Try
        FileOpen(1, strArch, OpenMode.Output)
        If mStaOpc = 3 Then '3.- SUA
            Try
                Kill(strArch2)
            Catch ex As Exception
            End Try
            ' If the second file cannot be opened, handle 1 is closed before rethrowing, so it is
            ' not left open for the next attempt.
            Try
                FileOpen(2, strArch2, OpenMode.Output)
            Catch ex As Exception
                FileClose(1)
                Throw
            End Try
        End If

        If davEmp.Count > 0 Then
            Try
                strRegPat = modImss.Trim
            Catch ex As Exception
                strRegPat = StrDup(11, " ")
            End Try
            ' Pads the employer register to 11 characters, and every detail line begins with this
            ' value.
            strRegPat = strRegPat & StrDup(11 - Len(strRegPat), " ")

            ' Rows are read through davEmp(grdEmp.CurrentRowIndex), so moving the grid cursor to
            ' intI decides which view row feeds the record. UnSelect clears the row highlight.
            For intI = 0 To davEmp.Count - 1
                grdEmp.CurrentRowIndex = intI
                grdEmp.UnSelect(intI)

                Try
                    strIms = davEmp(grdEmp.CurrentRowIndex).Item("aIms").Trim
                Catch ex As Exception
                    strIms = StrDup(11, " ")
                End Try
                ' Eliminar_Caracteres works on strTemp, so the value is copied into strTemp and
                ' read back from it afterwards.
                strTemp = strIms
                Eliminar_Caracteres()
                strIms = strTemp
                ' A cleaned value longer than 11 characters gives StrDup a negative count, which
                ' throws, and the Catch then writes 11 blanks. The same happens with overlong CURP
                ' (18), RFC (13) and the other padded columns.
                Try
                    strIms = strIms & StrDup(11 - Len(strIms), " ")
                Catch ex As Exception
                    strIms = StrDup(11, " ")
                End Try

                ' Each surname and the given name is cut or padded to 27 characters, and a column
                ' that cannot be read gives 27 blanks.
                Try
                    strPat = davEmp(grdEmp.CurrentRowIndex).Item("aPat").Trim
                    If VB.Len(strPat) > 27 Then
                        strPat = Mid(strPat, 1, 27)
                    Else
                        strPat = strPat & StrDup(27 - Len(strPat), " ")
                    End If
                Catch ex As Exception
                    strPat = StrDup(27, " ")
                End Try
                Try
                    strMat = davEmp(grdEmp.CurrentRowIndex).Item("aMat").Trim
                    If Len(strMat) > 27 Then
                        strMat = Mid(strMat, 1, 27)
                    Else
                        strMat = strMat & StrDup(27 - Len(strMat), " ")
                    End If
                Catch ex As Exception
                    strMat = StrDup(27, " ")
                End Try
                Try
                    strNom = davEmp(grdEmp.CurrentRowIndex).Item("aNom").Trim
                    If Len(strNom) > 27 Then
                        strNom = Mid(strNom, 1, 27)
                    Else
                        strNom = strNom & StrDup(27 - Len(strNom), " ")
                    End If
                Catch ex As Exception
                    strNom = StrDup(27, " ")
                End Try


                ' Joins the combined name with "&" for option 3. Without a paternal surname, two
                ' ampersands remain, as in "Mat&&Nom", so the empty first part is still marked.
                Try
                    If VB.Len(strPat.Trim) = 0 Then
                        strNomCom = (strMat.Trim & "&&" & strNom.Trim).Trim
                    Else
                        strNomCom = (strPat.Trim & "&" & strMat.Trim & "&" & strNom.Trim).Trim
                    End If
                Catch ex As Exception
                    strNomCom = (strPat.Trim & "&" & strMat.Trim & "&" & strNom.Trim).Trim
                End Try
                ' Cuts or pads the combined name to exactly 50 characters.
                If VB.Len(strNomCom) > 50 Then strNomCom = Mid(strNomCom, 1, 50)
                strNomCom = strNomCom & StrDup(50 - Len(strNomCom), " ")


                ' Turns the salary into cents with no decimal point, padded with zeros to 6
                ' digits. For example, 245.3 formats as "245.30", becomes "24530", and ends as
                ' "024530". An amount of 10000 or more yields seven digits, StrDup throws, and the
                ' field becomes six zeros.
                Try
                    decSueInt = CDec(davEmp(grdEmp.CurrentRowIndex).Item("aSueInt"))
                    strSueInt = Format(decSueInt, "##0.00")
                    strSueInt = Replace(strSueInt, ".", "")

                    strSueInt = StrDup(6 - Len(strSueInt), "0") & strSueInt
                Catch ex As Exception
                    strSueInt = StrDup(6, "0")
                End Try
                Try
                    strPla = davEmp(grdEmp.CurrentRowIndex).Item("aPlaEve").ToString
                Catch ex As Exception
                    strPla = "1"
                End Try
                Try
                    strCla = davEmp(grdEmp.CurrentRowIndex).Item("aClaIms").ToString
                Catch ex As Exception
                    strCla = "0"
                End Try

                ' A missing or invalid date falls back to today, and it is written as eight digits
                ' in ddMMyyyy order.
                Try
                    datFecMod = CDate(davEmp(grdEmp.CurrentRowIndex).Item("aFecMod"))
                Catch ex As Exception
                    datFecMod = Today.Date
                End Try
                strFecMod = Format(datFecMod, "ddMMyyyy")

                ' The key gets five trailing blanks but is never cut, so the width of this column
                ' follows the key's length.
                Try
                    strCveEmp = (davEmp(grdEmp.CurrentRowIndex).Item("aEmp").ToString)
                    strCveEmp = strCveEmp & StrDup(5, " ")
                Catch ex As Exception
                    strCveEmp = StrDup(10, " ")
                End Try

                Try
                    strCur = davEmp(grdEmp.CurrentRowIndex).Item("aCur").Trim
                    strCur = strCur & StrDup(18 - Len(strCur), " ")
                Catch ex As Exception
                    strCur = StrDup(18, " ")
                End Try

                ' These columns are built only for option 3, which also reshapes salary and key
                ' below.
                If mStaOpc = 3 Then '3.- SUA
                    Try
                        strRfc = davEmp(grdEmp.CurrentRowIndex).Item("aRfc").Trim

                        strTemp = strRfc
                        Eliminar_Caracteres()
                        strRfc = strTemp
                        strRfc = strRfc & StrDup(13 - Len(strRfc), " ")
                    Catch ex As Exception
                        strRfc = StrDup(13, " ")
                    End Try
                    Try
                        datFecIng = CDate(davEmp(grdEmp.CurrentRowIndex).Item("aFecIng"))
                    Catch ex As Exception
                        datFecIng = Today.Date
                    End Try
                    strFecIng = Format(datFecIng, "ddMMyyyy")

                    ' Option 3 widens the salary to 7 digits, so "024530" becomes "0024530". The
                    ' key is re-padded from its trimmed value to 17 characters.
                    strSueInt = StrDup(7 - Len(strSueInt), "0") & strSueInt
                    strCveEmp = strCveEmp.Trim & StrDup(17 - Len(strCveEmp.Trim), " ")

                    Try
                        strInfNum = davEmp(grdEmp.CurrentRowIndex).Item("aCreInf").Trim
                        strInfNum = strInfNum & StrDup(10 - Len(strInfNum), " ")
                    Catch ex As Exception
                        strInfNum = StrDup(10, " ")
                    End Try
                    Try
                        strInfFec = davEmp(grdEmp.CurrentRowIndex).Item("aFecIni").Trim
                        strInfFec = strInfFec & StrDup(8 - Len(strInfFec), " ")
                    Catch ex As Exception
                        strInfFec = StrDup(8, " ")
                    End Try
                    Try
                        strInfTip = davEmp(grdEmp.CurrentRowIndex).Item("aTipDsc").Trim
                        ' The type column is one character wide. An empty value gives a blank, and
                        ' a longer one makes StrDup throw, which also gives a blank.
                        strInfTip = strInfTip & StrDup(1 - Len(strInfTip), " ")
                    Catch ex As Exception
                        strInfTip = StrDup(1, " ")
                    End Try
                    ' Converts the discount amount to cents the same way as the salary, padded to
                    ' 8 digits. For example, 1500 gives "1500.00", then "150000", then "00150000".
                    Try
                        decInfDsc = CDec(davEmp(grdEmp.CurrentRowIndex).Item("aImpDsc"))
                        strInfDsc = Format(decInfDsc, "##0.00")
                        strInfDsc = Replace(strInfDsc, ".", "")
                        strInfDsc = StrDup(8 - Len(strInfDsc), "0") & strInfDsc
                    Catch ex As Exception
                        strInfDsc = StrDup(8, "0")
                    End Try
                End If

                ' Writes this row's line from the shared fields set above.
                Alta_Registro()
            Next
            ' Formats the row count as six digits, so 42 rows give "000042". Only the trailer uses
            ' it.
            strKont = davEmp.Count.ToString.Trim
            strKont = StrDup(6 - Len(strKont), "0") & strKont

            If mStaOpc <> 3 Then
                Alta_RegistroFinal()
            End If

            ' After the loop, moves the grid cursor back to the first row and selects it.
            If grdEmp.CurrentRowIndex <> -1 Then
                grdEmp.CurrentRowIndex = 0
                grdEmp.Select(0)
            End If

            lblReg.Text = davEmp.Count.ToString

            ' Closes every handle that was opened before the confirmation message, so the files
            ' are complete when the user reads it.
            FileClose(1)
            If mStaOpc = 3 Then FileClose(2)
            Beep()
            If mStaOpc = 3 Then '3.- SUA
                MessageBox.Show("Archivos creados en: " + Chr(13) + _
                          strArch + Chr(13) + _
                          strArch2 + Chr(13), _
                          "Archivos para SUA creados...", _
                          MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Archivo creado en: " + Chr(13) + _
                           strArch + Chr(13), _
                           "Archivo para IMSS creado...", _
                           MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Else
            FileClose(1)
            If mStaOpc = 3 Then FileClose(2)
        End If
    End Sub

    ''' <summary>
    ''' Concatenates the shared fields in the order set by mStaOpc, and any value other than 0 to 3
    ''' writes nothing. Options 0 and 2 differ only in the two-digit code, "08" or "07". Print
    ''' writes without a line end and PrintLine(1) ends the record, so a line end is still attempted
    ''' when Print fails and shows its message.
    ''' </summary>
    Private Sub Alta_Registro()
        strLinea = ""
        Select Case mStaOpc
            Case 0
                Try
                    strLinea = strLinea & strRegPat
                    strLinea = strLinea & strIms
                    strLinea = strLinea & strPat
                    strLinea = strLinea & strMat
                    strLinea = strLinea & strNom
                    strLinea = strLinea & strSueInt
                    strLinea = strLinea & StrDup(6, " ")
                    strLinea = strLinea & strPla
                    strLinea = strLinea & strCla
                    strLinea = strLinea & StrDup(1, "0")
                    strLinea = strLinea & strFecMod
                    strLinea = strLinea & StrDup(5, " ")
                    strLinea = strLinea & "08"
                    strLinea = strLinea & "01400"
                    strLinea = strLinea & strCveEmp
                    strLinea = strLinea & StrDup(1, " ")
                    strLinea = strLinea & strCur
                    strLinea = strLinea & "9"

                    Try
                        Print(1, strLinea)
                    Catch exs As Exception
                        MessageBox.Show(exs.Message)
                    End Try
                    PrintLine(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Case 1
                Try
                    strLinea = strLinea & strRegPat
                    strLinea = strLinea & strIms
                    strLinea = strLinea & strPat
                    strLinea = strLinea & strMat
                    strLinea = strLinea & strNom
                    ' Fifteen zeros stand where options 0 and 2 put the salary, six blanks,
                    ' strPla, strCla and "0". This keeps the later columns at the same offsets
                    ' when strPla and strCla are one character each.
                    strLinea = strLinea & StrDup(15, "0")
                    strLinea = strLinea & strFecMod
                    strLinea = strLinea & StrDup(5, " ")
                    strLinea = strLinea & "02" '02.- Baja
                    strLinea = strLinea & "01400"
                    strLinea = strLinea & strCveEmp
                    strLinea = strLinea & StrDup(1, " ")
                    strLinea = strLinea & strCur
                    strLinea = strLinea & "9"

                    Try
                        Print(1, strLinea)
                    Catch exs As Exception
                        MessageBox.Show(exs.Message)
                    End Try
                    PrintLine(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Case 2
                Try
                    strLinea = strLinea & strRegPat
                    strLinea = strLinea & strIms
                    strLinea = strLinea & strPat
                    strLinea = strLinea & strMat
                    strLinea = strLinea & strNom
                    strLinea = strLinea & strSueInt
                    strLinea = strLinea & StrDup(6, " ")
                    strLinea = strLinea & strPla
                    strLinea = strLinea & strCla
                    strLinea = strLinea & StrDup(1, "0")
                    strLinea = strLinea & strFecMod
                    strLinea = strLinea & StrDup(5, " ")
                    strLinea = strLinea & "07" 'Infonavit
                    strLinea = strLinea & "01400"
                    strLinea = strLinea & strCveEmp
                    strLinea = strLinea & StrDup(1, " ")
                    strLinea = strLinea & strCur
                    strLinea = strLinea & "9"

                    Try
                        Print(1, strLinea)
                    Catch exs As Exception
                        MessageBox.Show(exs.Message)
                    End Try
                    PrintLine(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            ' Option 3 uses its own order: identifiers, the 50-character combined name, the entry
            ' date, the seven-digit salary, the 17-character key, and then the four discount
            ' columns.
            Case 3
                Try
                    strLinea = strLinea & strRegPat
                    strLinea = strLinea & strIms
                    strLinea = strLinea & strRfc
                    strLinea = strLinea & strCur
                    strLinea = strLinea & strNomCom
                    strLinea = strLinea & strPla
                    strLinea = strLinea & StrDup(1, "0")
                    strLinea = strLinea & strFecIng
                    strLinea = strLinea & strSueInt
                    strLinea = strLinea & strCveEmp
                    strLinea = strLinea & strInfNum
                    strLinea = strLinea & strInfFec
                    strLinea = strLinea & strInfTip
                    strLinea = strLinea & strInfDsc
                    Try
                        Print(1, strLinea)
                    Catch exs As Exception
                        MessageBox.Show(exs.Message)
                    End Try
                    PrintLine(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
        End Select
    End Sub
    ''' <summary>
    ''' Builds the trailer: 13 asterisks, 43 blanks, then the six-digit count starting after 56
    ''' characters, 71 blanks, "01400", 29 blanks and "9", for 168 characters in all. With a
    ''' five-character key and one-character strPla and strCla, an option 0 detail line is also 168
    ''' characters.
    ''' </summary>
    Private Sub Alta_RegistroFinal()
        strLinea = ""

        Try
            strLinea = strLinea & StrDup(13, "*")
            strLinea = strLinea & StrDup(43, " ")
            strLinea = strLinea & strKont
            strLinea = strLinea & StrDup(71, " ")
            strLinea = strLinea & "01400"
            strLinea = strLinea & StrDup(29, " ")
            strLinea = strLinea & "9"

            Try
                Print(1, strLinea)
            Catch exs As Exception
                MessageBox.Show(exs.Message)
            End Try
            PrintLine(1)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
