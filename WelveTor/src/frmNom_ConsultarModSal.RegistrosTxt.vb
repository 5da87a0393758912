' Writes fixed-width text lines to file number 1, which must already be open: Alta_RegistroAsegTxt
' writes one record built from the shared str fields, and Alta_RegistroFinal writes a closing line
' of asterisks, strKont and fixed codes. Each line goes out through Print and is ended with
' PrintLine, and errors appear in a message box instead of being thrown.
Partial Public Class frmNom_ConsultarModSal
    Inherits Form

    Private Sub Alta_RegistroAsegTxt()

        ' The second date slot repeats strFecIng unless the check below zero-fills it.
        strFecIng2 = strFecIng

        ' A strInfNum of ten spaces gets zero-filled fields after it, so the record keeps its
        ' widths.
        If strInfNum = StrDup(10, " ") Then
            strInfFec = StrDup(8, "0")
            strFecIng2 = StrDup(8, "0")
            strInfTip = StrDup(1, "0")
            strInfDsc = StrDup(8, "0")

        End If

        Try
            strLinea2 += strRegPat
            strLinea2 += strIms
            strLinea2 += strRfc
            strLinea2 += strCur
            strLinea2 += strNomCom
            strLinea2 += strPla
            strLinea2 += StrDup(1, "0")
            strLinea2 += strFecIng
            strLinea2 += strSueInt
            strLinea2 += strCveEmp
            strLinea2 += strInfNum
            strLinea2 += strFecIng2
            strLinea2 += strInfTip
            strLinea2 += strInfDsc

            Try
                Print(1, strLinea2)

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

            ' This still runs after a failed Print, because the inner Catch handles that error.
            PrintLine(1)

        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try

    End Sub

    Private Sub Alta_RegistroFinal()
        ' Clearing strLinea first keeps earlier text out of the closing line.
        strLinea = ""
        Try
            strLinea += StrDup(13, "*")
            strLinea += StrDup(43, " ")
            strLinea += strKont

            ' The space runs of 43, 71 and 29 fix where strKont, "01400" and "9" fall.
            strLinea += StrDup(71, " ")
            strLinea += "01400"

            strLinea += StrDup(29, " ")
            strLinea += "9"

            Try
                Print(1, strLinea)

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

            PrintLine(1)

        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try

    End Sub


End Class
