Imports System.Data.SqlClient

Partial Public Class frmNom_AltaEmpleados
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes the employee's NomAbm rows whose status is the "2" key and then records an audit
    ''' entry. It relies on values another routine leaves behind: intKont from Verifica_Registros,
    ''' strNomCom built by the toolbar handler, and decSueDia and decSueInt for the text.
    ''' </summary>
    Private Sub Borrar_Registros()

        ' Produces an eight-digit year-month-day string from the date part of dtpFecMod, with no
        ' separators.
        strFecModG = Format(dtpFecMod.Value.Date, "yyyyMMdd") 'Asegura formato de Fecha

        Try

            strEmp = "DELETE NomAbm WHERE NomAbm_Sta = " & _
            PreparaStr("2") & _
            " AND NomAbm_Emp = " & _
            PreparaStr(txtEmp.Text)
            ' The delete text is placed both on dapEmp.DeleteCommand and in strDatos before
            ' Actualiza_datos is called.
            dapEmp.DeleteCommand = New SqlClient.SqlCommand(strEmp, cnnBDNom)
            strDatos = strEmp
            Actualiza_datos()
            ' strTipo and strActividad are both assigned before Registra_seguridad is called.
            strTipo = "B"

            ' Wages use the "#,##0.00" format, so 1234.5 appears as "1,234.50" in the activity
            ' text.
            strActividad = "Baja de " & _
            intKont.ToString & _
            " modificaciones de salario integrado del empleado:" & _
            txtEmp.Text & "  " & _
            strNomCom & "  " & _
            "Pue:" & _
            txtPue.Text & "  " & _
            "SueDia:" & _
            Format(decSueDia, "#,##0.00") & "  " & _
            "SueInt:" & _
            Format(decSueInt, "#,##0.00")

            ' Mid is 1-based, so a 230-character text keeps characters 1 through 200 and drops the
            ' last 30.
            If Len(strActividad) > 200 Then
                strActividad = Mid(strActividad, 1, 200)
            End If

            Registra_seguridad()

            Beep()

        Catch Err As Exception

            MessageBox.Show(Err.Message)

        Finally

            ' The adapter is disposed in Finally, so it is released whether the delete succeeded
            ' or an error was shown.
            dapEmp.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Counts the employee's NomAbm rows with the "2" status on its own connection and leaves the
    ''' count in intKont. The toolbar handler reads intKont to decide whether to offer deletion, and
    ''' Borrar_Registros puts it in the audit text.
    ''' </summary>
    Private Sub Verifica_Registros()
        'Verifica registros faltantes insertados en SQL (Estado<>1) para informar cuantos se borraron y revisar debajo

        Try

            cnnBDNomFec.ConnectionString = modstrcnnBDNom
            cnnBDNomFec.Open()

            strNom = "SELECT Count(NomAbm_Con) FROM NomAbm " & _
            " WHERE NomAbm_Sta = " & _
            PreparaStr("2") & _
            " AND NomAbm_Emp = " & _
            PreparaStr(txtEmp.Text)

            cmdNom = New SqlClient.SqlCommand(strNom, cnnBDNomFec)

            Try

                ' Any failure of the scalar query sets intKont to 0, so the caller reports that no
                ' records were found.
                intKont = cmdNom.ExecuteScalar

            Catch Err As Exception

                intKont = 0

            End Try

        Catch Err As Exception

            MessageBox.Show(Err.Message)

        Finally

            ' The connection is closed and disposed on every call, which is why the connection
            ' string is assigned again at the start.
            cmdNom.Dispose()
            cnnBDNomFec.Close()
            cnnBDNomFec.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Builds an integrated daily wage. It sums the employee's bimonthly amounts, separates the sum
    ''' of the variable concepts and spreads it over the days of the period as a variable daily
    ''' part. It adds that part to the daily wage, then adds the yearly bonus days and vacation
    ''' premium prorated over 365. The result is left in decSueIntBim, with seniority in intAnos and
    ''' intMeses.
    ''' </summary>
    Private Sub Calcular_SalInt()

        ' The three opens are outside the Try, so a failed open goes to the caller and none of the
        ' closes at the end run.
        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()

        cnnBDNom2.ConnectionString = modstrcnnBDNom
        cnnBDNom2.Open()

        cnnBDTabVacAgu.ConnectionString = modstrcnnBDNom
        cnnBDTabVacAgu.Open()

        ' This must run before the loop below, which walks davConIng and the tabConIng table that
        ' it fills.
        Carga_ConIng()

        decIngGravAnt = 0

        strBim = "02"

        ' Pads to two characters, so "2" becomes "02". The padded key is then wrapped in a
        ' parenthesised NomNom_Bim condition that is appended to every SUM query below.
        strBim = StrDup(2 - Len(strBim.Trim), "0") & strBim.Trim
        strBim = "(NomNom_Bim = " & PreparaStr(strBim) & ")" 'Pares o nones

        Definir_Fechas()

        strFecModG = Format(dtpFecMod.Value.Date, "yyyyMMdd") 'Asegura formato de Fecha
        strFecActG = Format(Today.Date, "yyyyMMdd") 'Asegura formato de Fecha

        Try

            strClave = txtEmp.Text
            strNom = CType(txtNom, TextBox).Text.Trim
            strPat = CType(txtPat, TextBox).Text.Trim
            strMat = CType(txtMat, TextBox).Text.Trim
            ' The three name parts are joined with no separator between them.
            strNomC = strNom & strPat & strMat

            ' The text is converted implicitly to Decimal. Non-numeric text throws, which skips
            ' straight to the outer Catch and leaves every result below uncomputed.
            decSueDia = CType(txtSuePer, TextBox).Text
            decSueInt = CType(txtSueInt, TextBox).Text

            datFecIng = dtpFecIng.Value.Date

            strPue = txtPue.Text

            'Leer sueldo bimestral (IngGravTot)
            strSum = "SELECT SUM(NomNom_Ext) FROM NomNom " & _
            "WHERE NomNom_Emp = " & PreparaStr(strClave) & _
            " AND NomNom_Tip = " & PreparaStr("0") & _
            " AND NomNom_Sta = " & PreparaStr("1") & _
            " AND " & strBim

            cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)

            Try

                ' When no rows match, SUM returns NULL and the conversion to Decimal throws, so
                ' the bimonthly total becomes 0.
                decIngBimTot = cmdSum.ExecuteScalar

            Catch Err As Exception

                decIngBimTot = 0

            End Try

            decIngBimVar = 0 'Se inicializa el av bim de percepciones variables del bimestre

            ' For each concept row whose aIng column is "1", the same sum is taken but restricted
            ' to that concept's aPos. The partial sums add up in decIngBimVar.
            For intJ = 0 To davConIng.Count - 1

                Try

                    dr3 = dasConIng.Tables("tabConIng").Rows(intJ)

                Catch Err As Exception

                End Try

                Try

                    ' aPos is read as text and also converted to an integer. A missing or
                    ' non-numeric value gives "" and 0.
                    strPos = dr3("aPos")
                    intPos = strPos

                Catch Err As Exception

                    strPos = ""
                    intPos = 0

                End Try

                Try

                    strVar = dr3("aIng")

                Catch Err As Exception

                    strVar = ""

                End Try

                ' The reset means a concept not marked "1" adds 0 to the running total.
                decIngTem = 0 'Se inicializa variable temporal de sumatoria del bim por cpto var

                If strVar = "1" Then

                    strSum = "SELECT SUM(NomNom_Ext) FROM NomNom " & _
                    "WHERE NomNom_Emp = " & PreparaStr(strClave) & _
                    " AND NomNom_Tip = " & PreparaStr("0") & _
                    " AND NomNom_Pos = " & PreparaStr(strPos) & _
                    " AND NomNom_Sta = " & PreparaStr("1") & _
                    " AND " & strBim

                    cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)

                    Try

                        decIngTem = cmdSum.ExecuteScalar

                    Catch Err As Exception

                        decIngTem = 0

                    End Try

                End If

                decIngBimVar += decIngTem 'Suma de bim por cpto var

            Next intJ 'Fin For intJ = 0 To davConIng.Count - 1

            ' For example, 12000 in total with 2000 variable gives 10000 net.
            decIngBimNet = decIngBimTot - decIngBimVar 'Sueldo bimestral neto

            ' Counts both ends of the period, so equal start and end dates give 1 and a 59-day
            ' difference gives 60.
            intDias = DateDiff(DateInterval.Day, datFec1, datFec2, FirstDayOfWeek.Sunday, _
            FirstWeekOfYear.Jan1) + 1

            If intDias > 0 Then

                ' For example, 2000 over 60 days is 33.333, rounded to 33.33. A count of zero or
                ' less gives a variable part of 0 and avoids dividing by zero.
                decSueDiaVar = Math.Round(decIngBimVar / intDias, 2) 'Sueldo diario variable

            Else

                decSueDiaVar = 0

            End If

            ' For example, a daily wage of 300 plus 33.33 variable gives 333.33.
            decSueIntBim = decSueDia + decSueDiaVar

            'Antiguedad en años

            intAnosAnt = Fix(DateDiff(DateInterval.Day, datFecIng, datFec2, FirstDayOfWeek.Sunday, _
            FirstWeekOfYear.Jan1) / 365)

            ' Seniority is whole 365-day blocks since hiring, so 1000 days gives 2. It is then
            ' padded to "02" to serve as the key for the vacation table.
            strAnos = StrDup(2 - Len(intAnosAnt.ToString.Trim), "0") & intAnosAnt.ToString.Trim

            'Antiguedad en meses

            intMesAnt = DateDiff(DateInterval.Month, datFecIng, datFec2, _
            FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)

            ' Must follow strAnos being set and cnnBDTabVacAgu being opened. The routine reads
            ' both and leaves the connection open.
            Leer_TabVacAgu()

            'Sueldo integrado bimestral

            decAguBim = (decSueIntBim * decDiasAgu)
            ' With 333.33, 15 bonus days, 12 vacation days and a premium factor of 0.25: 4999.95 +
            ' 999.99 = 5999.94. Divided by 365 that is 16.438, rounded to 16.44, for an integrated
            ' wage of 349.77.
            decVacBim = (decSueIntBim * decDiasVac) * decPriVac
            decTem = Math.Round((decVacBim + decAguBim) / 365, 2)

            decSueIntBim += decTem

            ' Splits the month count into years and months, so 40 months gives 3 years and 4
            ' months.
            intAnos = Fix(intMesAnt / 12)
            intMeses = intMesAnt - (intAnos * 12)

        Catch err As Exception

            MessageBox.Show(err.Message)

        End Try

        ' These closes sit after the Try, so they still run when an error inside it was caught and
        ' shown.
        cnnBDTabVacAgu.Close()
        cnnBDTabVacAgu.Dispose()

        cnnBDNom.Close()
        cnnBDNom.Dispose()

        cnnBDNom2.Close()
        cnnBDNom2.Dispose()

    End Sub

    ''' <summary>
    ''' Fills tabConIng with the vwCon rows whose aCve matches the "0" key and exposes them through
    ''' davConIng. Calcular_SalInt reads the rows through both the view and the dataset after this
    ''' Finally has run.
    ''' </summary>
    Private Sub Carga_ConIng()

        'Carga conceptos para SDI

        Try

            dasConIng.Clear()

            cnnBDConIng.ConnectionString = modstrcnnBDNom
            cnnBDConIng.Open()

            strConIng = "SELECT * FROM vwCon WHERE aCve = " & _
            PreparaStr("0")

            dapConIng.SelectCommand = New SqlClient.SqlCommand(strConIng, cnnBDConIng)

            dasConIng = New DataSet()
            dapConIng.Fill(dasConIng, "tabConIng")

            datConIng = dasConIng.Tables("tabConIng")

            If dasConIng IsNot Nothing Then 'Oficial

                davConIng = New DataView()
                davConIng = dasConIng.Tables("tabConIng").DefaultView

            End If

        Catch Err As Exception

            MessageBox.Show(Err.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            dapConIng.Dispose()
            dasConIng.Dispose()
            cnnBDConIng.Close()
            cnnBDConIng.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Looks up bonus days, vacation days and vacation premium for the seniority key in strAnos. It
    ''' uses cnnBDTabVacAgu, which the caller must have opened and which is left open.
    ''' </summary>
    Private Sub Leer_TabVacAgu()

        ' The three values are reset first, so a missing row or a failed read adds nothing to the
        ' integrated wage.
        decDiasVac = 0 'Inicializar dias vac en cero
        decDiasAgu = 0
        decPriVac = 0

        'Leer tabla de vacaciones y aguinaldo
        Try

            strTabVacAgu = "SELECT * FROM vwVac " & _
            " WHERE aCve = " & _
            PreparaStr(strAnos)

            cmdTabVacAgu = New SqlClient.SqlCommand(strTabVacAgu, cnnBDTabVacAgu)
            dapTabVacAgu.SelectCommand = New SqlClient.SqlCommand(strTabVacAgu, cnnBDTabVacAgu)
            darTabVacAgu = cmdTabVacAgu.ExecuteReader

            If darTabVacAgu.HasRows AndAlso darTabVacAgu.Read Then

                Try

                    ' Columns are read by position (2, 3 and 4), so reordering the view's columns
                    ' changes which values are used. Each read is guarded separately, so a NULL
                    ' affects only its own value.
                    decDiasVac = darTabVacAgu.GetDecimal(2)

                Catch Err As Exception

                    decDiasVac = 0

                End Try

                Try

                    decDiasAgu = darTabVacAgu.GetDecimal(3)

                Catch Err As Exception

                    decDiasAgu = 0

                End Try

                Try

                    decPriVac = darTabVacAgu.GetDecimal(4)

                Catch Err As Exception

                    decPriVac = 0

                End Try

            End If

        Catch Err As Exception

            MessageBox.Show(Err.Message)

        Finally

            dapTabVacAgu.Dispose()
            dasTabVacAgu.Dispose()
            ' The reader is closed so the caller's connection is free for further commands.
            darTabVacAgu.Close()

        End Try

    End Sub

    Private Sub Definir_Fechas()

    End Sub

    ''' <summary>
    ''' Reads column 28 of the NomIms row with the "0001" key into mdecToEm. The event code
    ''' multiplies it by mdecUma to get the cap on the integrated wage. It opens and disposes
    ''' cnnBDNom on its own.
    ''' </summary>
    Private Sub Leer_PorcImss()

        'Leer tabla con porcentajes de Imss para cálculo de % ISR a tasa efectiva
        Try

            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            strIms = "SELECT * FROM NomIms " & _
            "WHERE NomIms_Cve = " & _
            PreparaStr("0001")

            cmdIms = New SqlClient.SqlCommand(strIms, cnnBDNom)
            dapIms.SelectCommand = New SqlClient.SqlCommand(strIms, cnnBDNom)
            darIms = cmdIms.ExecuteReader

            ' When no row is found, mdecToEm keeps whatever value it already held.
            If darIms.HasRows AndAlso darIms.Read Then

                Try

                    mdecToEm = darIms.GetDecimal(28)

                Catch Err As Exception

                    mdecToEm = 0

                End Try

            End If

        Catch Err As Exception

            MessageBox.Show(Err.Message)

        Finally

            cmdIms.Dispose()
            dapIms.Dispose()
            darIms.Close()

            cnnBDNom.Close()
            cnnBDNom.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Looks up strCveSat in the catalog chosen by intSel. It sets bolExisteCatSat and puts the
    ''' trimmed column-1 description in strDesSat. Callers must set intSel and strCveSat first and
    ''' then read both outputs.
    ''' </summary>
    Private Sub Leer_CatSat()

        Try

            ' Cleared before anything can fail, so a connection or query error reads as "not
            ' found" to the caller.
            bolExisteCatSat = False

            cnnBDNomCatSat.ConnectionString = modstrcnnBDNom
            cnnBDNomCatSat.Open()

            Asignar_strCatSat()

            cmdCatSat = New SqlClient.SqlCommand(strCatSat, cnnBDNomCatSat)
            dapCatSat.SelectCommand = New SqlClient.SqlCommand(strCatSat, cnnBDNomCatSat)
            darCatSat = cmdCatSat.ExecuteReader

            If darCatSat.HasRows AndAlso darCatSat.Read Then

                Try

                    ' A NULL description still counts as found, with an empty label.
                    strDesSat = darCatSat.GetString(1).Trim

                Catch Err As Exception

                    strDesSat = ""

                End Try

                bolExisteCatSat = True

            End If

        Catch Err As Exception

            MessageBox.Show(Err.Message)

        Finally

            cmdCatSat.Dispose()
            dapCatSat.Dispose()
            ' The reader may never have been created if the open or the query failed, hence the
            ' check.
            If darCatSat IsNot Nothing Then darCatSat.Close()

            cnnBDNomCatSat.Close()
            cnnBDNomCatSat.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Maps intSel to a catalog table: 1 gives NomSatTipReg, 2 NomSatEntFed, 3 NomSatRegFis and 4
    ''' NomSatTipCto. Any other value leaves strCatSat as the previous call set it.
    ''' </summary>
    Private Sub Asignar_strCatSat()

        Select Case intSel

            Case 1

                strCatSat = "SELECT * FROM NomSatTipReg " & _
                "WHERE NomSatTipReg_Cve = " & _
                PreparaStr(strCveSat)

            Case 2

                strCatSat = "SELECT * FROM NomSatEntFed " & _
                "WHERE NomSatEntFed_Cve = " & _
                PreparaStr(strCveSat)

            Case 3

                strCatSat = "SELECT * FROM NomSatRegFis " & _
                "WHERE NomSatRegFis_Cve = " & _
                PreparaStr(strCveSat)

            Case 4

                strCatSat = "SELECT * FROM NomSatTipCto " & _
                "WHERE NomSatTipCto_Cve = " & _
                PreparaStr(strCveSat)

        End Select

    End Sub

    ''' <summary>
    ''' mSelCatSat tells the search dialog which catalog to show. An empty mCveCatSat afterwards
    ''' means no choice. Otherwise setting the text runs the TextChanged lookup when it fills
    ''' MaxLength.
    ''' </summary>
    Private Sub ConsultarTipoRegimenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarTipoRegimenToolStripMenuItem.Click

        Dim NuevoFrmConsultarCatalogosSat As frmNom_ConsultarCatalogosSat

        NuevoFrmConsultarCatalogosSat = New frmNom_ConsultarCatalogosSat
        mSelCatSat = 1
        NuevoFrmConsultarCatalogosSat.ShowDialog()

        If mCveCatSat = "" Then

            txtTipReg.Focus()

        Else

            txtTipReg.Text = mCveCatSat
            txtRfc.Focus()

        End If

    End Sub

    Private Sub txtTipReg_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTipReg.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then

            ' Left-pads with zeros to two characters, so "5" becomes "05". If that reaches
            ' MaxLength, TextChanged then runs the lookup.
            strCveSat = StrDup(2 - Len(txtTipReg.Text.Trim), "0") & txtTipReg.Text.Trim
            txtTipReg.Text = strCveSat

        End If

    End Sub

    Private Sub txtTipReg_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTipReg.KeyPress

        ' Enter, Tab and Escape are swallowed. Any other key that is neither a digit nor a control
        ' character is dropped.
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then

            e.Handled = True

        ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then

            e.Handled = True

        End If

    End Sub

    Private Sub txtTipReg_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTipReg.KeyUp

        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then

            ' Up or Escape cancels the whole entry instead of moving to a previous field.
            Proceso_cancelar()

        End If

    End Sub

    Private Sub txtTipReg_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTipReg.TextChanged

        If Len(txtTipReg.Text) = txtTipReg.MaxLength Then

            strCveSat = txtTipReg.Text.Trim
            intSel = 1
            Leer_CatSat()

            If bolExisteCatSat Then

                ' With no contract type entered yet, any existing régimen is accepted without the
                ' pairing check.
                If txtTipCto.Text = "" Then 'Si el tipo de contrato aún no se ha capturado

                    lblTipReg.Text = strDesSat
                    ErrorProv.SetError(txtTipReg, "")

                    Me.txtRfc.Focus()

                Else

                    ' Codes compare as text, so the two-digit form matters: "04" < "05", but "5"
                    ' would sort after "05". A régimen below "05" is accepted with a contract
                    ' below "09", and one at or above "05" with a contract at or above "09". For
                    ' example, "02" with "01" passes, while "09" with "01" sets the error. The
                    ' description label is filled either way.
                    Select Case txtTipReg.Text

                        Case Is < "05"

                            Select Case txtTipCto.Text 'Se validan los dos

                                Case Is < "09"

                                    lblTipReg.Text = strDesSat
                                    ErrorProv.SetError(txtTipReg, "")
                                    Me.txtRfc.Focus()

                                Case Else

                                    lblTipReg.Text = strDesSat
                                    Beep()
                                    ErrorProv.SetError(txtTipReg, _
                                    "Sólo se permite 05-11 Y 99, porque el tipo de contrato es " & txtTipCto.Text)
                                    Me.txtTipReg.Focus()

                            End Select

                        Case Else

                            Select Case txtTipCto.Text 'Se validan los dos

                                Case Is < "09"

                                    lblTipReg.Text = strDesSat
                                    Beep()
                                    ErrorProv.SetError(txtTipReg, _
                                    "Sólo se permite 02-04, porque el tipo de contrato es " & txtTipCto.Text)
                                    Me.txtTipReg.Focus()

                                Case Else

                                    lblTipReg.Text = strDesSat
                                    ErrorProv.SetError(txtTipReg, "")
                                    Me.txtRfc.Focus()

                            End Select

                    End Select

                End If

            Else

                lblTipReg.Text = ""
                Beep()
                ErrorProv.SetError(txtTipReg, "No existe el tipo de régimen")
                Me.txtTipReg.Focus()

            End If

        End If

    End Sub

    Private Sub txtTipCto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTipCto.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then

            strCveSat = StrDup(2 - Len(txtTipCto.Text.Trim), "0") & txtTipCto.Text.Trim
            txtTipCto.Text = strCveSat

        End If

    End Sub

    Private Sub txtTipCto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTipCto.KeyPress

        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then

            e.Handled = True

        ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then

            e.Handled = True

        End If

    End Sub

    Private Sub txtTipCto_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTipCto.KeyUp

        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then

            ' Up or Escape moves back to cmbEdoCiv.
            cmbEdoCiv.Focus()

        End If

    End Sub

    Private Sub txtTipCto_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTipCto.TextChanged

        If Len(txtTipCto.Text) = txtTipCto.MaxLength Then

            strCveSat = txtTipCto.Text.Trim
            intSel = 4
            Leer_CatSat()

            If bolExisteCatSat Then

                ' Mirrors the régimen check from the contract side. An empty régimen is always
                ' accepted: "" < "05" as text for contracts below "09", and Case "" matches for
                ' the rest.
                Select Case txtTipCto.Text

                    Case Is < "09"

                        Select Case txtTipReg.Text

                            Case Is < "05"

                                lblTipCto.Text = strDesSat
                                ErrorProv.SetError(txtTipCto, "")
                                Me.txtCtaBcoDesp.Focus()

                            Case Else

                                lblTipCto.Text = strDesSat
                                Beep()
                                ErrorProv.SetError(txtTipCto, _
                                "Sólo se permite 09,10 Y 99, porque el tipo de régimen es " & txtTipReg.Text)
                                Me.txtTipCto.Focus()

                        End Select

                    Case Else

                        Select Case txtTipReg.Text

                            Case "" 'Si el tipo de régimen aún no se ha capturado

                                lblTipCto.Text = strDesSat
                                ErrorProv.SetError(txtTipCto, "")
                                Me.txtCtaBcoDesp.Focus()

                            Case Is < "05"

                                lblTipCto.Text = strDesSat
                                Beep()
                                ErrorProv.SetError(txtTipCto, _
                                "Sólo se permite 01-08, porque el tipo de régimen es " & txtTipReg.Text)
                                Me.txtTipCto.Focus()

                            Case Else

                                lblTipCto.Text = strDesSat
                                ErrorProv.SetError(txtTipCto, "")
                                Me.txtCtaBcoDesp.Focus()

                        End Select

                End Select

            Else

                lblTipCto.Text = ""
                Beep()
                ErrorProv.SetError(txtTipCto, "No existe el tipo de contrato")
                Me.txtTipCto.Focus()

            End If

        End If

    End Sub

    Private Sub ConsultarTipoDeContratoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarTipoDeContratoToolStripMenuItem.Click

        Dim NuevoFrmConsultarCatalogosSat As frmNom_ConsultarCatalogosSat

        NuevoFrmConsultarCatalogosSat = New frmNom_ConsultarCatalogosSat
        ' Same flow as the régimen search, with catalog 4. Focus moves on to txtRfc after the key
        ' is placed.
        mSelCatSat = 4
        NuevoFrmConsultarCatalogosSat.ShowDialog()

        If mCveCatSat = "" Then

            txtTipCto.Focus()

        Else

            txtTipCto.Text = mCveCatSat
            txtRfc.Focus()

        End If

    End Sub

    Private Sub ConsultarEstadosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarEstadosToolStripMenuItem.Click

        Dim NuevoFrmConsultarCatalogosSat As frmNom_ConsultarCatalogosSat2

        ' Uses the second search dialog with catalog 2 and calls Proceso_Estado directly. If the
        ' key also fills MaxLength, TextChanged runs the same lookup a second time.
        NuevoFrmConsultarCatalogosSat = New frmNom_ConsultarCatalogosSat2
        mSelCatSat = 2
        NuevoFrmConsultarCatalogosSat.ShowDialog()

        If mCveCatSat = "" Then

            cstrNombreEstado.Focus()

        Else

            cstrNombreEstado.Text = mCveCatSat
            Proceso_Estado()

        End If

    End Sub

    Private Sub cstrNombreEstado_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cstrNombreEstado.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then

            ' Enter or Down looks up the text as typed, with no zero padding.
            Proceso_Estado()

        End If

    End Sub

    Private Sub cstrNombreEstado_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cstrNombreEstado.KeyPress

    End Sub

    Private Sub cstrNombreEstado_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cstrNombreEstado.KeyUp

        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then

            Me.txtRfc.Focus()

        End If

    End Sub

    Private Sub cstrNombreEstado_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cstrNombreEstado.TextChanged

        If Len(cstrNombreEstado.Text) = cstrNombreEstado.MaxLength Then

            Proceso_Estado()

        End If

    End Sub

    ''' <summary>
    ''' Checks the state key against catalog 2, shows its description in lblEdo and moves to txtNom.
    ''' On a miss it leaves focus in the box and shows an error.
    ''' </summary>
    Private Sub Proceso_Estado()

        strCveSat = cstrNombreEstado.Text.Trim
        intSel = 2
        Leer_CatSat()

        If bolExisteCatSat Then

            lblEdo.Text = strDesSat
            ErrorProv.SetError(cstrNombreEstado, "")
            Me.txtNom.Focus()

        Else

            lblEdo.Text = ""
            Beep()
            ErrorProv.SetError(cstrNombreEstado, "No existe el estado")
            Me.cstrNombreEstado.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Fills the fiscal-régimen combo with a fixed list. The Load handler selects index 2 right
    ''' after this runs, so inserting or reordering entries changes the default item.
    ''' </summary>
    Private Sub Carga_Combos()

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
        cmbRegFis.Visible = True

    End Sub

End Class
