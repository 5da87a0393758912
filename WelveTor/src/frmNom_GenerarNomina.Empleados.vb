' Loads payroll data from SQL Server views into DataSet tables and DataViews for this form, and
' fills many class-level fields from one employee record at a time. Crear_davNom prepares the
' vwNomina view that Registrar_EnGrid appends rows to. Carga_davIngr and Carga_davEgre bind one
' employee's earning (aTip "0") and deduction (aTip "1") lines for the folio in txtCve to grdIng
' and grdEgr. carga_Vista walks the employee table, opens the connections that Leer_Emp needs, and
' writes each composed name back into aNomc. None of these methods takes parameters, so they
' exchange data through form fields such as strCveEmp, which must be set before any per-employee
' load.
Imports System.Data.SqlClient

Partial Public Class frmNom_GenerarNomina
    Inherits System.Windows.Forms.Form

#Region "Declaraciones - Dimensiones - Instancias"
    ''' <summary>
    ''' Appends one grid row that pairs one earning line and one deduction line with the current
    ''' employee's data. Each extended amount is the stored aExt, even with a zero quantity.
    ''' </summary>
    Private Sub Registrar_EnGrid()
        ' The row goes into davNom, so Crear_davNom must have built that view first. Every value
        ' comes from form fields that the caller fills beforehand. Only the name and concept text
        ' fields are trimmed; the employee key, units and employee data go in as held.
        Try
            Dim drwNom As DataRowView
            ' AddNew on the view hands back a new row, and EndEdit below commits it to the table
            ' behind davNom; if davNom is Nothing, the exception is only shown in the catch and no
            ' row is added.
            drwNom = davNom.AddNew
            drwNom.BeginEdit()
            drwNom.Item("aCve") = strCveEmp
            drwNom.Item("aNom") = strNomc.Trim
            drwNom.Item("aIngCve") = strConI.Trim
            drwNom.Item("aIngNom") = strNconI.Trim
            drwNom.Item("aIngCan") = decCanI
            drwNom.Item("aIngUnid") = strUnidI
            drwNom.Item("aIngUnit") = decUniI
            drwNom.Item("aIngExt") = decExtI
            drwNom.Item("aEgrCve") = strConE.Trim
            drwNom.Item("aEgrNom") = strNconE.Trim
            drwNom.Item("aEgrCan") = decCanE
            drwNom.Item("aEgrUnid") = strUnidE
            drwNom.Item("aEgrUnit") = decUniE
            drwNom.Item("aEgrExt") = decExtE
            drwNom.Item("aRfc") = strRfc
            drwNom.Item("aCurp") = strCur
            drwNom.Item("aIms") = strIms
            drwNom.Item("aCla") = strCla
            drwNom.Item("aPue") = strPue
            drwNom.Item("aDep") = strDep
            drwNom.Item("aFecIng") = strFecIng
            drwNom.Item("aSalDia") = decSueDia
            drwNom.Item("aSalInt") = decSueInt
            drwNom.EndEdit()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Builds davNom over the vwNomina result for employee key "00000", which gives the column
    ''' layout that Registrar_EnGrid fills. The connection is opened and closed within this call.
    ''' </summary>
    Private Sub Crear_davNom()
        ' strCveEmp is a shared field: after this call it stays "00000" until carga_Vista or
        ' another caller assigns the next employee key.
        strCveEmp = "00000"
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            ' strNom is reused here for the SQL text; Leer_Emp clears it before storing a first
            ' name in it.
            strNom = "SELECT * FROM vwNomina WHERE aCve = @Cve"
            dapNom.SelectCommand = New SqlCommand(strNom, cnnBDNom)
            dapNom.SelectCommand.Parameters.AddWithValue("@Cve", strCveEmp)
            dasNom = New DataSet
            ' Fill creates table tabNom with the view's columns even when no row matches, and
            ' davNom is that table's DefaultView, so rows added through the view land in datNom
            ' too.
            dapNom.Fill(dasNom, "tabNom")
            datNom = dasNom.Tables("tabNom")
            If Not dasNom Is Nothing Then
                davNom = New DataView
                davNom = dasNom.Tables("tabNom").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Only the adapter, dataset and connection are released here; datNom and davNom still
            ' reference the filled table that Registrar_EnGrid writes to later.
            dapNom.Dispose()
            dasNom.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the vwAplCon rows for the trimmed folio in txtCve and the status in strTipNom into
    ''' davApc, opening and closing its own connection around the Fill.
    ''' </summary>
    Private Sub Carga_AplCon()
        Try
            cnnBDApc.ConnectionString = modstrcnnBDNom
            cnnBDApc.Open()
            strApc = "SELECT * FROM vwAplCon WHERE aFolNom = @FolNom AND aSta = @Sta"
            dapApc.SelectCommand = New SqlCommand(strApc, cnnBDApc)
            dapApc.SelectCommand.Parameters.AddWithValue("@FolNom", txtCve.Text.Trim)
            dapApc.SelectCommand.Parameters.AddWithValue("@Sta", strTipNom)
            dasApc = New DataSet
            dapApc.Fill(dasApc, "tabApc")
            datApc = dasApc.Tables("tabApc")
            If Not dasApc Is Nothing Then
                davApc = New DataView
                davApc = dasApc.Tables("tabApc").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapApc.Dispose()
            dasApc.Dispose()
            cnnBDApc.Close()
            cnnBDApc.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Binds grdIng to the earning lines (aTip "0") of vwNom for folio txtCve and employee
    ''' strCveEmp; unlike Carga_AplCon, the folio text is passed without Trim.
    ''' </summary>
    Private Sub Carga_davIngr()
        Try
            strIngr = "SELECT * FROM vwNom WHERE aFolNom = @FolNom AND aEmp = @Emp AND aTip = @Tip"
            ' cnnBDNomIngr is not opened here: DataAdapter.Fill opens a closed connection and
            ' closes it again, and leaves an open one open, so the caller decides its lifetime.
            dapIngr.SelectCommand = New SqlCommand(strIngr, cnnBDNomIngr)
            dapIngr.SelectCommand.Parameters.AddWithValue("@FolNom", txtCve.Text)
            dapIngr.SelectCommand.Parameters.AddWithValue("@Emp", strCveEmp)
            dapIngr.SelectCommand.Parameters.AddWithValue("@Tip", "0")
            dasIngr = New DataSet
            dapIngr.Fill(dasIngr, "tabIngr")
            datIngr = dasIngr.Tables("tabIngr")
            If Not dasIngr Is Nothing Then
                davIngr = New DataView
                davIngr = dasIngr.Tables("tabIngr").DefaultView
                ' Each call binds the grid to the view of a fresh dataset, so the previous
                ' employee's lines are replaced, not merged.
                grdIng.DataSource = davIngr
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIngr.Dispose()
            dasIngr.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Same query as Carga_davIngr but with aTip "1", binding the deduction lines to grdEgr through
    ''' cnnBDNomEgre.
    ''' </summary>
    Private Sub Carga_davEgre()
        Try
            strEgre = "SELECT * FROM vwNom WHERE aFolNom = @FolNom AND aEmp = @Emp AND aTip = @Tip"
            dapEgre.SelectCommand = New SqlCommand(strEgre, cnnBDNomEgre)
            dapEgre.SelectCommand.Parameters.AddWithValue("@FolNom", txtCve.Text)
            dapEgre.SelectCommand.Parameters.AddWithValue("@Emp", strCveEmp)
            dapEgre.SelectCommand.Parameters.AddWithValue("@Tip", "1")
            dasEgre = New DataSet
            dapEgre.Fill(dasEgre, "tabEgre")
            datEgre = dasEgre.Tables("tabEgre")
            If Not dasEgre Is Nothing Then
                davEgre = New DataView
                davEgre = dasEgre.Tables("tabEgre").DefaultView
                grdEgr.DataSource = davEgre
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEgre.Dispose()
            dasEgre.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' For each employee row, reads the record through Leer_Emp and stores the composed full name
    ''' in column aNomc of tabEmp; nothing happens when davEmp is empty.
    ''' </summary>
    Private Sub carga_Vista()
        If davEmp.Count > 0 Then
            ' All seven connections share modstrcnnBDNom and stay open for the whole loop.
            ' Leer_Emp runs its reader on cnnBDNomEmp without opening it, so that connection must
            ' be open before the first call.
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()
            cnnBDNomDep.ConnectionString = modstrcnnBDNom
            cnnBDNomDep.Open()
            cnnBDNomPue.ConnectionString = modstrcnnBDNom
            cnnBDNomPue.Open()
            cnnBDNomCla.ConnectionString = modstrcnnBDNom
            cnnBDNomCla.Open()
            cnnBDNomGpo.ConnectionString = modstrcnnBDNom
            cnnBDNomGpo.Open()
            cnnBDNomCiu.ConnectionString = modstrcnnBDNom
            cnnBDNomCiu.Open()
            ' The loop count comes from davEmp, while each row is taken by position intI from the
            ' tabEmp table itself.
            For intI = 0 To davEmp.Count - 1
                Try
                    dr1 = dasEmp.Tables("tabEmp").Rows(intI)
                    Try
                        ' Assigning strCveEmp selects the employee that Leer_Emp reads. An error
                        ' on one row is shown and the loop moves on to the next employee.
                        strCveEmp = dr1.Item("aCve")
                        Leer_Emp()

                        Try
                            ' The first character of modVecNom picks the name order. With first
                            ' name F, paternal P and maternal M, "1" gives "P M F"; anything else,
                            ' including an empty setting, gives "F P M".
                            If Mid(modVecNom, 1, 1) = "1" Then
                                strNomCom = strPat.Trim & " " & strMat.Trim & " " & strNom.Trim
                            Else
                                strNomCom = strNom.Trim & " " & strPat.Trim & " " & strMat.Trim
                            End If
                        Catch ex As Exception
                            strNomCom = ""
                        End Try
                        ' Only the ends are trimmed: with an empty paternal surname the default
                        ' order yields "F  M" with two inner spaces. An employee that Leer_Emp did
                        ' not find leaves all three parts empty, so aNomc becomes "". The change
                        ' stays in the in-memory row.
                        dr1.Item("aNomc") = strNomCom.Trim
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Next
            ' Every connection opened before the loop is closed and disposed here, so carga_Vista
            ' holds them only for the length of the loop.
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
            cnnBDNomDep.Close()
            cnnBDNomDep.Dispose()
            cnnBDNomPue.Close()
            cnnBDNomPue.Dispose()
            cnnBDNomCla.Close()
            cnnBDNomCla.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
            cnnBDNomGpo.Close()
            cnnBDNomGpo.Dispose()
            cnnBDNomCiu.Close()
            cnnBDNomCiu.Dispose()
        End If
    End Sub
