' Loads the parameter row whose NomPrm_Cve matches PreparaStr("0001") from NomPrm into this form's
' controls and into a set of mod, m and str variables, and runs a statement held in strDatos
' against the same database. Leer_Parametros reads columns by ordinal position and gives each
' field its own fallback. Partway through it calls Leer_Ciudad and Exhibe_CiudadE, then combines
' or copies the values they leave behind. It reports success through bolExisteRegistro. Both
' methods share the cnnBDNom field and the modstrcnnBDNom connection string, and each opens and
' disposes the connection within its own call.
Imports System.Data.SqlClient

Partial Public Class frmNom_ManDatGrl2
    Inherits System.Windows.Forms.Form

    Private Sub Leer_Parametros()
        Try

            ' Cleared first so that any failure below, whether opening, querying or mapping,
            ' leaves it False; it becomes True only after every field has been assigned.
            bolExisteRegistro = False

            ' The connection string is set again on every call because the Finally block disposes
            ' the connection at the end of each method.
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            ' SELECT * is paired with ordinal reads below, so every GetString and GetInt32 index
            ' depends on the table's column order; adding or reordering a column in NomPrm shifts
            ' the mapping of every column after it.
            strPrm = "SELECT * FROM NomPrm WHERE NomPrm_Cve = " & PreparaStr("0001")
            cmdPrm = New SqlCommand(strPrm, cnnBDNom)
            dapPrm.SelectCommand = New SqlCommand(strPrm, cnnBDNom)
            darPrm = cmdPrm.ExecuteReader

            ' Only the first row is used; with no matching row the method ends with
            ' bolExisteRegistro False and the controls untouched.
            If darPrm.HasRows = True Then
                If darPrm.Read Then
                    Try
                        strEmp = modNombreEmpresa.Trim
                        Try
                            ' Each column gets its own Try because GetString throws on a database
                            ' null or a non-string column; the catch substitutes a default so one
                            ' bad column does not stop the remaining ones from loading.
                            strDom = darPrm.GetString(2).Trim
                        Catch ex As Exception
                            strDom = ""
                        End Try
                        modDom = strDom
                        Try
                            strCol = darPrm.GetString(3).Trim
                        Catch ex As Exception
                            strCol = ""
                        End Try
                        modCol = strCol


                        Try
                            modCveCiu = darPrm.GetString(4).Trim
                        Catch ex As Exception
                            modCveCiu = ""
                        End Try
                        strCiu = modCveCiu
                        ' Leer_Ciudad runs with modCveCiu and strCiu already holding the column 4
                        ' value; the next step then uses whatever modCiu and modEdo hold when it
                        ' returns.
                        Leer_Ciudad()
                        Try
                            ' Joins the two texts, so "X " and " Y" give "X, Y"; if either is
                            ' Nothing, Trim throws and modCiu becomes empty.
                            modCiu = modCiu.Trim + ", " + modEdo.Trim
                        Catch ex As Exception
                            modCiu = ""
                        End Try

                        Try
                            strRfc = darPrm.GetString(5).Trim
                        Catch ex As Exception
                            strRfc = ""
                        End Try
                        modRfc = strRfc
                        ' mRfcEmisor receives the same text as modRfc.
                        mRfcEmisor = modRfc

                        Try
                            ' A null, a non-decimal column and a stored zero all end up as 1, so
                            ' decTca is never zero after this block.
                            decTca = darPrm.GetDecimal(6)
                        Catch ex As Exception
                            decTca = 1
                        End Try
                        If decTca = 0 Then
                            decTca = 1
                        End If

                        Try
                            ' txtCp is filled here and written again from strCp in the display
                            ' block below, with the same text.
                            txtCp.Text = darPrm.GetString(14).Trim
                        Catch ex As Exception
                            txtCp.Text = ""
                        End Try
                        strCp = txtCp.Text
                        modCp = strCp

                        Try
                            txtFol.Text = darPrm.GetString(15).Trim
                        Catch ex As Exception
                            txtFol.Text = ""
                        End Try
                        modFol = txtFol.Text.Trim

                        Try
                            txtTel.Text = darPrm.GetString(16).Trim
                        Catch ex As Exception
                            txtTel.Text = ""
                        End Try
                        modTel = txtTel.Text.Trim


                        Try
                            txtFax.Text = darPrm.GetString(17).Trim
                        Catch ex As Exception
                            txtFax.Text = ""
                        End Try
                        modfax = txtFax.Text.Trim

                        Try
                            txtEma.Text = darPrm.GetString(18).Trim
                        Catch ex As Exception
                            txtEma.Text = ""
                        End Try
                        modEma = txtEma.Text.Trim

                        Try
                            txtRegImss.Text = darPrm.GetString(19).Trim
                        Catch ex As Exception
                            txtRegImss.Text = ""
                        End Try
                        modImss = txtRegImss.Text.Trim

                        Try
                            txtRegInf.Text = darPrm.GetString(20).Trim
                        Catch ex As Exception
                            txtRegInf.Text = ""
                        End Try
                        modInf = txtRegInf.Text.Trim

                        Try
                            ' The column is text converted with CInt, so "3" selects index 3 and
                            ' modZon keeps "3". A non-numeric value, or an index the combo does
                            ' not have, throws before modZon is assigned. Both then fall back to
                            ' index 0 and "0 ", which keeps a trailing space unlike the trimmed
                            ' values.
                            cmbZon.SelectedIndex = CInt(darPrm.GetString(21).Trim)
                            modZon = darPrm.GetString(21).Trim
                        Catch ex As Exception
                            cmbZon.SelectedIndex = 0
                            modZon = "0 "
                        End Try

                        Try
                            txtNomCom.Text = darPrm.GetString(22).Trim
                        Catch ex As Exception
                            txtNomCom.Text = ""
                        End Try
                        modNomCom = txtNomCom.Text

                        Try
                            txtNomRepLeg.Text = darPrm.GetString(52).Trim
                        Catch ex As Exception
                            txtNomRepLeg.Text = ""
                        End Try
                        modNomRepLeg = txtNomRepLeg.Text.Trim

                        Try
                            txtRfcRepLeg.Text = darPrm.GetString(53).Trim
                        Catch ex As Exception
                            txtRfcRepLeg.Text = ""
                        End Try
                        modRfcRepLeg = txtRfcRepLeg.Text.Trim

                        Try
                            ' Here the stored text only picks the index, and modEntFed is rebuilt
                            ' from that index, so a stored " 07" ends as "7" rather than the
                            ' original text.
                            cmbEntFed.SelectedIndex = CInt(darPrm.GetString(58).Trim)
                        Catch ex As Exception
                            cmbEntFed.SelectedIndex = 0
                        End Try
                        modEntFed = cmbEntFed.SelectedIndex.ToString

                        Try
                            txtSer.Text = darPrm.GetString(79).Trim
                        Catch ex As Exception
                            txtSer.Text = ""
                        End Try
                        mFeSer = txtSer.Text.Trim

                        Try
                            lblSel.Text = darPrm.GetString(80).Trim
                        Catch ex As Exception
                            lblSel.Text = ""
                        End Try
                        mFeRutSel = lblSel.Text.Trim

                        Try
                            txtPsw.Text = darPrm.GetString(81).Trim
                        Catch ex As Exception
                            txtPsw.Text = ""
                        End Try
                        mFeSelPsw = txtPsw.Text.Trim

                        Try
                            lblCer.Text = darPrm.GetString(82).Trim
                        Catch ex As Exception
                            lblCer.Text = ""
                        End Try
                        mFeRutCer = lblCer.Text.Trim

                        Try
                            txtNumCer.Text = darPrm.GetString(83).Trim
                        Catch ex As Exception
                            txtNumCer.Text = ""
                        End Try
                        mFeNumCerEmi = txtNumCer.Text.Trim

                        Try
                            strCad = darPrm.GetString(84).Trim
                        Catch ex As Exception
                            strCad = ""
                        End Try
                        Try
                            ' Expects characters 1-4 as year, 6-7 as month and 9-10 as day, with
                            ' any single character at positions 5 and 8. An empty or short string
                            ' makes CInt fail, and the picker then shows today. DateSerial rolls
                            ' out-of-range parts over, so month 13 becomes January of the next
                            ' year instead of failing.
                            intAno = CInt(Mid(strCad, 1, 4))
                            intMes = CInt(Mid(strCad, 6, 2))
                            intDia = CInt(Mid(strCad, 9, 2))
                            datFec = DateSerial(intAno, intMes, intDia)
                        Catch ex As Exception
                            datFec = Today.Date
                        End Try
                        dtpFec.Value = datFec
                        ' mFeCadCer keeps the raw column text, not the parsed date, so it stays
                        ' empty or unparsed even when the picker falls back to today.
                        mFeCadCer = strCad.Trim

                        Try
                            modNum = darPrm.GetString(85).Trim
                        Catch ex As Exception
                            modNum = ""
                        End Try
                        strNum = modNum

                        Try
                            modMun = darPrm.GetString(86).Trim
                        Catch ex As Exception
                            modMun = ""
                        End Try
                        strMun = modMun

                        ' State and country come from modEdo and modPai as they stand after
                        ' Leer_Ciudad, not from the reader.
                        strEdo = modEdo
                        strPai = modPai

                        ' Controls are filled from the local copies in one block after the reads
                        ' above.
                        lblEmp.Text = strEmp
                        txtDom.Text = strDom
                        txtCol.Text = strCol
                        txtCiu.Text = modCveCiu
                        txtRfc.Text = strRfc
                        txtNum.Text = strNum
                        txtCp.Text = strCp
                        lblCiu.Text = modCiu.Trim
                        txtMun.Text = strMun
                        lblEdo.Text = strEdo
                        lblPai.Text = strPai

                        Try
                            txtLugExp.Text = darPrm.GetString(88).Trim
                        Catch ex As Exception
                            txtLugExp.Text = ""
                        End Try
                        mLugExp = txtLugExp.Text.Trim

                        Try
                            mDomExe = darPrm.GetString(89).Trim
                        Catch ex As Exception
                            mDomExe = ""
                        End Try
                        txtDomE.Text = mDomExe

                        Try
                            mNumExe = darPrm.GetString(90).Trim
                        Catch ex As Exception
                            mNumExe = ""
                        End Try
                        txtNumE.Text = mNumExe

                        Try
                            mColExe = darPrm.GetString(91).Trim
                        Catch ex As Exception
                            mColExe = ""
                        End Try
                        txtColE.Text = mColExe

                        Try
                            mExpEn = darPrm.GetString(92).Trim
                        Catch ex As Exception
                            mExpEn = ""
                        End Try
                        txtCiuE.Text = mExpEn
                        ' Exhibe_CiudadE runs only after txtCiuE is set, and the three labels are
                        ' read back after it returns. The m-prefixed Exe city, state and country
                        ' values are therefore whatever it left in lblCiuE, lblEdoE and lblPaiE.
                        Exhibe_CiudadE()
                        mCiuExe = lblCiuE.Text.Trim
                        mEdoExe = lblEdoE.Text.Trim
                        mPaiExe = lblPaiE.Text.Trim


                        Try
                            mCpExe = darPrm.GetString(93).Trim
                        Catch ex As Exception
                            mCpExe = ""
                        End Try
                        txtCpE.Text = mCpExe

                        Try
                            mMunExe = darPrm.GetString(94).Trim
                        Catch ex As Exception
                            mMunExe = ""
                        End Try
                        txtMunE.Text = mMunExe

                        Try
                            ' GetInt32 needs an integer column; a null or another type gives 0.
                            mintForPag = darPrm.GetInt32(96)
                        Catch ex As Exception
                            mintForPag = 0
                        End Try
                        Try
                            ' An index outside the combo's items throws, and the fallback selects
                            ' item 20. If the combo holds 20 items or fewer, that fallback throws
                            ' too, the inner catch shows the message, and bolExisteRegistro stays
                            ' False.
                            cmbForPag.SelectedIndex = mintForPag
                        Catch ex As Exception
                            cmbForPag.SelectedIndex = 20
                        End Try
                        ' CStr of SelectedItem stores the item's text; the numeric index is kept
                        ' separately in mintForPag.
                        mForPag = CStr(cmbForPag.SelectedItem)

                        Try
                            mintMetPag = darPrm.GetInt32(97)
                        Catch ex As Exception
                            mintMetPag = 0
                        End Try
                        Try
                            ' Same pattern as the payment-form combo, but the fallback is item 0.
                            cmbMetPag.SelectedIndex = mintMetPag
                        Catch ex As Exception
                            cmbMetPag.SelectedIndex = 0
                        End Try
                        mMetPag = CStr(cmbMetPag.SelectedItem)

                        Try
                            mintCondPago = darPrm.GetInt32(98)
                        Catch ex As Exception
                            mintCondPago = 0
                        End Try
                        ' An out-of-range stored index falls back to item 0, so the remaining
                        ' fields are still read.
                        Try
                            cmbCondPago.SelectedIndex = mintCondPago
                        Catch ex As Exception
                            cmbCondPago.SelectedIndex = 0
                        End Try
                        mCondPag = CStr(cmbCondPago.SelectedItem)

                        Try
                            txtCur.Text = darPrm.GetString(113).Trim
                        Catch ex As Exception
                            txtCur.Text = ""
                        End Try
                        mCurpEmisor = txtCur.Text.Trim

                        Try
                            mintRegFis = darPrm.GetInt32(114)
                        Catch ex As Exception
                            mintRegFis = 0
                        End Try
                        Try
                            ' Same index-then-text pattern; the fallback is item 0, so only an
                            ' empty combo makes it throw.
                            cmbRegFis.SelectedIndex = mintRegFis
                        Catch ex As Exception
                            cmbRegFis.SelectedIndex = 0
                        End Try
                        mRegFis = CStr(cmbRegFis.SelectedItem)

                        Try
                            mintUsoCfdi = darPrm.GetInt32(115)
                        Catch ex As Exception
                            mintUsoCfdi = 0
                        End Try
                        Try
                            cmbUsoCfdi.SelectedIndex = mintUsoCfdi
                        Catch ex As Exception
                            ' As with cmbForPag, a combo with 21 items or fewer makes this
                            ' fallback throw into the inner catch.
                            cmbUsoCfdi.SelectedIndex = 21
                        End Try
                        mUsoCfdi = CStr(cmbUsoCfdi.SelectedItem)

                        ' Reached only when every read and selection above either succeeded or
                        ' fell back without error.
                        bolExisteRegistro = True
                    Catch ex As Exception
                        ' Catches failures during mapping, such as a fallback index the combo
                        ' lacks; controls and variables assigned before the failure keep their new
                        ' values.
                        MessageBox.Show(ex.Message, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
        Catch ex As Exception
            ' Catches failures in opening the connection or running the query, before any field is
            ' mapped.
            MessageBox.Show(ex.Message, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdPrm.Dispose()
            dapPrm.Dispose()
            ' The reader is closed before the connection. The check covers the case where darPrm
            ' is Nothing because ExecuteReader never ran and no earlier call assigned it.
            If darPrm IsNot Nothing Then darPrm.Close()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Runs whatever statement is in strDatos, which must be built before this is called. No result
    ''' or row count is checked, and failures are rethrown to the caller.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            ' strDatos is executed exactly as the caller left it; this method adds no parameters
            ' and performs no validation.
            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            ' Throw without an argument rethrows the same exception object with its original stack
            ' trace.
            Throw
        Finally
            ' The command and connection are released on success and on failure alike, before the
            ' exception reaches the caller.
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

End Class
