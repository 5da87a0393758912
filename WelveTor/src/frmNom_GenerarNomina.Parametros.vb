' Loads the payroll company's configuration, its employer record and city names from the payroll
' database into form-level fields and combo boxes, and totals the days paid for a payroll run.
' Leer_Parametros reads the single parameter row and calls Leer_Ciudad three times; each call
' passes a city code through modCveCiu and reads the answer back from modCiu, modEdo and modPai,
' so the copies must be taken right after each call. Leer_Patron must run after strCvePat is set,
' and it replaces the registration value that Leer_Parametros stored. Leer_DiasPagados relies on
' Calcular_DiasTrab, passing strTipD and strPosD in and reading decSub back.
#Region "Option"

Option Explicit On
Option Strict On

#End Region

#Region "Imports"

Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

#End Region

Partial Public Class frmNom_GenerarNomina
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "Lectura de información"

    ''' <summary>
    ''' Each column is read by position inside its own Try, so a NULL or wrongly typed column
    ''' (GetString throws on DBNull) only falls back to that field's default and the other fields
    ''' still load. Because the query is SELECT *, the ordinals depend on the table's column order,
    ''' and inserting or reordering columns shifts every value that follows.
    ''' </summary>
    Private Sub Leer_Parametros()
        Try
            ' Leer_Ciudad also writes this flag, so it is set to True only at the very end, after
            ' the last city lookup, and then reflects this read alone.
            bolExisteRegistro = False

            ' The connection string is assigned on every call because the Finally block closes and
            ' disposes the shared cnnBDNom, which Leer_Patron reuses.
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            strPrm = "SELECT * FROM NomPrm WHERE NomPrm_Cve = " & PreparaStr("0001")

            cmdPrm = New SqlCommand(strPrm, cnnBDNom)
            dapPrm.SelectCommand = New SqlCommand(strPrm, cnnBDNom)
            darPrm = cmdPrm.ExecuteReader

            If darPrm.HasRows Then
                If darPrm.Read Then
                    Try
                        ' The issuer name comes from modNombreEmpresa and not from the parameter
                        ' row.
                        strEmp = modNombreEmpresa.Trim
                        mNombreEmisor = strEmp
                        Try
                            strDom = darPrm.GetString(2).Trim
                        Catch ex As Exception
                            strDom = ""
                        End Try
                        mCalleEmisor = strDom

                        Try
                            strCol = darPrm.GetString(3).Trim
                        Catch ex As Exception
                            strCol = ""
                        End Try
                        mColoniaEmisor = strCol

                        Try
                            strCiu = darPrm.GetString(4).Trim
                        Catch ex As Exception
                            strCiu = ""
                        End Try

                        ' Issuer city lookup: column 4 holds a city code. If no city row matches,
                        ' Leer_Ciudad leaves modCiu, modEdo and modPai with whatever they held
                        ' before.
                        modCveCiu = strCiu
                        Leer_Ciudad()
                        mCiudadEmisor = modCiu
                        mEstadoEmisor = modEdo
                        mPaisEmisor = modPai
                        Try
                            strRfc = darPrm.GetString(5).Trim
                        Catch ex As Exception
                            strRfc = ""
                        End Try
                        mRfcEmisor = strRfc

                        ' If the value cannot be read, or is stored as zero, modTca becomes 1, so
                        ' it is never left at 0 after this read.
                        Try
                            modTca = darPrm.GetDecimal(6)
                        Catch ex As Exception
                            modTca = 1
                        End Try

                        If modTca = 0 Then
                            modTca = 1
                        End If

                        Try 'mCpEmisor
                            mCpEmisor = darPrm.GetString(14).Trim
                        Catch ex As Exception
                            mCpEmisor = ""
                        End Try


                        Try
                            modFol = darPrm.GetString(15).Trim
                        Catch ex As Exception
                            modFol = ""
                        End Try


                        Try
                            modTel = darPrm.GetString(16).Trim
                        Catch ex As Exception
                            modTel = ""
                        End Try

                        Try
                            modfax = darPrm.GetString(17).Trim
                        Catch ex As Exception
                            modfax = ""
                        End Try

                        Try
                            modEma = darPrm.GetString(18).Trim
                        Catch ex As Exception
                            modEma = ""
                        End Try


                        Try 'mRegPat
                            modImss = darPrm.GetString(19).Trim
                        Catch ex As Exception
                            modImss = ""
                        End Try
                        mRegPat = modImss

                        Try
                            modInf = darPrm.GetString(20).Trim
                        Catch ex As Exception
                            modInf = ""
                        End Try


                        ' The fallback "0 " keeps a trailing space, while a value that is read is
                        ' trimmed.
                        Try
                            modZon = darPrm.GetString(21).Trim
                        Catch ex As Exception
                            modZon = "0 "
                        End Try

                        Try
                            modNomCom = darPrm.GetString(22).Trim
                        Catch ex As Exception
                            modNomCom = ""
                        End Try

                        Try
                            modNomRepLeg = darPrm.GetString(52).Trim
                        Catch ex As Exception
                            modNomRepLeg = ""
                        End Try

                        Try
                            modRfcRepLeg = darPrm.GetString(53).Trim
                        Catch ex As Exception
                            modRfcRepLeg = ""
                        End Try

                        Try 'Estado_Federal
                            ' The stored text is parsed as an integer and turned back into a
                            ' string, which drops leading zeros ("09" becomes "9"); text that is
                            ' not numeric, or NULL, gives "0".
                            modEntFed = CStr(CInt(darPrm.GetString(58).Trim))
                        Catch ex As Exception
                            modEntFed = CStr(0)
                        End Try

                        Try
                            mFeSer = darPrm.GetString(79).Trim
                        Catch ex As Exception
                            mFeSer = ""
                        End Try

                        Try
                            mFeRutSel = darPrm.GetString(80).Trim
                        Catch ex As Exception
                            mFeRutSel = ""
                        End Try

                        Try
                            mFeSelPsw = darPrm.GetString(81).Trim
                        Catch ex As Exception
                            mFeSelPsw = ""
                        End Try

                        Try
                            mFeRutCer = darPrm.GetString(82).Trim
                        Catch ex As Exception
                            mFeRutCer = ""
                        End Try

                        Try
                            mFeNumCerEmi = darPrm.GetString(83).Trim
                        Catch ex As Exception
                            mFeNumCerEmi = ""
                        End Try

                        Try
                            strCad = darPrm.GetString(84).Trim
                        Catch ex As Exception
                            strCad = ""
                        End Try

                        ' The text is cut by fixed positions (characters 1-4 for the year, 6-7 for
                        ' the month, 9-10 for the day), so it needs a year-month-day layout with
                        ' one separator character. A short or non-numeric string falls back to the
                        ' current date. DateSerial rolls out-of-range parts over instead of
                        ' throwing, so month 13 becomes January of the next year.
                        Try
                            intAno = CInt(Mid(strCad, 1, 4))
                            intMes = CInt(Mid(strCad, 6, 2))
                            intDia = CInt(Mid(strCad, 9, 2))
                            datFec = DateSerial(intAno, intMes, intDia)
                        Catch ex As Exception
                            datFec = Now
                        End Try

                        ' The picker shows the parsed date, but mFeCadCer keeps the raw text even
                        ' when parsing fell back to Now.
                        dtpFec.Value = datFec

                        mFeCadCer = strCad.Trim

                        Try
                            modNum = darPrm.GetString(85).Trim
                        Catch ex As Exception
                            modNum = ""
                        End Try
                        strNum = modNum
                        mNoExteriorEmisor = modNum

                        Try
                            modMun = darPrm.GetString(86).Trim
                        Catch ex As Exception
                            modMun = ""
                        End Try
                        strMun = modMun
                        mMunicipioEmisor = modMun

                        ' These copy the issuer city's state and country now, because the two
                        ' lookups below overwrite modEdo and modPai.
                        strEdo = modEdo
                        strPai = modPai

                        Try
                            mLugExp = darPrm.GetString(88).Trim
                        Catch ex As Exception
                            mLugExp = ""
                        End Try

                        Try
                            mDomExe = darPrm.GetString(89).Trim
                        Catch ex As Exception
                            mDomExe = ""
                        End Try

                        Try
                            mNumExe = darPrm.GetString(90).Trim
                        Catch ex As Exception
                            mNumExe = ""
                        End Try

                        Try
                            mColExe = darPrm.GetString(91).Trim
                        Catch ex As Exception
                            mColExe = ""
                        End Try

                        Try
                            mExpEn = darPrm.GetString(92).Trim
                        Catch ex As Exception
                            mExpEn = ""
                        End Try

                        ' Second lookup: column 92 is the city code for the place of issue, and
                        ' its results go to the *Exe fields.
                        modCveCiu = mExpEn
                        Leer_Ciudad()

                        mCiuExe = modCiu
                        mEdoExe = modEdo
                        mPaiExe = modPai

                        ' Third lookup: column 87 leaves modCveCiu, modCiu, modEdo and modPai
                        ' holding this city for later code. Leer_Ciudad handles its own errors, so
                        ' this Catch mostly runs when the column cannot be read, and it clears
                        ' both the mod* and str* location values.
                        Try
                            strCveCiu = darPrm.GetString(87).Trim
                            modCveCiu = strCveCiu
                            Leer_Ciudad()
                        Catch ex As Exception
                            modCveCiu = ""
                            strCveCiu = ""
                            modCiu = ""
                            modEdo = ""
                            modPai = ""
                            strEdo = ""
                            strPai = ""
                        End Try

                        Try
                            mCpExe = darPrm.GetString(93).Trim
                        Catch ex As Exception
                            mCpExe = ""
                        End Try

                        Try
                            mMunExe = darPrm.GetString(94).Trim
                        Catch ex As Exception
                            mMunExe = ""
                        End Try

                        ' The column stores the combo's item index, not its text. mForPag, read
                        ' from the selected item, carries the text.
                        Try
                            mintForPag = darPrm.GetInt32(96)
                        Catch ex As Exception
                            mintForPag = 0
                        End Try
                        Try
                            cmbForPag.SelectedIndex = mintForPag
                        Catch ex As Exception
                            ' This second assignment is not guarded, so if the list has 21 items
                            ' or fewer it throws and ends the read in the outer handler.
                            cmbForPag.SelectedIndex = 20
                        End Try
                        mForPag = CStr(cmbForPag.SelectedItem)

                        ' Same pattern as the payment form: the stored index selects an item, and
                        ' mMetPag takes its text, which Asignar_mMetPagDes later turns into a
                        ' code.
                        Try
                            mintMetPag = darPrm.GetInt32(97)
                        Catch ex As Exception
                            mintMetPag = 0
                        End Try
                        Try
                            cmbMetPag.SelectedIndex = mintMetPag
                        Catch ex As Exception
                            cmbMetPag.SelectedIndex = 0
                        End Try
                        mMetPag = CStr(cmbMetPag.SelectedItem)

                        Try
                            mintCondPago = darPrm.GetInt32(104)
                        Catch ex As Exception
                            mintCondPago = 0
                        End Try
                        ' An out-of-range stored index falls back to item 0. For cmbRegFis and
                        ' cmbUsoCfdi it is not caught locally and ends the whole read in the
                        ' outer handler with bolExisteRegistro still False.
                        Try
                            cmbCondPago.SelectedIndex = mintCondPago
                        Catch ex As Exception
                            cmbCondPago.SelectedIndex = 0
                        End Try
                        mCondPag = CStr(cmbCondPago.SelectedItem)

                        Try
                            mNumPac = darPrm.GetInt32(99)
                        Catch ex As Exception
                            mNumPac = 0
                        End Try

                        ' A negative stored number is clamped to 0.
                        If mNumPac < 0 Then
                            mNumPac = 0
                        End If

                        Try
                            mUsuPac = darPrm.GetString(100).Trim
                        Catch ex As Exception
                            mUsuPac = ""
                        End Try

                        Try
                            mPswPac = darPrm.GetString(101).Trim
                        Catch ex As Exception
                            mPswPac = ""
                        End Try

                        Try
                            strCurp = darPrm.GetString(113).Trim
                        Catch ex As Exception
                            strCurp = ""
                        End Try
                        mCurpEmisor = strCurp

                        Try
                            mintRegFis = darPrm.GetInt32(114)
                        Catch ex As Exception
                            mintRegFis = 0
                        End Try
                        cmbRegFis.SelectedIndex = mintRegFis
                        mRegFis = CStr(cmbRegFis.SelectedItem)
                        ' strCveSat receives the selected regime's display text, not its index.
                        strCveSat = mRegFis

                        Try
                            mintUsoCfdi = darPrm.GetInt32(115)
                        Catch ex As Exception
                            mintUsoCfdi = 0
                        End Try
                        cmbUsoCfdi.SelectedIndex = mintUsoCfdi
                        mUsoCfdi = CStr(cmbUsoCfdi.SelectedItem)

                        ' Reached only when every step above, including the unguarded combo
                        ' assignments, has succeeded.
                        bolExisteRegistro = True
                    Catch ex As Exception
                        ' The inner handler catches failures after the row was read. The outer one
                        ' catches connection, query and reader failures. Both only show the
                        ' message, so callers must check bolExisteRegistro.
                        MessageBox.Show(ex.Message, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The reader is closed before its connection is closed and disposed.
            cmdPrm.Dispose()
            dapPrm.Dispose()
            If darPrm IsNot Nothing Then darPrm.Close()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Turns the payment-method text in mMetPag into a two-digit code in mMetPagDes, so it only
    ''' gives a useful result after mMetPag is set, normally by Leer_Parametros. Both the accented
    ''' mixed-case text and the unaccented uppercase text are matched exactly. For example, "TARJETA
    ''' DE DEBITO" gives "28". Any other text, including an empty string or a different
    ''' capitalisation, falls to Case Else and gives "01".
    ''' </summary>
    Private Sub Asignar_mMetPagDes()

        Select Case mMetPag
            Case "Efectivo", "EFECTIVO"
                mMetPagDes = "01"
            Case "Tarjeta de Crédito", "TARJETA DE CREDITO"
                mMetPagDes = "04"
            Case "Tarjeta de Débito", "TARJETA DE DEBITO"
                mMetPagDes = "28"
            Case "Cheque nominativo", "CHEQUE NOMINATIVO"
                mMetPagDes = "02"
            Case "Transferencia electrónica de fondos", "TRANSFERENCIA ELECTRONICA DE FONDOS"
                mMetPagDes = "03"
            Case "Tarjeta de Servicio", "TARJETA DE SERVICIO"
                mMetPagDes = "29"
            ' "NO IDENTIFICADO" also maps to "99".
            Case "Otros", "OTROS", "NO IDENTIFICADO"
                mMetPagDes = "99"
            Case "Monedero electrónico", "MONEDERO ELECTRONICO"
                mMetPagDes = "05"
            Case "Dinero electrónico", "DINERO ELECTRONICO"
                mMetPagDes = "06"
            Case "Vales de despensa", "VALES DE DESPENSA"
                mMetPagDes = "08"
            Case Else
                mMetPagDes = "01"
        End Select

    End Sub

    ''' <summary>
    ''' Reads the employer row whose key is strCvePat, so strCvePat must be set first. When a row is
    ''' found, this replaces the mRegPat value that Leer_Parametros copied from the parameter row.
    ''' When no row is found, mRegPat keeps its earlier value. bolExisteRegistro is not touched
    ''' here.
    ''' </summary>
    Private Sub Leer_Patron()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            strPat = "SELECT * FROM NomPat WHERE NomPat_Cve = " & PreparaStr(strCvePat)

            cmdPat = New SqlCommand(strPat, cnnBDNom)
            dapPat.SelectCommand = New SqlCommand(strPat, cnnBDNom)
            darPat = cmdPat.ExecuteReader

            If darPat.HasRows Then
                If darPat.Read Then
                    Try
                        mRegPat = darPat.GetString(7).Trim
                    Catch ex As Exception
                        mRegPat = ""
                    End Try

                    Try
                        mRiesPueEmp = darPat.GetString(10).Trim
                    Catch ex As Exception
                        ' An unreadable risk value defaults to "2".
                        mRiesPueEmp = "2"
                    End Try

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdPat.Dispose()
            dapPat.Dispose()
            If darPat IsNot Nothing Then darPat.Close()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the city keyed by modCveCiu and returns its city, state and country through modCiu,
    ''' modEdo and modPai. It uses its own connection, cnnBDNomCiu, because Leer_Parametros calls it
    ''' while cnnBDNom still has an open data reader, and a second reader cannot be opened on that
    ''' same connection.
    ''' </summary>
    Private Sub Leer_Ciudad()
        Try
            ' Set to True only when a matching row is read. Leer_Parametros ignores this value and
            ' overwrites the flag itself afterwards.
            bolExisteRegistro = False

            cnnBDNomCiu.ConnectionString = modstrcnnBDNom
            cnnBDNomCiu.Open()

            strCiudades = "SELECT * FROM NomCiu WHERE NomCiu_Cve = " & PreparaStr(modCveCiu)

            cmdCiudades = New SqlCommand(strCiudades, cnnBDNomCiu)
            dapCiudades.SelectCommand = New SqlCommand(strCiudades, cnnBDNomCiu)
            darCiudades = cmdCiudades.ExecuteReader

            ' When no row matches, the three output fields are not cleared and keep the previous
            ' city's values.
            If darCiudades.HasRows Then
                If darCiudades.Read Then
                    Try
                        modCiu = darCiudades.GetString(1).Trim
                    Catch ex As Exception
                        modCiu = ""
                    End Try

                    Try
                        modEdo = darCiudades.GetString(2).Trim
                    Catch ex As Exception
                        modEdo = ""
                    End Try

                    Try
                        modPai = darCiudades.GetString(3).Trim
                    Catch ex As Exception
                        modPai = ""
                    End Try

                    bolExisteRegistro = True

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdCiudades.Dispose()
            dapCiudades.Dispose()
            If darCiudades IsNot Nothing Then darCiudades.Close()
            cnnBDNomCiu.Close()
            cnnBDNomCiu.Dispose()
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Totals the days paid into mdecDiasTrab by calling Calcular_DiasTrab once per concept and
    ''' adding its decSub result. With unit "0", positions 01 and 02 are added as they are. With
    ''' unit "1", those two are divided by decHorPorDia first. For example, 48 at 8 per day adds 6.
    ''' Positions 04 and 11 are always added unconverted, and any other strCmbUni value skips 01 and
    ''' 02 entirely.
    ''' </summary>
    Private Sub Leer_DiasPagados()
        ' The total is reset first so that repeated calls do not pile onto the previous result.
        mdecDiasTrab = 0
        Select Case strCmbUni
            Case "0"
                strTipD = "0"
                strPosD = "01"
                Calcular_DiasTrab()
                mdecDiasTrab = mdecDiasTrab + decSub

                strTipD = "0"
                strPosD = "02"
                Calcular_DiasTrab()
                mdecDiasTrab = mdecDiasTrab + decSub
            Case "1"
                strTipD = "0"
                strPosD = "01"
                Calcular_DiasTrab()
                ' With zero hours per day, the concept counts as 0 rather than dividing by zero.
                If decHorPorDia = 0 Then
                    decSub = 0
                Else
                    decSub = decSub / decHorPorDia
                End If
                mdecDiasTrab = mdecDiasTrab + decSub

                strTipD = "0"
                strPosD = "02"
                Calcular_DiasTrab()
                If decHorPorDia = 0 Then
                    decSub = 0
                Else
                    decSub = decSub / decHorPorDia
                End If
                mdecDiasTrab = mdecDiasTrab + decSub
        End Select

        ' Position 04 is added for every unit type and is never divided by decHorPorDia.
        strTipD = "0"
        strPosD = "04"
        Calcular_DiasTrab()
        mdecDiasTrab = mdecDiasTrab + decSub

        ' Position 11 is likewise added without conversion, after the unit-dependent part.
        strTipD = "0"
        strPosD = "11"
        Calcular_DiasTrab()
        mdecDiasTrab = mdecDiasTrab + decSub

    End Sub

End Class
