' Writes the employees listed in davEmp to fixed-width text files under mPathImss.
' Crear_ArchivoTxt walks the rows of davEmp and turns each column into a padded, upper-cased field
' held in form-level variables. It then calls Alta_Registro, which reads those same variables to
' build one record line. mStaOpc picks the layout: 0, 1 and 2 write one record per employee to
' file number 1 and end with Alta_RegistroFinal, while 3 reads extra columns and also writes short
' movement records to file number 2. Because fields travel through shared variables, Alta_Registro
' depends on the loop having just filled them for the current row.
Partial Public Class frmNom_ConsultarModSal
    Inherits System.Windows.Forms.Form


    Private Sub Crear_ArchivoTxt()

        strArch = mPathImss & txtArch.Text
        strArch2 = mPathImss & txtArch2.Text

        ' Any existing file is deleted first, and a failed delete, such as when no file exists
        ' yet, is ignored; opening for Output then starts an empty file either way.
        Try
            Kill(strArch)
        Catch ex As Exception
        End Try

        FileOpen(1, strArch, OpenMode.Output)

        ' The Finally block closes file 1, and file 2 in mode 3, even when an exception escapes
        ' the loop below.
        Try
        If mStaOpc = 3 Then
            Try
                Kill(strArch2)
            Catch ex As Exception
            End Try

            FileOpen(2, strArch2, OpenMode.Output)
        End If

        ' With no rows, nothing is written beyond the empty file or files, and no message is
        ' shown.
        If davEmp.Count > 0 Then

            Try
                strRegPat = (modImss).Trim
                ' StrDup raises an error for a negative count, so a value longer than 11
                ' characters lands in the Catch and becomes 11 blanks instead of being cut.
                strRegPat = strRegPat & StrDup(11 - Len(strRegPat), " ")
                strRegPat = strRegPat.ToUpper
            Catch ex As Exception
                strRegPat = (StrDup(11, " "))
            End Try
            strRegPat = strRegPat.ToUpper


            For intI = 0 To davEmp.Count - 1
                ' Each column below is read through grdEmp.CurrentRowIndex, which was just set to
                ' intI, so the loop reads row intI of davEmp as long as the grid accepts that
                ' index.
                grdEmp.CurrentRowIndex = intI
                grdEmp.UnSelect(intI)

                Try
                    strIms = davEmp(grdEmp.CurrentRowIndex)("aIms").Trim
                    ' Eliminar_Caracteres is handed its input and returns its result through
                    ' strTemp, so the value is copied in before the call and read back after it.
                    strTemp = strIms
                    Eliminar_Caracteres()
                    strIms = strTemp
                    strIms = strIms & StrDup(11 - Len(strIms), " ")
                    strIms = strIms.ToUpper
                Catch ex As Exception
                    strIms = StrDup(11, " ")
                End Try
                strIms = strIms.ToUpper

                Try
                    strPat = davEmp(grdEmp.CurrentRowIndex)("aPat").Trim
                Catch ex As Exception
                    strPat = ""
                End Try

                Try
                    strMat = davEmp(grdEmp.CurrentRowIndex)("aMat").Trim
                Catch ex As Exception
                    strMat = ""
                End Try

                Try
                    strNom = davEmp(grdEmp.CurrentRowIndex)("aNom").Trim
                Catch ex As Exception
                    strNom = ""
                End Try

                ' Name parts are joined with "$". An empty first part leaves a double separator:
                ' "", "RUIZ", "ANA" gives "RUIZ$$ANA", while "LOPEZ", "RUIZ", "ANA" gives
                ' "LOPEZ$RUIZ$ANA".
                Try
                    If Len(strPat.Trim) = 0 Then
                        strNomCom = strMat & "$$" & strNom
                    Else
                        strNomCom = strPat & "$" & strMat & "$" & strNom
                    End If
                Catch ex As Exception
                    strNomCom = ""
                End Try

                ' Cutting long names to 50 here keeps the StrDup count below from going negative.
                If Len(strNomCom) > 50 Then
                    strNomCom = Mid(strNomCom, 1, 50)
                Else
                    Try
                        strNomCom = strNomCom & StrDup(50 - Len(strNomCom), " ")
                    Catch ex As Exception
                        strNomCom = ""
                    End Try
                End If
                strNomCom = strNomCom.ToUpper

                decSueInt = 0
                Try
                    decSueInt = davEmp(grdEmp.CurrentRowIndex)("aSueInt")
                    ' The salary becomes digits with two implied decimals. For 123.45, Format
                    ' gives "123.45", removing the point gives "12345", and padding to 6 gives
                    ' "012345". Mode 3 rebuilds it to 7 digits in Alta_Registro.
                    strSueInt = Format(decSueInt, "##0.00")
                    strSueInt = Replace(strSueInt, ".", "")
                    strSueInt = StrDup(6 - Len(strSueInt), "0") & strSueInt
                Catch ex As Exception
                    strSueInt = StrDup(6, "0")
                End Try

                Try
                    strPla = davEmp(grdEmp.CurrentRowIndex)("aPlaEve").ToString
                Catch ex As Exception
                    strPla = "0"
                End Try
                ' strTur is fixed at "0" for every row.
                strTur = "0"
                Try
                    strCla = davEmp(grdEmp.CurrentRowIndex)("aClaIms").ToString
                Catch ex As Exception
                    strCla = "0"
                End Try

                Try
                    datFecMod = davEmp(grdEmp.CurrentRowIndex)("aFecMod")
                Catch ex As Exception
                    datFecMod = Today.Date
                End Try

                strFecMod = Format(datFecMod, "ddMMyyyy")

                Try
                    strCveEmp = davEmp(grdEmp.CurrentRowIndex)("aEmp").ToString
                    ' A key longer than 17 characters makes StrDup fail, so the field falls back
                    ' to 17 blanks.
                    strCveEmp = (strCveEmp).Trim & StrDup(17 - Len((strCveEmp).Trim), " ")
                Catch ex As Exception
                    strCveEmp = (StrDup(17, " "))
                End Try

                Try
                    strCur = davEmp(grdEmp.CurrentRowIndex)("aCur").Trim
                    strCur = strCur & StrDup(18 - Len(strCur), " ")
                    strCur = strCur.ToUpper
                Catch ex As Exception
                    strCur = StrDup(18, " ")
                End Try

                ' The RFC, start date and credit columns are read only when the second file is
                ' being produced.
                If mStaOpc = 3 Then

                    Try
                        strRfc = davEmp(grdEmp.CurrentRowIndex)("aRfc").Trim
                        strTemp = strRfc
                        Eliminar_Caracteres()
                        strRfc = strTemp
                        strRfc = strRfc & StrDup(13 - Len(strRfc), " ")
                        strRfc = strRfc.ToUpper
                    Catch ex As Exception
                        strRfc = StrDup(13, " ")
                    End Try

                    Try
                        datFecIng = davEmp(grdEmp.CurrentRowIndex)("aFecIng")
                    Catch ex As Exception
                        datFecIng = Today.Date
                    End Try

                    strFecIng = Format(datFecIng, "ddMMyyyy")

                    Try
                        strInfNum = davEmp(grdEmp.CurrentRowIndex)("aCreInf").Trim
                        strInfNum = strInfNum & StrDup(10 - Len(strInfNum), " ")
                    Catch ex As Exception
                        strInfNum = StrDup(10, " ")
                    End Try

                    Try
                        strInfFec = davEmp(grdEmp.CurrentRowIndex)("aFecIni")
                    Catch ex As Exception
                        strInfFec = StrDup(8, " ")
                    End Try

                    Try
                        strInfTip = davEmp(grdEmp.CurrentRowIndex)("aTipDsc").Trim
                    Catch ex As Exception
                        strInfTip = StrDup(1, "0")
                    End Try

                    Try
                        strInfDsc = davEmp(grdEmp.CurrentRowIndex)("aImpDsc")
                    Catch ex As Exception
                        strInfDsc = StrDup(8, "0")
                    End Try
                    ' This padding sits outside any Try, so a discount value longer than 8
                    ' characters raises out of the method, and only the Finally block runs.
                    strInfDsc = StrDup(8 - Len(strInfDsc), "0") & strInfDsc
                End If
                ' The movement type is read without a fallback. It picks which incapacity and
                ' salary fields the record carries.
                strTipMov = davEmp(grdEmp.CurrentRowIndex)("aTipMov")

                strCauBaj = "0"
                Select Case strTipMov
                    Case "02"
                        strCveInc = StrDup(8, " ")
                        strDiaInc = StrDup(2, " ")
                        ' For "02", "12" and any other type the salary is forced to zeros. Only
                        ' "07" and "08" keep the computed salary, though mode 3 recomputes it from
                        ' decSueInt anyway.
                        strSueInt = StrDup(7, "0")
                        Try
                            strCauBaj = davEmp(grdEmp.CurrentRowIndex)("aCauBaj").ToString
                        Catch ex As Exception
                            strCauBaj = "0"
                        End Try
                    Case "07", "08"
                        strCveInc = StrDup(8, " ")
                        strDiaInc = StrDup(2, " ")
                    Case "12"
                        Try
                            strCveInc = davEmp(grdEmp.CurrentRowIndex)("aCveInc").Trim
                            strCveInc = strCveInc & StrDup(8 - Len(strCveInc), " ")
                        Catch ex As Exception
                            strCveInc = StrDup(8, " ")
                        End Try
                        Try
                            strDiaInc = davEmp(grdEmp.CurrentRowIndex)("aDiaInc").ToString.Trim
                            ' Days are zero-padded to 2, so "5" becomes "05"; more than 2 digits
                            ' falls to 2 blanks through the Catch.
                            strDiaInc = StrDup(2 - Len(strDiaInc), "0") & strDiaInc
                        Catch ex As Exception
                            strDiaInc = StrDup(2, " ")
                        End Try
                        strSueInt = StrDup(7, "0")
                    Case Else
                        strCveInc = StrDup(8, " ")
                        strDiaInc = StrDup(2, " ")
                        strSueInt = StrDup(7, "0")
                End Select
                Alta_Registro()

            Next intI

            ' The row count is kept zero-padded to 6 in strKont, for example 42 becomes "000042".
            ' It is set just before Alta_RegistroFinal, which runs only outside mode 3.
            strKont = davEmp.Count.ToString.Trim
            strKont = StrDup(6 - Len(strKont), "0") & strKont
            If mStaOpc <> 3 Then
                Alta_RegistroFinal()
            End If

            ' After the loop the grid is put back on its first row, provided a current row exists.
            If grdEmp.CurrentRowIndex <> -1 Then
                grdEmp.CurrentRowIndex = 0
                grdEmp.Select(0)
            End If

            lblReg.Text = davEmp.Count.ToString

            FileClose(1)
            If mStaOpc = 3 Then
                FileClose(2)
            End If

            Beep()
            If mStaOpc = 3 Then
                MessageBox.Show("Archivos creados en: " & Chr(13) & strArch & Chr(13) & strArch2 & Chr(13), "Archivos para SUA creados...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Archivo creado en: " & Chr(13) & strArch & Chr(13), "Archivo para IMSS creado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        End If
        Finally
            ' This closes the files again on the normal path, and also on the error path.
            FileClose(1)
            If mStaOpc = 3 Then
                FileClose(2)
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Assembles one record from the field variables Crear_ArchivoTxt set for the current row and
    ''' writes it, choosing the layout from mStaOpc.
    ''' </summary>
    Private Sub Alta_Registro()

        If mStaOpc = 3 Then

            ' Mode 3 uses a 7-digit salary: 123.45 gives "12345", then "0012345". This replaces
            ' whatever the movement-type branch left in strSueInt.
            strSueInt = Format(decSueInt, "##0.00")
            strSueInt = Replace(strSueInt, ".", "")
            strSueInt = StrDup(7 - Len(strSueInt), "0") & strSueInt

        End If


        strLinea = ""
        strLinea2 = ""

        Select Case mStaOpc
            Case 0   'Alta
                Try
                    strCveEmp = strCveEmp.Trim
                Catch ex As Exception
                    strCveEmp = ""
                End Try

                Try
                    ' Fields already padded to width get no extra blanks here. A field longer than
                    ' its width makes StrDup fail, and the outer Catch shows the message without
                    ' writing this employee's line.
                    strLinea = strLinea & strRegPat & StrDup(11 - Len(strRegPat), " ")            'REGISTRO PATRONAL
                    strLinea = strLinea & strIms & StrDup(11 - Len(strIms), " ")                  'NSS
                    strLinea = strLinea & strPat & StrDup(27 - Len(strPat), " ")
                    strLinea = strLinea & strMat & StrDup(27 - Len(strMat), " ")
                    ' Each name part has 27 columns. A longer given name is cut to 27; the surnames
                    ' are at most 20 characters.
                    strLinea = strLinea & LSet(strNom, 27)
                    strLinea = strLinea & strSueInt                                               'SalarioBaseCotizaipon
                    strLinea = strLinea & StrDup(6, " ")
                    strLinea = strLinea & strPla
                    strLinea = strLinea & strCla
                    strLinea = strLinea & StrDup(1, "0")
                    strLinea = strLinea & strFecMod                                               'FECHA MOVIMIENTO
                    strLinea = strLinea & StrDup(5, " ")
                    strLinea = strLinea & "08"                                                    'TipoMov
                    ' Modes 0, 1 and 2 differ in the movement code written here ("08", "02",
                    ' "07"). Mode 1 also puts 15 zeros in place of the salary block and the leave
                    ' cause in the one-column slot after the employee key.
                    strLinea = strLinea & "01400"
                    strLinea = strLinea & strCveEmp & StrDup(10 - Len(strCveEmp), " ")
                    strLinea = strLinea & StrDup(1, " ")
                    strLinea = strLinea & strCur & StrDup(18 - Len(strCur), " ")
                    strLinea = strLinea & "9"

                    Try
                        ' Print writes the record and PrintLine ends the line. If Print fails, its
                        ' message is shown and the line is still ended.
                        Print(1, strLinea)
                    Catch ex As Exception
                        MessageBox.Show((ex.Message))
                    End Try
                    PrintLine(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try

            Case 1  'Baja
                Try
                    strCveEmp = strCveEmp.Trim
                Catch ex As Exception
                    strCveEmp = ""
                End Try

                Try
                    strLinea = strLinea & strRegPat & StrDup(11 - Len(strRegPat), " ")
                    strLinea = strLinea & strIms & StrDup(11 - Len(strIms), " ")
                    strLinea = strLinea & strPat & StrDup(27 - Len(strPat), " ")
                    strLinea = strLinea & strMat & StrDup(27 - Len(strMat), " ")
                    strLinea = strLinea & LSet(strNom, 27)
                    ' The 15 zeros take the place of the salary, blanks, strPla, strCla and "0"
                    ' written by the other two modes.
                    strLinea = strLinea & StrDup(15, "0")
                    strLinea = strLinea & strFecMod                                               'FECHA BAJA
                    strLinea = strLinea & StrDup(5, " ")
                    strLinea = strLinea & "02"                                                    'TipoMov
                    strLinea = strLinea & "01400"
                    strLinea = strLinea & strCveEmp & StrDup(10 - Len(strCveEmp), " ")
                    strLinea = strLinea & strCauBaj                                               'Causa de Baja
                    strLinea = strLinea & strCur & StrDup(18 - Len(strCur), " ")
                    strLinea = strLinea & "9"

                    Try
                        Print(1, strLinea)
                    Catch ex As Exception
                        MessageBox.Show((ex.Message))
                    End Try
                    PrintLine(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try

            Case 2  'Modificacion Salario
                Try
                    strCveEmp = strCveEmp.Trim
                Catch ex As Exception
                    strCveEmp = ""
                End Try

                Try
                    strLinea = strLinea & strRegPat & StrDup(11 - Len(strRegPat), " ")    'REGISTRO PATRONAL
                    strLinea = strLinea & strIms & StrDup(11 - Len(strIms), " ")          'NSS
                    strLinea = strLinea & strPat & StrDup(27 - Len(strPat), " ")
                    strLinea = strLinea & strMat & StrDup(27 - Len(strMat), " ")
                    strLinea = strLinea & LSet(strNom, 27)
                    strLinea = strLinea & strSueInt                                             'SalarioBaseCotizaipon
                    strLinea = strLinea & StrDup(6, " ")
                    strLinea = strLinea & strPla
                    strLinea = strLinea & strCla
                    strLinea = strLinea & StrDup(1, "0")
                    strLinea = strLinea & strFecMod                             'FECHA MODIFICACION SALARIO
                    strLinea = strLinea & StrDup(5, " ")
                    strLinea = strLinea & "07"                                  'TipoMov
                    strLinea = strLinea & "01400"
                    strLinea = strLinea & strCveEmp & StrDup(10 - Len(strCveEmp), " ")
                    strLinea = strLinea & StrDup(1, " ")
                    strLinea = strLinea & strCur & StrDup(18 - Len(strCur), " ")
                    strLinea = strLinea & "9"

                    Try
                        Print(1, strLinea)
                    Catch ex As Exception
                        MessageBox.Show((ex.Message))
                    End Try
                    PrintLine(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try

            ' Mode 3 writes file 2. For movement "08", Alta_RegistroAsegTxt is called before the
            ' movement line is built.
            Case "3"

                If strTipMov = "08" Then
                    Alta_RegistroAsegTxt()
                End If

                ' The fields are joined with no extra padding, relying on the widths set in
                ' Crear_ArchivoTxt: 11 + 11 + 2 + 8 + 8 + 2 + 7 gives a 49-character line when
                ' every field is at full width.
                strLinea = strLinea & strRegPat             'reg Patronal
                strLinea = strLinea & strIms                'NSS
                strLinea = strLinea & strTipMov             'clave de movimiento
                strLinea = strLinea & strFecMod             'fecha de movimiento
                strLinea = strLinea & strCveInc             'num. inc
                strLinea = strLinea & strDiaInc             'Dias Incap
                strLinea = strLinea & strSueInt             'SalBase

                ' Unlike the other modes, these writes have no Try, so an error here leaves
                ' Crear_ArchivoTxt through its Finally block.
                Print(2, strLinea)
                PrintLine(2)

        End Select

    End Sub

End Class
