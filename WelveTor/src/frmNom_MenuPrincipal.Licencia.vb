' Reads encrypted fixed-width key and settings files, queries licensing, usage and catalog tables
' in SQL Server, and fills the payment and tax combos and an employee view for the main menu form.
' Each file reader opens a StreamReader, decrypts the first line with FuncCls.DecryptPassword and
' slices the text with 1-based Mid offsets into form-level fields. Leer_LicenciaTemporal sets
' modClaveLicencia, which names the file read by Leer_Licencia_SSkey, and that method sets
' modLicPc; both values key the queries in Leer_StatusActivo and Verificar_Uso, so the file reads
' must run first. Those two queries use cnnBDAut without opening it, while the other database
' methods open and dispose their own connections. Carga_Emps builds davEmp, which carga_Vista then
' walks to fill in display names.
Imports System.IO

Partial Public Class frmNom_MenuPrincipal
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"
#End Region

    ''' <summary>
    ''' Builds the path from the drive part of the current directory: Mid(CurDir(), 1, 2) on
    ''' "C:\Apps\Nom" gives "C:", so the file read is "C:\WinLic\SS000000.key". On any failure a
    ''' message box is shown and the three mod fields keep their previous values.
    ''' </summary>
    Private Sub Leer_LicenciaTemporal()
        strLicencia = Mid(CurDir(), 1, 2) + "\WinLic\SS000000.key"
        Try
            objStreamReader = New StreamReader(strLicencia)
            strLinea = objStreamReader.ReadLine()
            objDesencriptado = FuncCls.DecryptPassword(strLinea)
            strLinea = objDesencriptado.ToString
            ' Record layout: characters 1-6, 7-86 (80 wide) and 87-94. Mid returns a shorter or
            ' empty string when the line is short, so a truncated record yields blank fields
            ' rather than an error.
            modClaveLicencia = Mid(strLinea, 1, 6).Trim()
            modNombreEmpresa = Mid(strLinea, 7, 80).Trim()
            modCodigo = Mid(strLinea, 87, 8).Trim()
            objStreamReader.Close()
        Catch ex As Exception
            ' An exception after the reader was created would leave the file handle open, so it is
            ' closed here before reporting.
            If objStreamReader IsNot Nothing Then
                objStreamReader.Close()
            End If
            MessageBox.Show(ex.Message.ToString + Chr(13) + "Licencia temporal.", "Acceso no autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The file name depends on modClaveLicencia from Leer_LicenciaTemporal: with key "123456" and
    ''' modPathLics "D:\Lics" it opens "D:\Lics\SS123456.key". mExisteLicSs reports whether the
    ''' whole record was parsed.
    ''' </summary>
    Private Sub Leer_Licencia_SSkey()
        strClaveLicencia = modClaveLicencia
        strLicencia = modPathLics + "\SS" + strClaveLicencia + ".key"
        Try
            objStreamReader = New StreamReader(strLicencia)
            strLinea = objStreamReader.ReadLine()
            objDesencriptado = FuncCls.DecryptPassword(strLinea)
            strLinea = objDesencriptado.ToString
            ' Layout: 1-6, 7-86, 87-94, 95-102, 103-152, 153-202, 203-702, 703-704, 705-706,
            ' 707-709 and 710-715. Several slices are copied into both strXxxSS fields and mod/m
            ' fields so other code can read either set.
            strLicenciaSS = Mid(strLinea, 1, 6).Trim()
            strNombreFiscalSS = Mid(strLinea, 7, 80).Trim()
            strCodigoSS = Mid(strLinea, 87, 8).Trim()
            strClaveSS = Mid(strLinea, 95, 8).Trim()
            strAutorizacionesSS = Mid(strLinea, 103, 50).Trim()
            strStatusPruebaSS = Mid(strLinea, 153, 50).Trim()
            strFechaPruebaSS = Mid(strLinea, 203, 500).Trim()
            strNumeroAutSS = Mid(strLinea, 703, 2).Trim()
            strNumeroStaSS = Mid(strLinea, 705, 2).Trim()
            ' Positions 710-715 feed modLicPc, which Leer_StatusActivo appends to the license key
            ' and Verificar_Uso filters on.
            mLicAutPc = Mid(strLinea, 710, 6).Trim()
            modLicPc = Mid(strLinea, 710, 6).Trim()
            modAutorizaciones = Mid(strLinea, 103, 50).Trim()
            modAutorizacionesDemo = Mid(strLinea, 153, 50).Trim()
            modCnr = Mid(strLinea, 707, 3).Trim()
            mCod = Mid(strLinea, 87, 8).Trim()
            mCve = Mid(strLinea, 95, 8).Trim()
            objStreamReader.Close()
            ' Set only after every slice and the Close succeed; any exception leaves it False.
            mExisteLicSs = True
        Catch ex As Exception
            mExisteLicSs = False
            MessageBox.Show(ex.Message.ToString, "Acceso no autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Blank or whitespace-only input becomes the unquoted SQL literal NULL; otherwise single
    ''' quotes are doubled and the trimmed text is wrapped in quotes, e.g. "O'Neil " becomes
    ''' 'O''Neil'. Every query in this class is assembled with it.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim() = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" + strValor.Trim() + "'"
    End Function
    ''' <summary>
    ''' Writes strTipDat as record 1 of the random-access file strTip2, with record length taken
    ''' from RegCarpeta. ChDir makes a relative strTip2 resolve inside strPathDocs, and it changes
    ''' the process directory that CurDir later returns to Leer_LicenciaTemporal.
    ''' </summary>
    Private Sub Grabar_IntSel()
        ChDir(strPathDocs)
        FileOpen(1, strTip2, OpenMode.Random,,, Len(RegCarpeta))
        RegCarpeta.Linea = strTipDat
        FilePut(1, RegCarpeta, 1)
        FileClose(1)
    End Sub
    ''' <summary>
    ''' Maps the payment-method text in mMetPag, given either with accents or in unaccented
    ''' capitals, to the two-digit code used as the prefix in cmbForPag. "NO IDENTIFICADO" maps to
    ''' "99"; any unlisted text falls back to "01".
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
    ''' Reads the first column of the first CntVersion row into strVectorCnt, which starts as 100
    ''' "0" characters, then counts its "1" characters into intVerCnt. bolError is True when the
    ''' query throws.
    ''' </summary>
    Private Sub Leer_TablaVersionCnt()
        Try
            strVectorCnt = StrDup(100, "0")
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strVersion = "SELECT * FROM CntVersion"
            cmdVersion = New SqlClient.SqlCommand(strVersion, cnnBDCnt)
            darVersion = cmdVersion.ExecuteReader()
            If darVersion.HasRows Then
                If darVersion.Read() Then
                    bolError = False
                    strVectorCnt = darVersion.GetString(0).Trim()
                End If
            End If
        Catch ex As Exception
            bolError = True
        Finally
            cmdVersion.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        ' The count runs after Finally, so a failed query counts the default all-zero vector and
        ' gives 0. Only the first 100 positions count and Mid past the end returns "", so "1101"
        ' gives 3.
        intVerCnt = 0
        For intI = 1 To 100
            If Mid(strVectorCnt, intI, 1) = "1" Then
                intVerCnt = intVerCnt + 1
            End If
        Next
    End Sub
    ''' <summary>
    ''' The first six fields are cleared up front so a missing or unreadable file leaves them empty;
    ''' the error is swallowed with no message. The record holds nine ten-character fields starting
    ''' at 1, 11, 21 and so on up to 81.
    ''' </summary>
    Private Sub Leer_SsDat()
        mPswUsr = ""
        mPswDoc = ""
        mPswSft = ""
        mPswUti = ""
        mPswSql = ""
        mPswLic = ""
        strVerSft = strPF + strDirUti + "ss.dat"
        Try
            objStreamReader = New StreamReader(strVerSft)
            strLinea = objStreamReader.ReadLine()
            objDesencriptado = FuncCls.DecryptPassword(strLinea)
            strLinea = objDesencriptado.ToString
            mPswUsr = Mid(strLinea, 1, 10).Trim()
            mPswDoc = Mid(strLinea, 11, 10).Trim()
            mPswSft = Mid(strLinea, 21, 10).Trim()
            mPswUti = Mid(strLinea, 31, 10).Trim()
            mPswSql = Mid(strLinea, 41, 10).Trim()
            mPswBd = Mid(strLinea, 51, 10).Trim()
            mPswSrv = Mid(strLinea, 61, 10).Trim()
            mPswLic = Mid(strLinea, 71, 10).Trim()
            mFecVal = Mid(strLinea, 81, 10).Trim()
            mstrPathSvrSqlSft = "http://" + mPswUsr + ":" + mPswSft + "@" + mSvr
            mstrUrl = "http://" + mPswUsr + ":" + mPswDoc + "@" + mSvr
            objStreamReader.Close()
        Catch ex As Exception
            If objStreamReader IsNot Nothing Then
                objStreamReader.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' bolError starts True and is cleared only when a matching row is read. The key joins
    ''' modClaveLicencia and modLicPc, so "123456" and "ABC123" query '123456ABC123'. mSta takes the
    ''' second column as an Int16 rendered as text, or "0" when that read throws. strSvrSqlCnx is
    ''' built as "server,1433" for use elsewhere.
    ''' </summary>
    Private Sub Leer_StatusActivo()
        bolError = True
        strSvrSqlCnx = mSvr + ",1433"
        Try
            strLic = "SELECT * FROM AutLicencias WHERE AutLicencias_Cve = " + PreparaStr(modClaveLicencia + modLicPc)
            cmdLic = New SqlClient.SqlCommand(strLic, cnnBDAut)
            dapLic.SelectCommand = New SqlClient.SqlCommand(strLic, cnnBDAut)
            darLic = cmdLic.ExecuteReader()
            If darLic.HasRows Then
                If darLic.Read() Then
                    Try
                        mSta = darLic.GetInt16(1).ToString()
                    Catch ex As Exception
                        mSta = "0"
                    End Try
                    bolError = False
                End If
            End If
        Catch ex As Exception
        Finally
            cmdLic.Dispose()
            dapLic.Dispose()
            darLic.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Records use per license, PC and system: a SELECT decides whether a row exists, then the row
    ''' is inserted or its AutUso_Fec is refreshed with the current time. Exceptions in every step
    ''' are swallowed.
    ''' </summary>
    Private Sub Verificar_Uso()
        bolexisteUso = False
        Try
            strLic = "SELECT * FROM AutUso WHERE AutUso_LicSie = " + PreparaStr(modClaveLicencia) + " AND AutUso_LicPc = " + PreparaStr(modLicPc) + " AND AutUso_Sis = " + PreparaStr(strSis)
            cmdLic = New SqlClient.SqlCommand(strLic, cnnBDAut)
            dapLic.SelectCommand = New SqlClient.SqlCommand(strLic, cnnBDAut)
            darLic = cmdLic.ExecuteReader()
            If darLic.HasRows Then
                If darLic.Read() Then
                    bolexisteUso = True
                End If
            End If
        Catch ex As Exception
        Finally
            cmdLic.Dispose()
            dapLic.Dispose()
            darLic.Close()
        End Try
        ' A failed SELECT leaves bolexisteUso False, so a query error leads to an insert attempt.
        Select Case bolexisteUso
            Case False
                Try
                    ' The INSERT lists no columns, so its four values must match the AutUso column
                    ' order; the timestamp is eight date digits, a space, then HH:mm:ss.
                    strLic = "INSERT INTO AutUso VALUES (" + PreparaStr(modClaveLicencia) + "," + PreparaStr(modLicPc) + "," + PreparaStr(strSis) + "," + PreparaStr(Format(Now(), "yyyyMMdd HH:mm:ss").ToString()) + ")"
                    dapLic.InsertCommand = New SqlClient.SqlCommand(strLic, cnnBDAut)
                    cmdLic = New SqlClient.SqlCommand(strLic, cnnBDAut)
                    cmdLic.ExecuteNonQuery()
                Catch ex As Exception
                Finally
                    dapLic.Dispose()
                End Try
            Case True
                Try
                    strLic = "UPDATE AutUso SET AutUso_Fec = " + PreparaStr(Format(Now(), "yyyyMMdd HH:mm:ss").ToString()) + " WHERE AutUso_LicSie = " + PreparaStr(modClaveLicencia) + " AND AutUso_LicPc = " + PreparaStr(modLicPc) + " AND AutUso_Sis = " + PreparaStr(strSis)
                    dapLic.UpdateCommand = New SqlClient.SqlCommand(strLic, cnnBDAut)
                    cmdLic = New SqlClient.SqlCommand(strLic, cnnBDAut)
                    cmdLic.ExecuteNonQuery()
                Catch ex As Exception
                    dapLic.Dispose()
                End Try
        End Select
    End Sub
    ''' <summary>
    ''' Looks up strCveSat in NomSatRegFis and copies the second column into strDesSat and
    ''' mDesRegFisSat, or "" when that read throws. bolExisteCatSat turns True only when a row is
    ''' read; other errors are shown in a message box.
    ''' </summary>
    Private Sub Leer_CatSat()
        Try
            bolExisteCatSat = False
            cnnBDNomCatSat.ConnectionString = modstrcnnBDNom
            cnnBDNomCatSat.Open()
            strCatSat = "SELECT * FROM NomSatRegFis WHERE NomSatRegFis_Cve = " + PreparaStr(strCveSat)
            cmdCatSat = New SqlClient.SqlCommand(strCatSat, cnnBDNomCatSat)
            dapCatSat.SelectCommand = New SqlClient.SqlCommand(strCatSat, cnnBDNomCatSat)
            darCatSat = cmdCatSat.ExecuteReader()
            If darCatSat.HasRows Then
                If darCatSat.Read() Then
                    Try
                        strDesSat = darCatSat.GetString(1).Trim()
                    Catch ex As Exception
                        strDesSat = ""
                    End Try
                    mDesRegFisSat = strDesSat
                    bolExisteCatSat = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdCatSat.Dispose()
            dapCatSat.Dispose()
            ' The reader is checked for Nothing because a failure before ExecuteReader would leave
            ' it unassigned.
            If darCatSat IsNot Nothing Then darCatSat.Close()
            cnnBDNomCatSat.Close()
            cnnBDNomCatSat.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Each combo is cleared first so repeated calls do not duplicate entries. Every item starts
    ''' with its code followed by a space and the description, so the code can be taken from the
    ''' text before the first space; the cmbForPag codes include every value Asignar_mMetPagDes
    ''' produces.
    ''' </summary>
    Private Sub Carga_Combos()
        cmbForPag.Items.Clear()
        cmbForPag.Items.Add("01 Efectivo")
        cmbForPag.Items.Add("02 Cheque nominativo")
        cmbForPag.Items.Add("03 Transferencia electrónica de fondos")
        cmbForPag.Items.Add("04 Tarjeta de crédito")
        cmbForPag.Items.Add("05 Monedero electrónico")
        cmbForPag.Items.Add("06 Dinero electrónico")
        cmbForPag.Items.Add("08 Vales de despensa")
        cmbForPag.Items.Add("12 Dación en pago")
        cmbForPag.Items.Add("13 Pago por subrogación")
        cmbForPag.Items.Add("14 Pago por consignación")
        cmbForPag.Items.Add("15 Condonación")
        cmbForPag.Items.Add("17 Compensación")
        cmbForPag.Items.Add("23 Novación")
        cmbForPag.Items.Add("24 Confusión")
        cmbForPag.Items.Add("25 Remisión de deuda")
        cmbForPag.Items.Add("26 Prescripción o caducidad")
        cmbForPag.Items.Add("27 A satisfacción del acreedor")
        cmbForPag.Items.Add("28 Tarjeta de débito")
        cmbForPag.Items.Add("29 Tarjeta de servicios")
        cmbForPag.Items.Add("30 Aplicacion de anticipos")
        cmbForPag.Items.Add("99 Por Definir")
        cmbMetPag.Items.Clear()
        cmbMetPag.Items.Add("PUE Pago en una sola exhibición")
        cmbMetPag.Items.Add("PPD Pago en parcialidades o diferido")
        cmbRegFis.Items.Clear()
        cmbRegFis.Items.Add("601 General de Ley Personas Morales")
        cmbRegFis.Items.Add("603 Personas Morales con Fines no Lucrativos")
        cmbRegFis.Items.Add("605 Sueldos y Salarios e Ingresos Asimilables a Salarios")
        cmbRegFis.Items.Add("606 Arrendamiento")
        cmbRegFis.Items.Add("607 Régimen de Enajenacion o Adquisición de Bienes")
        cmbRegFis.Items.Add("608 Demás ingresos")
        cmbRegFis.Items.Add("609 Consolidación")
        cmbRegFis.Items.Add("610 Residentes en el Extranjero sin Establecimiento Permanente en México")
        cmbRegFis.Items.Add("611 Ingresos por Dividendos (socios y accionistas)")
        cmbRegFis.Items.Add("612 Personas Físicas con Actividades Empresariales y Profesionales")
        cmbRegFis.Items.Add("614 Ingresos por intereses")
        cmbRegFis.Items.Add("615 Régimen de los ingresos por obtencion de premios")
        cmbRegFis.Items.Add("616 Sin obligaciones fiscales")
        cmbRegFis.Items.Add("620 Sociedades Cooperativas de Producción que optan por diferir sus ingresos")
        cmbRegFis.Items.Add("621 Incorporación Fiscal")
        cmbRegFis.Items.Add("622 Actividades Agrícolas, Ganaderas, Silvícolas y Pequeras")
        cmbRegFis.Items.Add("623 Opcional para Grupos de Sociedades")
        cmbRegFis.Items.Add("624 Coordinados")
        cmbRegFis.Items.Add("625 Régimen de las Actividades Empresariales con ingresos a través de Plataformas Tecnológicas")
        cmbRegFis.Items.Add("626 Régimen Simplificado de Confianza")
        cmbUsoCfdi.Items.Clear()
        cmbUsoCfdi.Items.Add("G01 Adquisición de mercancías")
        cmbUsoCfdi.Items.Add("G02 Devoluciones,descuentos o bonificaciones")
        cmbUsoCfdi.Items.Add("G03 Gastos en general")
        cmbUsoCfdi.Items.Add("I01 Construcciones")
        cmbUsoCfdi.Items.Add("I02 Mobiliario y equipo de oficina por inversiones")
        cmbUsoCfdi.Items.Add("I03 Equipo de transporte")
        cmbUsoCfdi.Items.Add("I04 Equipo de computo y accesorios")
        cmbUsoCfdi.Items.Add("I05 Dados, troquels, moldes, matrices y herramental")
        cmbUsoCfdi.Items.Add("I06 Comunicaciones telefónicas")
        cmbUsoCfdi.Items.Add("I07 Comunicaciones satelitales")
        cmbUsoCfdi.Items.Add("I08 Otra maquinaria y equipo")
        cmbUsoCfdi.Items.Add("D01 Honorarios médicos, dentales y gastos hospitalarios")
        cmbUsoCfdi.Items.Add("D02 Gastos médicos por incapacidad o discapacidad")
        cmbUsoCfdi.Items.Add("D03 Gastos funerales")
        cmbUsoCfdi.Items.Add("D04 Donativos")
        cmbUsoCfdi.Items.Add("D05 Intereses reales efectivamente pagados por créditos hipotecrios (casa habitación")
        cmbUsoCfdi.Items.Add("D06 Aportaciones voluntarias al SAR")
        cmbUsoCfdi.Items.Add("D07 Primas por seguros de gastos médicos")
        cmbUsoCfdi.Items.Add("D08 Gastos de transportación escolar obligatoria")
        cmbUsoCfdi.Items.Add("D09 Depósitos en cuentas para el ahorro, primas que tengan con base planes de pensiones")
        cmbUsoCfdi.Items.Add("D10 Pagos por servicios educativos (colegiaturas)")
        cmbUsoCfdi.Items.Add("P01 Por definir")
        cmbUsoCfdi.Items.Add("S01 Sin efectos fiscales")
        cmbUsoCfdi.Items.Add("CP01 Pagos")
        cmbUsoCfdi.Items.Add("CN01 Nómina")
    End Sub
    Private Sub mnuModSalIsptFav_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    ''' <summary>
    ''' Loads employees whose NomEmp_StaBaj is '0', ordered by key, into table tabEmp. aNomc is a
    ''' '-' placeholder that carga_Vista replaces, and davEmp is the table's default view.
    ''' </summary>
    Private Sub Carga_Emps()
        Try
            dasEmp.Clear()
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strEmp = "SELECT TOP (100) PERCENT NomEmp_Cve AS aCve, NomEmp_Rfc AS aRfc, '-' AS aNomc, NomEmp_IsptFavor AS aIsptFavor, NomEmp_IsptSaldo AS aIsptSaldo, NomEmp_StaBaj AS aStabaj FROM NomEmp WHERE NomEmp_StaBaj = " + PreparaStr("0") + "ORDER BY aCve"
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNom)
            dasEmp = New DataSet()
            dapEmp.Fill(dasEmp, "tabEmp")
            datEmp = dasEmp.Tables("tabEmp")
            If dasEmp IsNot Nothing Then
                davEmp = New DataView()
                davEmp = dasEmp.Tables("tabEmp").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Needs Carga_Emps to have filled davEmp. cnnBDNomEmp is opened once around the loop. For each
    ''' row strClave is set, Leer_Emp2 runs, and whatever strNomCom then holds is written to aNomc.
    ''' </summary>
    Private Sub carga_Vista()
        If davEmp.Count > 0 Then
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()
            For intI = 0 To davEmp.Count - 1
                Try
                    ' The inner Try swallows per-row errors, so a failing employee keeps '-' and
                    ' the loop moves on to the next row.
                    Try
                        strClave = davEmp(intI).Item("aCve")
                        Leer_Emp2()
                        davEmp(intI).Item("aNomc") = strNomCom.Trim
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Next
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
        End If
    End Sub
End Class
