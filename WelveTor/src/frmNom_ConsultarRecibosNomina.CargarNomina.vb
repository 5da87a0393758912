' Builds the printable payroll receipt rows for one folio, taken from txtCve, for every employee
' listed in grdEmp. Cargar_Nomina opens the shared connections and walks the employee view. For
' each employee it loads that employee's income and deduction concepts and pairs them by position,
' so each output row holds one income beside one deduction. For each pair, Calcular_SaldoPrestAho
' (via Carga_PresAho) fills decSaldo, and Registrar_EnGrid appends the row to davNom. The methods
' pass data only through form-level fields (strClave, dr1, dr2, bolIngr, decSaldo and the concept
' fields), so every field must be set before Registrar_EnGrid runs.
Imports System.Data.SqlClient
Imports System.IO


Partial Public Class frmNom_ConsultarRecibosNomina
    Inherits System.Windows.Forms.Form

    Private Sub Cargar_Nomina()

        ' The target view davNom is created before any employee is read, because Registrar_EnGrid
        ' adds to it on every pair.
        Crear_davNom()


        ' Every connection gets the same connection string and is opened once for the whole run,
        ' then closed after the loop. Carga_PresAho queries cnnBDPreAho, so it must be open before
        ' any balance lookup.
        cnnBDNomEmp.ConnectionString = modstrcnnBDNom
        cnnBDNomEmp.Open()

        cnnBDNomPue.ConnectionString = modstrcnnBDNom
        cnnBDNomPue.Open()

        cnnBDNomCla.ConnectionString = modstrcnnBDNom
        cnnBDNomCla.Open()

        cnnBDNomDep.ConnectionString = modstrcnnBDNom
        cnnBDNomDep.Open()

        cnnBDNomGpo.ConnectionString = modstrcnnBDNom
        cnnBDNomGpo.Open()

        cnnBDNomCon.ConnectionString = modstrcnnBDNom
        cnnBDNomCon.Open()

        cnnBDPreAho.ConnectionString = modstrcnnBDNom
        cnnBDPreAho.Open()

        cnnBDNomIngr.ConnectionString = modstrcnnBDNom
        cnnBDNomIngr.Open()

        cnnBDNomEgre.ConnectionString = modstrcnnBDNom
        cnnBDNomEgre.Open()

        cnnBDNomTim.ConnectionString = modstrcnnBDNom
        cnnBDNomTim.Open()

        cnnBDNomCiu.ConnectionString = modstrcnnBDNom
        cnnBDNomCiu.Open()

        ' The loop reads davEmp at grdEmp.CurrentRowIndex, not at intI, and moves that index
        ' forward by hand at the end of each pass. The grid and davEmp must therefore list
        ' employees in the same order.
        grdEmp.CurrentRowIndex = 0
        ' intMax must be set before Parametros_ProgressBar runs; the bar takes one step per
        ' employee.
        intMax = davEmp.Count
        Parametros_ProgressBar()

        For intI = 0 To davEmp.Count - 1
            PBar1.PerformStep()

            Try
                strClave = Trim(davEmp(grdEmp.CurrentRowIndex).Item("aCve").ToString)
                strNomc = Trim(davEmp(grdEmp.CurrentRowIndex).Item("aNomc").ToString)

                ' Leer_Emp runs after strClave is set to the current employee's key.
                Leer_Emp()

                modClaveEmp = strClave

                strCla = Trim(davEmp(grdEmp.CurrentRowIndex).Item("aCla").ToString)
                strPue = Trim(davEmp(grdEmp.CurrentRowIndex).Item("aPue").ToString)
                strDep = Trim(davEmp(grdEmp.CurrentRowIndex).Item("aDep").ToString)

                ' The folio from txtCve and the employee key are copied into strCveFol and
                ' strCveEmp before Leer_Tim runs.
                strCveFol = txtCve.Text

                strCveEmp = strClave

                Leer_Tim()

                ' Income rows come from vwNom for this folio and employee, with aTip "0",
                ' excluding concept "94". Carga_davEgre is called with no query built here.
                strIngr = "SELECT * FROM vwNom WHERE aFolNom = " & PreparaStr(txtCve.Text) & " AND aEmp = " & PreparaStr(strClave) & _
                           " AND aTip = " & PreparaStr("0") & " AND NOT aPos = " & PreparaStr("94")
                Carga_davIngr()
                Carga_davEgre()

                ' Rows are paired by index, and the loop runs over the longer list. With 5 incomes
                ' and 3 deductions, 5 rows are written, and rows 3 and 4 carry blank deduction
                ' fields. Equal counts take the Else branch, which then runs over the same number
                ' of rows. If both lists are empty, nothing is written for this employee.
                If davIngr.Count > davEgre.Count Then

                    For intIngr = 0 To davIngr.Count - 1
                        ' Both SAT type codes are reset on each pass, so a side with no row writes
                        ' an empty code instead of the previous one.
                        strTipConSatI = ""
                        strTipConSatE = ""
                        Try
                            dr1 = dasIngr.Tables("tabIngr").Rows(intIngr)

                            Try
                                Try
                                    ' Each column is read in its own Try. A null or missing value
                                    ' falls back to "" or 0 without losing the other columns of
                                    ' the row.
                                    strConI = dr1.Item("aPos")
                                Catch exc As Exception
                                    strConI = ""
                                End Try

                                Try
                                    strNconI = dr1.Item("aNcon").trim
                                Catch exc As Exception
                                    strNconI = ""
                                End Try

                                Try
                                    decCanI = dr1.Item("aCan")
                                Catch exc As Exception
                                    decCanI = 0.0
                                End Try

                                Try
                                    strUnidI = dr1.Item("aUni").trim
                                Catch exc As Exception
                                    strUnidI = ""
                                End Try

                                Try
                                    decUniI = dr1.Item("aUnit")
                                Catch exc As Exception
                                    decUniI = 0.0
                                End Try

                                Try
                                    decExtI = dr1.Item("aExt")
                                Catch exc As Exception
                                    decExtI = 0.0
                                End Try

                                Try
                                    decExeI = dr1.Item("aExe")
                                Catch exc As Exception
                                    decExeI = 0.0
                                End Try

                                ' strTipX "0" marks an income code for Leer_TipConSat, and its
                                ' result is copied out of the shared strTipConSat before the
                                ' deduction side reuses it.
                                strTipX = "0"
                                strPosX = strConI
                                Leer_TipConSat()
                                strTipConSatI = strTipConSat

                                ' Past the last deduction, the deduction side is blanked so the
                                ' row shows only the income.
                                If intIngr > davEgre.Count - 1 Then
                                    strConE = ""
                                    strNconE = ""
                                    decCanE = 0.0
                                    strUnidE = ""
                                    decUniE = 0.0
                                    decExtE = 0.0
                                    decSubE = 0.0
                                Else
                                    dr2 = dasEgre.Tables("tabEgre").Rows(intIngr)

                                    Try
                                        strConE = dr2.Item("aPos")
                                    Catch exc As Exception
                                        strConE = ""
                                    End Try

                                    Try
                                        strNconE = dr2.Item("aNcon").Trim
                                    Catch exc As Exception
                                        strNconE = ""
                                    End Try

                                    Try
                                        decCanE = dr2.Item("aCan")
                                    Catch exc As Exception
                                        decCanE = 0.0
                                    End Try

                                    Try
                                        strUnidE = dr2.Item("aUni")
                                    Catch exc As Exception
                                        strUnidE = ""
                                    End Try

                                    Try
                                        decUniE = dr2.Item("aUnit")
                                    Catch exc As Exception
                                        decUniE = 0.0
                                    End Try

                                    Try
                                        decExtE = dr2.Item("aExt")
                                    Catch exc As Exception
                                        decExtE = 0.0
                                    End Try

                                    ' aSub is read only when the deduction code equals modCveIspt;
                                    ' every other deduction writes 0.
                                    If modCveIspt = strConE Then
                                        Try
                                            decSubE = dr2.Item("aSub")
                                        Catch exc As Exception
                                            decSubE = 0.0
                                        End Try
                                    Else
                                        decSubE = 0.0
                                    End If

                                    strTipX = "1"
                                    strPosX = strConE
                                    Leer_TipConSat()
                                    strTipConSatE = strTipConSat

                                End If


                                ' True tells Calcular_SaldoPrestAho that the deduction row for
                                ' this pair is in dr2.
                                bolIngr = True
                                ' Any error from the balance lookup is ignored, so the row is
                                ' still written with the decSaldo the method had set.
                                Try
                                    Calcular_SaldoPrestAho()
                                Catch exc As Exception

                                End Try
                                Registrar_EnGrid()
                            Catch exc As Exception
                                MessageBox.Show(exc.Message)
                            End Try

                        Catch exc As Exception
                            MessageBox.Show(exc.Message)
                        End Try

                    Next
                Else
                    ' This branch mirrors the one above with the roles swapped: dr1 holds the
                    ' deduction and dr2 holds the matching income, when there is one.
                    For intEgre = 0 To davEgre.Count - 1
                        strTipConSatI = ""
                        strTipConSatE = ""

                        Try
                            dr1 = dasEgre.Tables("tabEgre").Rows(intEgre)

                            Try
                                Try
                                    strConE = dr1.Item("aPos")
                                Catch exc As Exception
                                    strConE = ""
                                End Try

                                Try
                                    strNconE = dr1.Item("aNcon").Trim
                                Catch exc As Exception
                                    strNconE = ""
                                End Try

                                Try
                                    decCanE = dr1.Item("aCan")
                                Catch exc As Exception
                                    decCanE = 0.0
                                End Try

                                Try
                                    strUnidE = dr1.Item("aUni")
                                Catch exc As Exception
                                    strUnidE = ""
                                End Try

                                Try
                                    decUniE = dr1.Item("aUnit")
                                Catch exc As Exception
                                    decUniE = 0.0
                                End Try

                                Try
                                    decExtE = dr1.Item("aExt")
                                Catch exc As Exception
                                    decExtE = 0.0
                                End Try

                                ' As in the income-led branch, aSub is kept only for the
                                ' modCveIspt deduction.
                                If modCveIspt = strConE Then
                                    Try
                                        decSubE = dr1.Item("aSub")
                                    Catch exc As Exception
                                        decSubE = 0.0
                                    End Try
                                Else
                                    decSubE = 0.0
                                End If

                                ' strTipX "1" marks a deduction code for Leer_TipConSat.
                                strTipX = "1"
                                strPosX = strConE
                                Leer_TipConSat()
                                strTipConSatE = strTipConSat


                                ' Past the last income, the income side is blanked, including its
                                ' exempt amount.
                                If intEgre > davIngr.Count - 1 Then
                                    strConI = ""
                                    strNconI = ""
                                    decCanI = 0.0
                                    strUnidI = ""
                                    decUniI = 0.0
                                    decExtI = 0.0
                                    decExeI = 0.0
                                Else
                                    dr2 = dasIngr.Tables("tabIngr").Rows(intEgre)

                                    Try
                                        strConI = dr2.Item("aPos")
                                    Catch exc As Exception
                                        strConI = ""
                                    End Try

                                    Try
                                        strNconI = dr2.Item("aNcon").trim
                                    Catch exc As Exception
                                        strNconI = ""
                                    End Try

                                    Try
                                        decCanI = dr2.Item("aCan")
                                    Catch exc As Exception
                                        decCanI = 0.0
                                    End Try

                                    Try
                                        strUnidI = dr2.Item("aUni").trim
                                    Catch exc As Exception
                                        strUnidI = ""
                                    End Try

                                    Try
                                        decUniI = dr2.Item("aUnit")
                                    Catch exc As Exception
                                        decUniI = 0.0
                                    End Try

                                    Try
                                        decExtI = dr2.Item("aExt")
                                    Catch exc As Exception
                                        decExtI = 0.0
                                    End Try

                                    Try
                                        decExeI = dr2.Item("aExe")
                                    Catch exc As Exception
                                        decExeI = 0.0
                                    End Try

                                    strTipX = "0"
                                    strPosX = strConI
                                    Leer_TipConSat()
                                    strTipConSatI = strTipConSat
                                End If

                                ' False tells Calcular_SaldoPrestAho that the deduction row is in
                                ' dr1.
                                bolIngr = False
                                Try
                                    Calcular_SaldoPrestAho()
                                Catch exc As Exception

                                End Try
                                Registrar_EnGrid()

                            Catch exc As Exception
                                MessageBox.Show(exc.Message)
                            End Try

                        Catch exc As Exception
                            MessageBox.Show(exc.Message)
                        End Try

                    Next
                End If


            Catch exc As Exception
                ' An error for one employee is shown, and the loop moves on to the next employee.
                MessageBox.Show(exc.Message)
            End Try

            ' The current row is unselected and the index moves to the next employee, which the
            ' next pass reads.
            grdEmp.UnSelect(grdEmp.CurrentRowIndex)
            grdEmp.CurrentRowIndex = intI + 1
        Next

        ' The connections are closed and disposed only after every employee has been processed.
        cnnBDNomPue.Close()
        cnnBDNomPue.Dispose()

        cnnBDNomEmp.Close()
        cnnBDNomEmp.Dispose()

        cnnBDNomCla.Close()
        cnnBDNomCla.Dispose()

        cnnBDNomDep.Close()
        cnnBDNomDep.Dispose()

        cnnBDNomGpo.Close()
        cnnBDNomGpo.Dispose()

        cnnBDNomCon.Close()
        cnnBDNomCon.Dispose()

        cnnBDPreAho.Close()
        cnnBDPreAho.Dispose()

        cnnBDNomIngr.Close()
        cnnBDNomIngr.Dispose()

        cnnBDNomEgre.Close()
        cnnBDNomEgre.Dispose()

        cnnBDNomTim.Close()
        cnnBDNomTim.Dispose()

        cnnBDNomCiu.Close()
        cnnBDNomCiu.Dispose()

        PBar1.Visible = False

        ' Unless the grid has no current row, the selection is set back to the first employee.
        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.CurrentRowIndex = 0
            grdEmp.Select(0)
        End If
    End Sub


    ''' <summary>
    ''' Fills decSaldo for the current deduction when it is a loan or savings concept. It reads the
    ''' deduction's folio (aFol) from dr1 or dr2, as bolIngr says, and totals its debits and credits
    ''' from a summary view. Any other concept leaves decSaldo at 0.
    ''' </summary>
    Private Sub Calcular_SaldoPrestAho()

        ' Leer_Con runs first; the Select below then reads strPrestAhorr.
        Leer_Con()
        decSaldo = 0

        Select Case strPrestAhorr

            ' For "1", the balance is debits minus credits from vwCdxSum. With aDeb 1000 and aHab
            ' 400, decSaldo is 600.
            Case "1"

                Select Case bolIngr
                    Case False
                        strFol = dr1.Item("aFol")
                    Case True
                        strFol = dr2.Item("aFol")
                End Select

                strPreAho = "SELECT * FROM vwCdxSum " & _
                            " WHERE aCve = " & PreparaStr(strFol)

                Carga_PresAho()
                decSaldo = 0

                If davPreAho.Count > 0 Then
                    Try
                        ' dr2 is reused here for the summary row, so after this point it no longer
                        ' holds the concept row.
                        dr2 = dasPreAho.Tables("tblPreAho").Rows(0)
                        Try
                            decDeb = dr2.Item("aDeb")
                        Catch exc As Exception
                            decDeb = 0.0
                        End Try


                        Try
                            decHab = dr2.Item("aHab")
                        Catch exc As Exception
                            decHab = 0.0
                        End Try


                    Catch exc As Exception
                    End Try
                    decSaldo = decDeb - decHab

                End If

            ' For "2", the sign is reversed and the data comes from vwCd2Sum. With aDeb 1000 and
            ' aHab 400, decSaldo is -600.
            Case "2"


                Select Case bolIngr
                    Case False
                        strFol = dr1.Item("aFol")
                    Case True
                        strFol = dr2.Item("aFol")
                End Select

                strPreAho = "SELECT * FROM vwCd2Sum " & _
                            " WHERE aCve = " & PreparaStr(strFol)

                Carga_PresAho()
                decSaldo = 0

                If davPreAho.Count > 0 Then
                    Try
                        dr2 = dasPreAho.Tables("tblPreAho").Rows(0)
                        Try
                            decDeb = dr2.Item("aDeb")
                        Catch exc As Exception
                            decDeb = 0.0
                        End Try


                        Try
                            decHab = dr2.Item("aHab")
                        Catch exc As Exception
                            decHab = 0.0
                        End Try


                    Catch exc As Exception
                    End Try
                    decSaldo = decHab - decDeb

                End If

        End Select



    End Sub

    ''' <summary>
    ''' Runs the query in strPreAho on cnnBDPreAho into a fresh DataSet and exposes its table
    ''' through davPreAho. Callers test davPreAho.Count and read row 0.
    ''' </summary>
    Private Sub Carga_PresAho()
        Try
            ' The previous result is cleared before a new DataSet replaces it, so an earlier
            ' employee's balance rows do not carry over.
            dasPreAho.Clear()
            dapPreAho.SelectCommand = New SqlCommand(strPreAho, cnnBDPreAho)
            dasPreAho = New DataSet
            dapPreAho.Fill(dasPreAho, "tblPreAho")
            datPreAho = dasPreAho.Tables("tblPreAho")
            If Not dasPreAho Is Nothing Then
                davPreAho = New DataView
                ' davPreAho becomes the table's DefaultView, so its Count is the number of rows
                ' the query returned.
                davPreAho = dasPreAho.Tables("tblPreAho").DefaultView
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            dapPreAho.Dispose()
            dasPreAho.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Appends one receipt row to davNom. The row combines the employee fields, the paired income
    ''' and deduction, the stamp data and a QR image read from disk, all taken from form-level
    ''' fields set earlier.
    ''' </summary>
    Private Sub Registrar_EnGrid()
        Dim drwNom As DataRowView
        Try
            ' AddNew places the row in the view, and EndEdit at the end commits it. An exception
            ' before that point shows a message instead.
            drwNom = davNom.AddNew()
            drwNom.BeginEdit()
            drwNom.Item("aCve") = strClave
            drwNom.Item("aNom") = strNomc
            drwNom.Item("aRfc") = strRfc
            drwNom.Item("aDom") = strDom
            drwNom.Item("aCol") = strCol
            drwNom.Item("aCiu") = strCiuEdo
            drwNom.Item("aTel") = strTel
            drwNom.Item("aCurp") = strCur
            drwNom.Item("aIms") = strIms
            drwNom.Item("aCla") = strCla
            drwNom.Item("aNcla") = strNomCla
            drwNom.Item("aPue") = strPue
            drwNom.Item("aNPue") = strNomPue
            drwNom.Item("aDep") = strDep
            drwNom.Item("aNdep") = strNomDep
            drwNom.Item("aGpo") = strCveGpo
            drwNom.Item("aNgpo") = strNomGpo
            drwNom.Item("aTipIngCve") = strTipConSatI
            drwNom.Item("aIngCve") = strConI
            drwNom.Item("aIngNom") = strNconI
            drwNom.Item("aIngCan") = decCanI
            drwNom.Item("aIngUnid") = strUnidI
            drwNom.Item("aIngUnit") = decUniI
            drwNom.Item("aIngExt") = decExtI
            drwNom.Item("aIngExe") = decExeI
            drwNom.Item("aQrCode") = strQrCode
            ' Crear_ImagenQrCode runs before the file is read. If QrCodeNom.jpg is not found under
            ' strPathDocs, a fixed image path is read instead.
            Crear_ImagenQrCode()

            Try

                If File.Exists(strPathDocs + "\QrCodeNom.jpg") = True Then
                    fs = New FileStream(strPathDocs + "\QrCodeNom.jpg", FileMode.Open, FileAccess.Read)
                Else
                    fs = New FileStream("C:\SierraDocs\Imag\sierra6-2.jpg", FileMode.Open, FileAccess.Read)
                End If

                br = New BinaryReader(fs)
                ' The array sized here is replaced by the array that ReadBytes returns, which
                ' holds exactly the bytes read from the file.
                Dim b(CInt(fs.Length)) As Byte

                b = br.ReadBytes(Convert.ToInt32(fs.Length))

                ' The image goes into aJpg as a byte array, so the receipt carries the image
                ' itself and not a file path.
                drwNom.Item("aJpg") = b
            Catch exc As Exception
                MessageBox.Show(exc.Message)
            Finally
                br.Close()
                fs.Close()
            End Try

            ' For deduction codes "03" and "12", the balance is cleared when flag 36 or 35
            ' (1-based, as Mid counts) of modVecNom is "1".
            Select Case strConE
                Case "03"
                    If Mid(modVecNom, 36, 1) = "1" Then
                        decSaldo = 0
                    End If
                Case "12"
                    If Mid(modVecNom, 35, 1) = "1" Then
                        decSaldo = 0
                    End If
            End Select

            drwNom.Item("aTipEgrCve") = strTipConSatE
            drwNom.Item("aEgrCve") = strConE
            drwNom.Item("aEgrNom") = strNconE
            drwNom.Item("aEgrCan") = decCanE
            drwNom.Item("aEgrUnid") = strUnidE
            drwNom.Item("aEgrUnit") = decUniE
            drwNom.Item("aEgrExt") = decExtE
            drwNom.Item("aFecIng") = strFecIng
            drwNom.Item("aSalDia") = decSueDia
            drwNom.Item("aSalInt") = decSueInt
            drwNom.Item("aSub") = decSubE
            drwNom.Item("aSaldo") = decSaldo
            drwNom.Item("aRegFis") = strRegFis
            drwNom.Item("aTipCon") = strCmbPla
            drwNom.Item("aTipJor") = strCmbTur
            ' Seniority is written as text with a unit suffix; for example, 52 becomes "52
            ' SEMANAS".
            drwNom.Item("aAntEmp") = mAntigEmp & "  SEMANAS"
            drwNom.Item("aFecIni") = strFecIni
            drwNom.Item("aFecFin") = strFecFin
            drwNom.Item("aPerPago") = strPerPago
            drwNom.Item("aClabe") = strClabe
            drwNom.Item("aFecPag") = strFecPag

            drwNom.EndEdit()

        Catch exc As Exception
            MessageBox.Show(exc.Message)
        End Try
    End Sub

End Class
