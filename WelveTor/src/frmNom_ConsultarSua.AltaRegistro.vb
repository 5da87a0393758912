' Writes fixed-layout text records by concatenating form-level string fields and sending them to
' open VB file numbers 1 and 2, and refreshes the grid when chkMov changes. Alta_Registro picks
' one of four layouts from mStaOpc and, in case 3, one of two layouts from chkMov.Checked.
' Alta_RegistroFinal writes one trailer line to file 1 that carries strKont. Both methods read
' fields set elsewhere on the form and need file numbers 1 and 2 to be open before they run,
' because Print and PrintLine raise an exception on a closed file number.
Partial Public Class frmNom_ConsultarSua
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Nothing runs while bLoad is True, so changing the box in that state skips the refresh;
    ''' otherwise the three calls run in this fixed order.
    ''' </summary>
    Private Sub chkMov_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMov.CheckedChanged
        If Not bLoad Then
            Call Exhibe_grid()
            Call carga_Vista()
            Call Procesa_grid()
        End If
    End Sub



    ''' <summary>
    ''' strLinea is cleared first so no earlier record leaks in. An mStaOpc value outside 0 to 3
    ''' writes nothing. No padding or trimming happens here, so each field must already hold its own
    ''' width, and record length is the sum of the field lengths.
    ''' </summary>
    Private Sub Alta_Registro()
        strLinea = ""
        Select Case mStaOpc
            Case 0
                Try
                    strLinea += strRegPat
                    strLinea += strIms
                    strLinea += strPat
                    strLinea += strMat
                    strLinea += strNom
                    strLinea += strSueInt
                    ' Six blanks come right after strSueInt.
                    strLinea += StrDup(6, " ")
                    strLinea += strPla
                    strLinea += strCla
                    strLinea += StrDup(1, "0")

                    strLinea += strFecMod
                    strLinea += StrDup(5, " ")
                    ' Cases 0 and 2 build the same line except for this two-character literal,
                    ' "08" here and "07" in case 2.
                    strLinea += "08"
                    strLinea += "01400"
                    strLinea += strCveEmp
                    strLinea += StrDup(1, " ")
                    strLinea += strCur

                    strLinea += "9"

                    Try
                        ' Print writes without a line break. If it fails, the message is shown and
                        ' PrintLine(1) still runs to end the line.
                        Print(1, strLinea)
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                    PrintLine(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Case 1
                Try
                    strLinea += strRegPat
                    strLinea += strIms
                    strLinea += strPat
                    strLinea += strMat
                    strLinea += strNom

                    ' Fifteen zeros take the place of the strSueInt, blanks, strPla, strCla and
                    ' "0" run used in case 0, and the literal becomes "02".
                    strLinea += StrDup(15, "0")
                    strLinea += strFecMod
                    strLinea += StrDup(5, " ")
                    strLinea += "02"
                    strLinea += "01400"
                    strLinea += strCveEmp
                    strLinea += StrDup(1, " ")
                    strLinea += strCur

                    strLinea += "9"

                    Try
                        Print(1, strLinea)
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                    PrintLine(1)
                Catch ex As Exception

                End Try
            Case 2
                Try
                    strLinea += strRegPat
                    strLinea += strIms
                    strLinea += strPat
                    strLinea += strMat
                    strLinea += strNom
                    strLinea += strSueInt
                    strLinea += StrDup(6, " ")
                    strLinea += strPla
                    strLinea += strCla
                    strLinea += StrDup(1, "0")

                    strLinea += strFecMod
                    strLinea += StrDup(5, " ")
                    strLinea += "07"
                    strLinea += "01400"
                    strLinea += strCveEmp
                    strLinea += StrDup(1, " ")
                    strLinea += strCur

                    strLinea += "9"

                    Try
                        Print(1, strLinea)
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                    PrintLine(1)

                Catch ex As Exception

                End Try
            Case 3
                ' When chkMov is unchecked, a longer record goes to file 1. When it is checked, a
                ' shorter record built from different fields goes to file 2.
                If Not chkMov.Checked Then
                    Try
                        strLinea += strRegPat
                        strLinea += strIms
                        strLinea += strRfc
                        strLinea += strCur
                        strLinea += strNomCom
                        strLinea += strPla
                        strLinea += StrDup(1, "0")
                        strLinea += strFecIng
                        strLinea += strSueInt
                        strLinea += strCveEmp
                        strLinea += strInfNum
                        strLinea += strInfFec
                        strLinea += strInfTip
                        strLinea += strInfDsc

                        Try
                            Print(1, strLinea)
                        Catch ex As Exception
                            MessageBox.Show(ex.Message)
                        End Try
                        PrintLine(1)

                    Catch ex As Exception

                    End Try
                Else

                    ' This branch has no Try, so a failed Print(2) or PrintLine(2) goes to the
                    ' caller.
                    strLinea += strRegPat
                    strLinea += strIms
                    strLinea += strTip
                    strLinea += strFecMod
                    strLinea += strFol
                    strLinea += strDiaInc
                    strLinea += strSueInt

                    Print(2, strLinea)
                    PrintLine(2)

                End If

        End Select


    End Sub
    ''' <summary>
    ''' Builds the trailer: 13 asterisks, 43 blanks, strKont, 71 blanks, "01400", 29 blanks and "9",
    ''' which is 162 characters plus the length of strKont.
    ''' </summary>
    Private Sub Alta_RegistroFinal()
        strLinea = ""

        Try

            strLinea += StrDup(13, "*")
            strLinea += StrDup(43, " ")
            ' strKont is inserted as it stands, so a longer or shorter value shifts every column
            ' after it.
            strLinea += strKont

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