#End Region
#Region "Leer"
    ''' <summary>
    ''' Reads one NomEmp row for strCveEmp and copies its columns, by ordinal position within SELECT
    ''' *, into form and receptor fields. bolExisteEmp becomes True only when the whole record is
    ''' processed without an exception reaching the outer catch. cnnBDNomEmp must be open and have
    ''' no other open reader.
    ''' </summary>
    Private Sub Leer_Emp()
        Try
            Dim intSemanas As Integer
            ' These fields are cleared first, so a key with no row leaves them empty. The other
            ' fields are not reset and keep the previous employee's values in that case.
            mNombreReceptor = Space(80)
            bolExisteEmp = False
            strNom = ""
            strPat = ""
            strMat = ""
            mCtaBanEmp = ""
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = @Cve"
            cmdEmp = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            cmdEmp.Parameters.AddWithValue("@Cve", strCveEmp)
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand.Parameters.AddWithValue("@Cve", strCveEmp)
            darEmp = cmdEmp.ExecuteReader
            If darEmp.HasRows Then
                If darEmp.Read Then
                    ' Each column is read inside its own Try, so a NULL or an unreadable type
                    ' gives the fallback value for that field only and the remaining columns are
                    ' still read.
                    Try
                        strRfc = darEmp.GetString(1).Trim          ' RFC
                    Catch ex As Exception
                        strRfc = ""
                    End Try
                    mRfcReceptor = strRfc

                    Try
                        strNom = darEmp.GetString(3).Trim          ' Nombre Emp
                    Catch ex As Exception
                        strNom = ""
                    End Try
                    Try
                        strPat = darEmp.GetString(4).Trim          ' Paterno Emp
                    Catch ex As Exception
                        strPat = ""
                    End Try
                    Try
                        strMat = darEmp.GetString(5).Trim          ' Materno Emp
                    Catch ex As Exception
                        strMat = ""
                    End Try
                    ' Built in first-name order whatever modVecNom says and not trimmed, so a
                    ' missing maternal surname leaves a trailing space.
                    mNombreReceptor = (strNom & " " & strPat & " " & strMat)

                    Try
                        strDom = darEmp.GetString(6).Trim          ' Domicilio del trabajador
                    Catch ex As Exception
                        strDom = ""
                    End Try
                    mCalleReceptor = strDom

                    Try
                        strExt = darEmp.GetString(7).Trim          ' Numero externo del trabajador
                    Catch ex As Exception
                        strExt = ""
                    End Try
                    mNoExteriorReceptor = strExt

                    Try
                        strCol = darEmp.GetString(9).Trim          ' Colonia del trabajador
                    Catch ex As Exception
                        strCol = ""
                    End Try
                    mColoniaReceptor = strCol

                    Try
                        strCiu = darEmp.GetString(10).Trim          ' Ciudad, estado y país del trabajador
                    Catch ex As Exception
                        strCiu = ""
                    End Try
                    ' Leer_Ciu looks up strCveCiu. The city, state and country names it leaves in
                    ' strNomCiu, strNomEdo and strNomPai are copied next, and the city name serves
                    ' as both city and municipality.
                    strCveCiu = strCiu
                    Leer_Ciu()

                    mCiudadReceptor = strNomCiu

                    mMunicipioReceptor = strNomCiu
                    mEstadoReceptor = strNomEdo
                    mPaisReceptor = strNomPai
                    Try
                        strCp = darEmp.GetString(11).Trim          ' Codigo Postal del trabajador
                    Catch ex As Exception
                        strCp = ""
                    End Try
                    mCpReceptor = strCp

                    Try
                        mImssEmp = darEmp.GetString(15).Trim        ' Imss del Emp
                    Catch ex As Exception
                        mImssEmp = ""
                    End Try
                    Try
                        mCurpEmp = darEmp.GetString(16).Trim        ' CURP del Emp
                    Catch ex As Exception
                        mCurpEmp = ""
                    End Try
                    ' mPuestoEmp is cleared before the Try, so when column 17 cannot be read,
                    ' Leer_Pue is skipped and the position stays empty; the department below
                    ' follows the same pattern.
                    mPuestoEmp = ""
                    Try
                        strCvePue = darEmp.GetString(17).Trim
                        Leer_Pue()

                        mPuestoEmp = strNomPue      ' Nombre del Puesto
                    Catch ex As Exception
                        strCvePue = ""
                    End Try
                    mDeptoEmp = ""
                    Try
                        strCveDep = darEmp.GetString(18).Trim
                        Leer_Dep()

                        mDeptoEmp = strNomDep       ' Nombre de la departamento
                    Catch ex As Exception
                        strCveDep = ""
                    End Try

                    Try
                        mCtaBanEmp = darEmp.GetString(22).Trim        ' Cuenta bancaria del Emp
                    Catch ex As Exception
                        mCtaBanEmp = ""
                    End Try

                    ' Forma de pago de salario
                    Try
                        strCmbTra = darEmp.GetString(23).Trim
                    Catch ex As Exception
                        strCmbTra = "0"        ' Efectivo
                    End Try

                    ' Tipo de contrato
                    Try
                        strCmbPla = darEmp.GetString(24).Trim
                    Catch ex As Exception
                        strCmbPla = "0"
                    End Try
                    ' Val gives 0 for non-numeric text. An index outside the combo's items throws
                    ' here without a local catch, which ends the read in the outer catch with
                    ' bolExisteEmp still False. The visible combo selection changes for each
                    ' employee read.
                    cmbPla.SelectedIndex = Val(strCmbPla)
                    mTipoContEmp = cmbPla.SelectedItem

                    ' Tipo de Jornada
                    Try
                        strCmbTur = darEmp.GetString(26).Trim
                    Catch ex As Exception
                        strCmbTur = "0"
                    End Try
                    cmbTur.SelectedIndex = Val(strCmbTur)
                    mTipoJorEmp = cmbTur.SelectedItem
                    ' Maps the shift combo index to a two-digit code: index 2 gives "03", while
                    ' index -1 (from a stored "-1") or any index above 7 gives "99".
                    Select Case cmbTur.SelectedIndex

                        Case 0
                            strTipoJorEmp = "01"        ' Diurna
                        Case 1
                            strTipoJorEmp = "02"        ' Nocturna 
                        Case 2
                            strTipoJorEmp = "03"        ' Mixta
                        Case 3
                            strTipoJorEmp = "04"        ' Por hora 
                        Case 4
                            strTipoJorEmp = "05"        ' Reducida  
                        Case 5
                            strTipoJorEmp = "06"        ' Continuada 
                        Case 6
                            strTipoJorEmp = "07"        ' Partida 
                        Case 7
                            strTipoJorEmp = "08"        ' Por turnos 
                        Case Else
                            strTipoJorEmp = "99"        ' Otra jornada 
                    End Select
                    ' Periodo de pago de Sueldo
                    Try
                        strCmbUni = darEmp.GetString(31).Trim
                    Catch ex As Exception
                        strCmbUni = "0"        ' Unidad de pago Diaria
                    End Try

                    ' Base de Cotizacion
                    Try
                        strCmbBas = darEmp.GetString(33).Trim
                    Catch ex As Exception
                        strCmbBas = "0"        ' Base de Cotizacion
                    End Try

                    ' Salario Mensual del Emp
                    Try
                        decSuePer = darEmp.GetDecimal(34)
                    Catch ex As Exception
                        decSuePer = 0
                    End Try
                    ' Salario Diario Integrado del Emp
                    Try
                        decSueInt = darEmp.GetDecimal(35)
                    Catch ex As Exception
                        decSueInt = 0
                    End Try
                    mSalDiaIntEmp = Format(decSueInt, "##0.00")

                    ' decSueDia is not read from the record. For base "0" the value it holds on
                    ' entry is formatted; for base "1" the per-period salary is formatted and also
                    ' copied into decSueDia. Any other code leaves mSalBasCotAporEmp unchanged.
                    ' "##0.00" turns 1234.5 into "1234.50" and 0 into "0.00".
                    Select Case strCmbBas
                        Case "0" ' Diaria     
                            mSalBasCotAporEmp = Format(decSueDia, "##0.00")        ' Diaria
                        Case "1" ' Mensual       
                            mSalBasCotAporEmp = Format(decSuePer, "##0.00")        ' Mensual
                            decSueDia = decSuePer
                    End Select

                    ' Fecha del ingreso del Emp.
                    Try
                        datFecIng = darEmp.GetDateTime(36)   ' Fecha del ingreso del Empleado
                    Catch ex As Exception
                        datFecIng = Now
                    End Try
                    strFecIng = datFecIng.ToShortDateString
                    ' Counts whole weeks from the hire date through datFec2, counting both days. A
                    ' hire 20 days before datFec2 gives (20+1)/7 = 3, so "P3W". A hire 3 days
                    ' before gives 4/7, truncated to 0, so the day branch yields "P4D". A missing
                    ' hire date falls back to Now, which gives "P1D" when datFec2 is today.
                    intSemanas = CInt(Fix((DateDiff(DateInterval.Day, datFecIng.Date, datFec2.Date) + 1) / 7))

                    If intSemanas > 0 Then
                        mAntigEmp = Fix((DateDiff(DateInterval.Day, datFecIng.Date, datFec2.Date) + 1) / 7).ToString
                        strAntigEmp = "P" & mAntigEmp & "W"
                    Else
                        ' When datFec2 falls before the hire date, the count is negative: 10 days
                        ' earlier gives -10+1 = -9, so "P-9D".
                        mAntigEmp = Fix(DateDiff(DateInterval.Day, datFecIng.Date, datFec2.Date) + 1)
                        strAntigEmp = "P" & mAntigEmp & "D"
                    End If

                    Try
                        strCveCla = darEmp.GetString(43).Trim           ' Clave
                        Leer_Cla()
                    Catch ex As Exception
                        strCveCla = ""
                    End Try
                    Try
                        decIsptFavor = darEmp.GetDecimal(44)   ' ISPT a favor
                    Catch ex As Exception
                        decIsptFavor = 0
                    End Try
                    Try
                        decIsptSaldo = darEmp.GetDecimal(45)   ' ISPT a saldo
                    Catch ex As Exception
                        decIsptSaldo = 0
                    End Try

                    Try
                        strTipRegEmp = darEmp.GetString(54).Trim           ' Tipo de regimen del trabajador
                    Catch ex As Exception
                        strTipRegEmp = "02"           ' Asalariado
                    End Try

                    ' Leer_CatSat opens its own connection, so the catalog query can run while
                    ' darEmp is still open on cnnBDNomEmp. The key is concatenated into strCatSat
                    ' through PreparaStr instead of being passed as a parameter.
                    strCveSat = strTipRegEmp
                    strCatSat = "SELECT * FROM NomSatTipReg WHERE NomSatTipReg_Cve = " & PreparaStr(strCveSat)
                    Leer_CatSat()
                    mTipRegEmp = strDesSat

                    Try
                        mClabeEmp = darEmp.GetString(55).Trim
                    Catch ex As Exception
                        mClabeEmp = ""
                    End Try  ' CLABE

                    ' Tipo de contrato del trabajdador
                    Try
                        strTipCto = darEmp.GetString(62).Trim
                    Catch ex As Exception
                        strTipCto = "01"        ' Tipo de contrato
                    End Try

                    ' Estado del pais 
                    Try
                        strSatEntFed = darEmp.GetString(63).Trim
                    Catch ex As Exception
                        strSatEntFed = "BCN"        ' Clave del estado
                    End Try

                    ' Settings de vecnom dona al momemto de dar de alta a la persona.
                    Try
                        ' Not trimmed, so the character positions in the stored setting are kept;
                        ' the fallback is ten "0" characters.
                        strVecEmp = darEmp.GetString(64)
                    Catch ex As Exception
                        strVecEmp = StrDup(10, "0")        ' Vector de configuracion
                    End Try

                    ' Sobre el regimen fiscal.
                    Try
                        ' Characters 8 to 10 of the setting hold the fiscal regime, so the
                        ' ten-zero fallback yields "000", which the next line replaces with "605".
                        ' A setting shorter than 10 characters gives a shorter or empty result
                        ' without an exception, and only an exact "000" is replaced.
                        strRegFis = Mid(strVecEmp, 8, 3) ' Regimen Fiscal
                    Catch ex As Exception
                        strRegFis = "605"        ' Sueldos y Salarios
                    End Try
                    If strRegFis = "000" Then strRegFis = "605"
                    bolExisteEmp = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' Closing darEmp frees cnnBDNomEmp for the next employee's ExecuteReader in
            ' carga_Vista's loop; the connection itself stays open because carga_Vista opens and
            ' closes it.
            cmdEmp.Dispose()
            dapEmp.Dispose()
            darEmp.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Runs the SQL text that the caller placed in strCatSat on a connection opened and closed
    ''' within this call. It puts the trimmed second column of the first row in strDesSat and sets
    ''' bolExisteCatSat True.
    ''' </summary>
    Private Sub Leer_CatSat()
        Try
            bolExisteCatSat = False
            cnnBDNomCatSat.ConnectionString = modstrcnnBDNom
            cnnBDNomCatSat.Open()
            cmdCatSat = New SqlClient.SqlCommand(strCatSat, cnnBDNomCatSat)
            dapCatSat.SelectCommand = New SqlClient.SqlCommand(strCatSat, cnnBDNomCatSat)
            darCatSat = cmdCatSat.ExecuteReader
            ' strDesSat is cleared first, so a key with no catalog row leaves it empty.
            strDesSat = ""
            If darCatSat.HasRows Then
                If darCatSat.Read Then
                    Try
                        strDesSat = darCatSat.GetString(1).Trim
                    Catch ex As Exception
                        strDesSat = ""
                    End Try
                    bolExisteCatSat = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdCatSat.Dispose()
            dapCatSat.Dispose()
            ' The reader is closed before its connection, and the Nothing check covers a failure
            ' that happens before ExecuteReader has ever assigned a reader.
            If darCatSat IsNot Nothing Then darCatSat.Close()
            cnnBDNomCatSat.Close()
            cnnBDNomCatSat.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the stamp record for employee strCveEmp and folio strCveFol and keeps column 14 of
    ''' the first row in strUuid. cnnBDNomTim must already be open, because only ExecuteReader is
    ''' called on it here.
    ''' </summary>
    Private Sub Leer_TimbreFiscal()
        Try
            ' Only the flag is reset: strUuid keeps its previous value when no row matches, so the
            ' flag, not strUuid, shows whether this call found a record.
            bolExisteTimbre = False
            strTim = "SELECT * FROM NomTim WHERE NomTim_Emp = @Emp AND NomTim_Fol = @Fol"

            cmdTim = New SqlClient.SqlCommand(strTim, cnnBDNomTim)
            cmdTim.Parameters.AddWithValue("@Emp", strCveEmp)
            cmdTim.Parameters.AddWithValue("@Fol", strCveFol)
            dapTim.SelectCommand = New SqlClient.SqlCommand(strTim, cnnBDNomTim)
            dapTim.SelectCommand.Parameters.AddWithValue("@Emp", strCveEmp)
            dapTim.SelectCommand.Parameters.AddWithValue("@Fol", strCveFol)
            darTim = cmdTim.ExecuteReader
            If darTim.HasRows Then
                If darTim.Read Then
                    Try
                        strUuid = darTim.GetString(14).Trim  ' Folio del UUID
                    Catch ex As Exception
                        strUuid = ""
                    End Try

                    bolExisteTimbre = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdTim.Dispose()
            dapTim.Dispose()
            ' Closing the reader frees cnnBDNomTim for the next lookup and leaves the connection
            ' open for whoever opened it.
            darTim.Close()
        End Try
    End Sub
#End Region

End Class
