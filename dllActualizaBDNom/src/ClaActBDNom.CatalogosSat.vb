' Seeds catalog tables (NomSatBan, NomSatPer, NomSatDed, NomEsp, NomCon) and reads and checks a
' version vector stored in NomVersion. The methods pass data through shared class fields, not
' parameters: a caller sets fields such as strCve, strDes or strVersion, a writer builds SQL text
' with PreparaStr, and the text goes through strCdx and strDatos to an executor.
' Actualiza_datosNom opens and closes cnnBDNom itself, while Actualiza_datosNom2 expects the
' connection to be open already, so the Alta_* methods open once, insert every row and then close.
' Most executors discard exceptions, so only methods that set bolError report a failure.
Imports System.Data.SqlClient
Partial Public Class ClaActBDNom

    ''' <summary>
    ''' Sets bolError from strVector, which Leer_TablaVersion fills, so that method must run first.
    ''' The check passes only when exactly 47 of the first 100 characters are "1".
    ''' </summary>
    Private Sub Validar_Version()
        intVer = 0
        intI = 1
        ' Mid returns an empty string past the end of strVector, so a vector shorter than 100
        ' characters just counts fewer "1" flags; for example, 46 flags gives bolError = True.
        Do
            If Mid(strVector, intI, 1) = "1" Then
                intVer = intVer + 1
            End If
            intI = intI + 1
        Loop While intI <= 100
        If intVer <> 47 Then
            bolError = True
        Else
            bolError = False
        End If
    End Sub


    ''' <summary>
    ''' Loads the first column of the first NomVersion row into strVector, trimmed. bolError is True
    ''' when the table is empty or when the query or read throws, for example when that column holds
    ''' NULL and GetString fails.
    ''' </summary>
    Private Sub Leer_TablaVersion()
        Try
            ' The connection string is set again before each Open, so this method does not depend
            ' on state left by an earlier call.
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strVersion = "SELECT * FROM NomVersion"
            cmdVersion = New SqlCommand(strVersion, cnnBDNom)
            darVersion = cmdVersion.ExecuteReader()
            If darVersion.HasRows Then
                If darVersion.Read() Then
                    bolError = False
                    strVector = darVersion.GetString(0).Trim()
                End If
            Else
                bolError = True
            End If
        Catch ex As System.Exception
            bolError = True
        Finally
            cmdVersion.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Runs whatever statement the caller left in strVersion as a non-query on its own connection.
    ''' bolError is False only if the statement ran without an exception.
    ''' </summary>
    Private Sub Actualiza_BDNom()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdVersion = New SqlCommand(strVersion, cnnBDNom)
            dapVersion.InsertCommand = New SqlCommand(strVersion, cnnBDNom)
            cmdVersion.ExecuteNonQuery()
            bolError = False
        Catch ex As System.Exception
            bolError = True
        Finally
            dapVersion.Dispose()
            cmdVersion.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Turns a value into a SQL literal for the concatenated statements. Blank or whitespace-only
    ''' input becomes the unquoted keyword NULL. Any other input has its single quotes doubled, is
    ''' trimmed and is wrapped in quotes, so " O'Neil " becomes 'O''Neil'. A Nothing argument throws
    ''' at Trim.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim() = "" Then
            PreparaStr = "NULL"
            Exit Function
        End If
        ' Quotes are doubled before the value is wrapped, so an embedded quote cannot end the
        ' literal early.
        strValor = Replace(strValor, "'", "''")
        PreparaStr = "'" & strValor.Trim() & "'"
    End Function

    ''' <summary>
    ''' Inserts four fixed NomEsp rows, one per Grabar_ConEsp call, and then resets NomPrm_MetCal.
    ''' Each block sets the shared fields Grabar_ConEsp reads before calling it, so the order of
    ''' assignment and call matters.
    ''' </summary>
    Private Sub Crear_TabConEsp()
        'SUELDO POR 7MO DIA
        strTip = "0"
        strCve = "02"
        strDesc = "7MO DIA"
        strVecPos = "0105060000"
        decPremio = 0
        ' Empty strVecHrs and strVecFac reach PreparaStr as blanks and are stored as NULL, not as
        ' empty strings.
        strVecHrs = ""
        strVecFac = ""
        Grabar_ConEsp()

        'PREMIO EXTRA
        strTip = "0"
        strCve = "25"
        strDesc = "PREMIO EXTRA"
        strVecPos = "0304000000"
        decPremio = 5.34D
        strVecHrs = ""
        strVecFac = ""
        Grabar_ConEsp()


        'PREMIO ASISTENCIA
        strTip = "0"
        strCve = "26"
        strDesc = "PREMIO ASISTENCIA"
        strVecPos = "0105060700"
        decPremio = 43.4D
        ' The hour and factor vectors are stored as single concatenated strings exactly as
        ' written; nothing here splits them.
        strVecHrs = "24.0033.0043.00"
        strVecFac = "0.400.601.00"
        Grabar_ConEsp()

        'DESPENSA
        strCve = "28"
        strDesc = "DESPENSA"
        strVecPos = "0105060700"
        decPremio = 106.12D
        strVecHrs = "24.0033.0043.00"
        strVecFac = "0.400.601.00"
        Grabar_ConEsp()

        'Actualización del método de cálculo
        strVersion = "UPDATE NomPrm SET NomPrm_MetCal = " & PreparaStr(CStr(0))
        Actualiza_BDNom()
    End Sub


    'Actualiza la Tabla
    Private Sub Grabar_ConEsp()
        Try
            strCdx = "INSERT INTO NomEsp VALUES (" & _
            PreparaStr(strTip) & "," & _
            PreparaStr(strCve) & "," & _
            PreparaStr(strDesc) & "," & _
            PreparaStr(strVecPos) & "," & _
            PreparaStr(CStr(decPremio)) & "," & _
            PreparaStr(strVecHrs) & "," & _
            PreparaStr(strVecFac) & _
            ")"
            ' PARA PROCESAR EL COMANDO
            dapCdx.InsertCommand = New SqlCommand(strCdx, cnnBDNom)
            strDatos = strCdx
            ' Actualiza_datosNom opens its own connection, so cnnBDNom must be closed when this
            ' runs. Any failure is discarded by both this Try and the executor's.
            Actualiza_datosNom()
        Catch ex As System.Exception
        Finally
            dapCdx.Dispose()
            ' Beeps once per row attempted, whether or not the insert succeeded.
            Beep()
        End Try
    End Sub

    'Genera comando SQL
    Private Sub Grabar_Concepto()
        Try
            'GENERA COMANDO SQL
            strCdx = "INSERT INTO NomCon VALUES (" & _
            PreparaStr(strTip) & "," & _
            PreparaStr(strPos) & "," & _
            PreparaStr(strTip & strPos) & "," & _
            PreparaStr(strDes) & "," & _
            PreparaStr("0") & "," & _
            PreparaStr("0") & "," & _
              PreparaStr("0") & "," & _
              PreparaStr(CStr(1.0)) & "," & _
              PreparaStr(StrDup(100, "0")) & "," & _
              PreparaStr("0") & "," & _
              PreparaStr("00") & "," & _
              PreparaStr("0") & "," & _
              PreparaStr("0") & "," & _
              PreparaStr("0") & "," & _
              PreparaStr("0") & "," & _
              PreparaStr("0") & "," & _
              PreparaStr("0") & "," & _
              PreparaStr(CStr(0.0)) & "," & _
              PreparaStr(CStr(0.0)) & "," & _
              PreparaStr(strCve) & _
            ")"
            ' PARA PROCESAR EL COMANDO
            dapCdx.InsertCommand = New SqlCommand(strCdx, cnnBDNom)
            strDatos = strCdx
            Actualiza_datosNom()
        Catch ex As System.Exception
        Finally
            dapCdx.Dispose()
        End Try
    End Sub

    'Actualiza la Tabla
    Private Sub Grabar_Tabla()
        Try
            ' PARA PROCESAR EL COMANDO
            dapDatos.InsertCommand = New SqlCommand(strDatos, cnnBDNom)
            Actualiza_datosNom2()
        Catch ex As System.Exception
        Finally
            dapDatos.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Runs strDatos as a non-query on cnnBDNom without opening it. Any exception, including one
    ''' from a closed connection, is discarded silently.
    ''' </summary>
    Private Sub Actualiza_datosNom2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
            'Aquí se ejecuta el query
        Catch ex As System.Exception
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Loads the bank catalog into NomSatBan on one open connection. Each loop pass builds strCdx
    ''' from one array slot and runs it through Alta_Registro. Because a failed row is discarded
    ''' there, a duplicate or rejected row does not stop the loop.
    ''' </summary>
    Private Sub Alta_BancosSat()
        cnnBDNom.ConnectionString = modstrcnnBDNom

        cnnBDNom.Open()
        Call Asignar_Bancos()
        ' intI is a shared field, so any method called inside this loop that also uses intI would
        ' change the loop's position.
        For intI = 1 To intMaxBan
            strCdx = "INSERT INTO NomSatBan VALUES (" & _
            PreparaStr(strCveBS(intI)) & "," & _
            PreparaStr(strDesBS(intI)) & _
            ")"
            Alta_Registro()
        Next
        cnnBDNom.Close()
        cmdDatos.Dispose()
    End Sub

    ''' <summary>
    ''' Opens cnnBDNom, runs strDatos and closes it again. Use this executor when the connection is
    ''' closed. Called while cnnBDNom is already open, it fails at the connection-string assignment
    ''' or at Open, and that failure is discarded.
    ''' </summary>
    Private Sub Actualiza_datosNom()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
            'Aquí se ejecuta el query
        Catch ex As System.Exception
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Copies strCdx into strDatos and runs it on the already open connection. This is the per-row
    ''' step for all the Alta_* methods.
    ''' </summary>
    Private Sub Alta_Registro()
        Try
            ' PARA PROCESAR EL COMANDO
            dapCdx.InsertCommand = New SqlCommand(strCdx, cnnBDNom)
            strDatos = strCdx
            Actualiza_datosNom2()
        Catch ex As System.Exception
        Finally
            dapCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as Alta_BancosSat for the perception catalog: one connection, intMaxPer rows
    ''' from the strCvePerS and strDesPerS arrays, each inserted through Alta_Registro.
    ''' </summary>
    Private Sub Alta_PercepcionesSat()
        cnnBDNom.ConnectionString = modstrcnnBDNom

        cnnBDNom.Open()
        Call Asignar_Percepciones()
        For intI = 1 To intMaxPer
            strCdx = "INSERT INTO NomSatPer VALUES (" & _
            PreparaStr(strCvePerS(intI)) & "," & _
            PreparaStr(strDesPerS(intI)) & _
            ")"
            Alta_Registro()
        Next
        cnnBDNom.Close()
        cmdDatos.Dispose()
    End Sub
    ''' <summary>
    ''' Same pattern for the deduction catalog, inserting intMaxDed rows from strCveDedS and
    ''' strDesDedS into NomSatDed.
    ''' </summary>
    Private Sub Alta_DeduccionesSat()
        cnnBDNom.ConnectionString = modstrcnnBDNom

        cnnBDNom.Open()
        Call Asignar_Deducciones()
        For intI = 1 To intMaxDed
            strCdx = "INSERT INTO NomSatDed VALUES (" & _
            PreparaStr(strCveDedS(intI)) & "," & _
            PreparaStr(strDesDedS(intI)) & _
            ")"
            Alta_Registro()
        Next
        cnnBDNom.Close()
        cmdDatos.Dispose()
    End Sub

    ''' <summary>
    ''' Inserts a single NomSatDed row from strCve and strDes, which the caller must set first. It
    ''' opens and closes its own connection around the insert.
    ''' </summary>
    Private Sub Alta_DeduccionesSat2()
        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()
        strCdx = "INSERT INTO NomSatDed VALUES (" & _
        PreparaStr(strCve) & "," & _
        PreparaStr(strDes) & _
        ")"
        Alta_Registro()
        cnnBDNom.Close()
        cmdDatos.Dispose()
    End Sub

    ''' <summary>
    ''' Single-row version for NomSatPer, using the caller's strCve and strDes the same way as
    ''' Alta_DeduccionesSat2.
    ''' </summary>
    Private Sub Alta_PercepcionesSat2()
        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()
        strCdx = "INSERT INTO NomSatPer VALUES (" & _
        PreparaStr(strCve) & "," & _
        PreparaStr(strDes) & _
        ")"
        Alta_Registro()
        cnnBDNom.Close()
        cmdDatos.Dispose()
    End Sub

    ''' <summary>
    ''' Fills slots 1 to 92 with code and description pairs, and rows are inserted in slot order,
    ''' not code order: slot 92 holds "670" after "902". The loop bound comes from intMaxBan, not
    ''' from this list.
    ''' </summary>
    Private Sub Asignar_Bancos()
        strCveBS(1) = "002"
        strDesBS(1) = "BANAMEX"
        strCveBS(2) = "006"
        strDesBS(2) = "BANCOMEXT"
        strCveBS(3) = "009"
        strDesBS(3) = "BANOBRAS"
        strCveBS(4) = "012"
        strDesBS(4) = "BBVA BANCOMER"
        strCveBS(5) = "014"
        strDesBS(5) = "SANTANDER"
        strCveBS(6) = "019"
        strDesBS(6) = "BANJERCITO"
        strCveBS(7) = "021"
        strDesBS(7) = "HSBC"
        strCveBS(8) = "030"
        strDesBS(8) = "BAJIO"
        strCveBS(9) = "032"
        strDesBS(9) = "IXE"
        strCveBS(10) = "036"
        strDesBS(10) = "INBURSA"
        strCveBS(11) = "037"
        strDesBS(11) = "INTERACCIONES"
        strCveBS(12) = "042"
        strDesBS(12) = "MIFEL"
        strCveBS(13) = "044"
        strDesBS(13) = "SCOTIABANK"
        strCveBS(14) = "058"
        strDesBS(14) = "BANREGIO"
        strCveBS(15) = "059"
        strDesBS(15) = "INVEX"
        strCveBS(16) = "060"
        strDesBS(16) = "BANSI"
        strCveBS(17) = "062"
        strDesBS(17) = "AFIRME"
        strCveBS(18) = "072"
        strDesBS(18) = "BANORTE"
        strCveBS(19) = "102"
        strDesBS(19) = "THE ROYAL BANK"
        strCveBS(20) = "103"
        strDesBS(20) = "AMERICAN EXPRESS"
        strCveBS(21) = "106"
        strDesBS(21) = "BAMSA"
        strCveBS(22) = "108"
        strDesBS(22) = "TOKYO"
        strCveBS(23) = "110"
        strDesBS(23) = "JP MORGAN"
        strCveBS(24) = "112"
        strDesBS(24) = "BMONEX"
        strCveBS(25) = "113"
        strDesBS(25) = "VE PR MAS"
        strCveBS(26) = "116"
        strDesBS(26) = "ING"
        strCveBS(27) = "124"
        strDesBS(27) = "DEUTSCHE"
        strCveBS(28) = "126"
        strDesBS(28) = "CREDIT SUISSE"
        strCveBS(29) = "127"
        strDesBS(29) = "AZTECA"
        strCveBS(30) = "128"
        strDesBS(30) = "AUTOFIN"
        strCveBS(31) = "129"
        strDesBS(31) = "BARCLAYS"
        strCveBS(32) = "130"
        strDesBS(32) = "COMPARTAMOS"
        strCveBS(33) = "131"
        strDesBS(33) = "BANCO FAMSA"
        strCveBS(34) = "132"
        strDesBS(34) = "BMULTIVA"
        strCveBS(35) = "133"
        strDesBS(35) = "ACTINVER"
        strCveBS(36) = "134"
        strDesBS(36) = "WAL-MART"
        strCveBS(37) = "135"
        strDesBS(37) = "NAFIN"
        strCveBS(38) = "136"
        strDesBS(38) = "INTERBANCO"
        strCveBS(39) = "137"
        strDesBS(39) = "BANCOPPEL"
        strCveBS(40) = "138"
        strDesBS(40) = "ABC CAPITAL"
        strCveBS(41) = "139"
        strDesBS(41) = "UBS BANK"
        strCveBS(42) = "140"
        strDesBS(42) = "CONSUBANCO"
        strCveBS(43) = "141"
        strDesBS(43) = "VOLKSWAGEN"
        strCveBS(44) = "143"
        strDesBS(44) = "CIBANCO"
        strCveBS(45) = "145"
        strDesBS(45) = "BBASE"
        strCveBS(46) = "166"
        strDesBS(46) = "BANSEFI"
        strCveBS(47) = "168"
        strDesBS(47) = "HIPOTECARIA FEDERAL"
        strCveBS(48) = "600"
        strDesBS(48) = "MONEXCB"
        strCveBS(49) = "601"
        strDesBS(49) = "GBM"
        strCveBS(50) = "602"
        strDesBS(50) = "MASARI"
        strCveBS(51) = "605"
        strDesBS(51) = "VALUE"
        strCveBS(52) = "606"
        strDesBS(52) = "ESTRUCTURADORES"
        strCveBS(53) = "607"
        strDesBS(53) = "TIBER"
        strCveBS(54) = "608"
        strDesBS(54) = "VECTOR"
        strCveBS(55) = "610"
        strDesBS(55) = "B&B"
        strCveBS(56) = "614"
        strDesBS(56) = "ACCIVAL"
        strCveBS(57) = "615"
        strDesBS(57) = "MERRIL LYNCH"
        strCveBS(58) = "616"
        strDesBS(58) = "FINAMEX"
        strCveBS(59) = "617"
        strDesBS(59) = "VALMEX"
        strCveBS(60) = "618"
        strDesBS(60) = "UNICA"
        strCveBS(61) = "619"
        strDesBS(61) = "MAPFRE"
        strCveBS(62) = "620"
        strDesBS(62) = "PROFUTURO"
        strCveBS(63) = "621"
        strDesBS(63) = "CB ACTINVER"
        strCveBS(64) = "622"
        strDesBS(64) = "OACTIN"
        strCveBS(65) = "623"
        strDesBS(65) = "SKANDIA"
        strCveBS(66) = "626"
        strDesBS(66) = "CBDEUTSCHE"
        strCveBS(67) = "627"
        strDesBS(67) = "ZURICH"
        strCveBS(68) = "628"
        strDesBS(68) = "ZURICHVI"
        strCveBS(69) = "629"
        strDesBS(69) = "SU CASITA"
        strCveBS(70) = "630"
        strDesBS(70) = "CB INTERCAM"
        strCveBS(71) = "631"
        strDesBS(71) = "CI BOLSA"
        strCveBS(72) = "632"
        strDesBS(72) = "BULLTICK CB"
        strCveBS(73) = "633"
        strDesBS(73) = "STERLING"
        strCveBS(74) = "634"
        strDesBS(74) = "FINCOMUN"
        strCveBS(75) = "636"
        strDesBS(75) = "HDI SEGUROS"
        strCveBS(76) = "637"
        strDesBS(76) = "ORDER"
        strCveBS(77) = "638"
        strDesBS(77) = "AKALA"
        strCveBS(78) = "640"
        strDesBS(78) = "CB JPMORGAN"
        strCveBS(79) = "642"
        strDesBS(79) = "REFORMA"
        strCveBS(80) = "646"
        strDesBS(80) = "STP"
        strCveBS(81) = "647"
        strDesBS(81) = "TELECOMM"
        strCveBS(82) = "648"
        strDesBS(82) = "EVERCORE"
        strCveBS(83) = "649"
        strDesBS(83) = "SKANDIA"
        strCveBS(84) = "651"
        strDesBS(84) = "SEGMTY"
        strCveBS(85) = "652"
        strDesBS(85) = "ASEA"
        strCveBS(86) = "653"
        strDesBS(86) = "KUSPIT"
        strCveBS(87) = "655"
        strDesBS(87) = "SOFIEXPRESS"
        strCveBS(88) = "656"
        strDesBS(88) = "UNAGRA"
        strCveBS(89) = "659"
        strDesBS(89) = "OPCIONES EMPRESARIALES DEL NOROESTE"
        strCveBS(90) = "901"
        strDesBS(90) = "CLS"
        strCveBS(91) = "902"
        strDesBS(91) = "INDEVAL"
        strCveBS(92) = "670"
        strDesBS(92) = "LIBERTAD"
    End Sub

    ''' <summary>
    ''' Fills slots 1 to 28 with three-digit codes "001" through "028" in order.
    ''' Alta_PercepcionesSat then inserts up to intMaxPer of them.
    ''' </summary>
    Private Sub Asignar_Percepciones()
        strCvePerS(1) = "001"
        strDesPerS(1) = "Sueldos, Salarios, Rayas y Jornales"
        strCvePerS(2) = "002"
        strDesPerS(2) = "Gratificación Anual (Aguinaldo)"
        strCvePerS(3) = "003"
        strDesPerS(3) = "Participación de los trabajores en la utilidades (PTU)"
        strCvePerS(4) = "004"
        strDesPerS(4) = "Reembolso de Gastos Médicos Dentales y Hospitalarios"
        strCvePerS(5) = "005"
        strDesPerS(5) = "Fondo de Ahorro"
        strCvePerS(6) = "006"
        strDesPerS(6) = "Caja de Ahorro"
        strCvePerS(7) = "007"
        strDesPerS(7) = "Vales"
        strCvePerS(8) = "008"
        strDesPerS(8) = "Ayudas"
        strCvePerS(9) = "009"
        strDesPerS(9) = "Contribuciones a Cargo del Trabajador Pagadas por el Patrón"
        strCvePerS(10) = "010"
        strDesPerS(10) = "Premios por puntualidad"
        strCvePerS(11) = "011"
        strDesPerS(11) = "Prima de Seguro de vida"
        strCvePerS(12) = "012"
        strDesPerS(12) = "Seguro de Gastos Médicos Mayores"
        strCvePerS(13) = "013"
        strDesPerS(13) = "Cuotas Sindicales Pagadas por el Patrón"
        strCvePerS(14) = "014"
        strDesPerS(14) = "Subsidios por incapacidad"
        strCvePerS(15) = "015"
        strDesPerS(15) = "Becas para trabajadores y/o hijos"
        strCvePerS(16) = "016"
        strDesPerS(16) = "Otros"
        strCvePerS(17) = "017"
        strDesPerS(17) = "Subsidio para el empleo"
        strCvePerS(18) = "018"
        strDesPerS(18) = "Fomento al primer empleo"
        strCvePerS(19) = "019"
        strDesPerS(19) = "Horas extra"
        strCvePerS(20) = "020"
        strDesPerS(20) = "Prima dominical"
        strCvePerS(21) = "021"
        strDesPerS(21) = "Prima vacacional"
        strCvePerS(22) = "022"
        strDesPerS(22) = "Prima por antiguedad"
        strCvePerS(23) = "023"
        strDesPerS(23) = "Pagos por separación"
        strCvePerS(24) = "024"
        strDesPerS(24) = "Seguro de retiro"
        strCvePerS(25) = "025"
        strDesPerS(25) = "Indemnizaciones"
        strCvePerS(26) = "026"
        strDesPerS(26) = "Reembolso por funeral"
        strCvePerS(27) = "027"
        strDesPerS(27) = "Cuotas por seguridad social pagadas por el patrón"
        strCvePerS(28) = "028"
        strDesPerS(28) = "Comisiones"
    End Sub

    ''' <summary>
    ''' Fills slots 1 to 21 with codes "001" through "021". Alta_DeduccionesSat then inserts up to
    ''' intMaxDed of them.
    ''' </summary>
    Private Sub Asignar_Deducciones()
        strCveDedS(1) = "001"
        strDesDedS(1) = "Seguridad social (IMSS)"
        strCveDedS(2) = "002"
        strDesDedS(2) = "ISR (ISPT)"
        strCveDedS(3) = "003"
        strDesDedS(3) = "Aportaciones a retiro, cesantía en edad avanzada y vejez"
        strCveDedS(4) = "004"
        strDesDedS(4) = "Otros"
        strCveDedS(5) = "005"
        strDesDedS(5) = "Aportaciones a fondo de vivienda"
        strCveDedS(6) = "006"
        strDesDedS(6) = "Decsuento por incapacidad"
        strCveDedS(7) = "007"
        strDesDedS(7) = "Pensión alimenticia"
        strCveDedS(8) = "008"
        strDesDedS(8) = "Renta"
        strCveDedS(9) = "009"
        strDesDedS(9) = "Prestamos provenientes del Fondo nacional de la Vivienda para los Trabajadores"
        strCveDedS(10) = "010"
        strDesDedS(10) = "Pago por credito de vivienda"
        strCveDedS(11) = "011"
        strDesDedS(11) = "Pago de abonos INFONACOT"
        strCveDedS(12) = "012"
        strDesDedS(12) = "Anticipo de salarios"
        strCveDedS(13) = "013"
        strDesDedS(13) = "Pagos hechos con exceso al trabajador"
        strCveDedS(14) = "014"
        strDesDedS(14) = "Errores"
        strCveDedS(15) = "015"
        strDesDedS(15) = "Pérdidas"
        strCveDedS(16) = "016"
        strDesDedS(16) = "Averías"
        strCveDedS(17) = "017"
        strDesDedS(17) = "Adquisicion de equipos producidos por la empresa o establecimiento"
        strCveDedS(18) = "018"
        strDesDedS(18) = "Cuotas para la constitución y fomento de sociedades cooperativas y de cajas de ahorro"
        strCveDedS(19) = "019"
        strDesDedS(19) = "Cuotas sindicales"
        strCveDedS(20) = "020"
        strDesDedS(20) = "Ausencia (Ausentismo)"
        strCveDedS(21) = "021"
        strDesDedS(21) = "Cuotas obrero patronales"
    End Sub


    'Borrar Tabla
    Private Sub Borrar_Tabla()
        Try
            dapNom.DeleteCommand = New SqlCommand(strNom, cnnBDNom)
            strDatos = strNom
            Actualiza_datosNom()
        Catch ex As System.Exception
        Finally
            dapNom.Dispose()
        End Try
    End Sub
End Class
