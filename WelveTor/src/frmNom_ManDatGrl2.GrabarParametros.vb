' Code-behind for a parameters form that edits the single payroll parameter record, NomPrm row
' '0001', with its fiscal and branch addresses, signing data and SAT invoice defaults.
' Carga_Combos fills the SAT combos, and the city lookup handlers call Leer_Ciudad through the
' shared key modCveCiu and then copy modCiu, modEdo and modPai into labels. Grabar_parametros
' copies every control into module-level variables and builds one UPDATE from them. Each value
' goes through PreparaStr, so blank fields become NULL. Leer_CatSat needs intSel and strCveSat set
' first, because Asignar_strCatSat picks its table from intSel.
Imports System.Data.SqlClient

Partial Public Class frmNom_ManDatGrl2
    Inherits System.Windows.Forms.Form

    'Parametros

    'Catalogo SAT

    'Ciudades

    Private Sub Grabar_parametros()
        Try

            ' Each control's trimmed text goes into a module-level variable before the SQL is
            ' built, so the statement below reads only those variables, never the controls. The
            ' txtCp value goes into both modCodPos and modCp.
            modDom = txtDom.Text.Trim
            modNomCom = txtNomCom.Text.Trim
            modNum = txtNum.Text.Trim
            modCol = txtCol.Text.Trim
            modCveCiu = txtCiu.Text.Trim
            modCodPos = txtCp.Text.Trim
            modCp = txtCp.Text.Trim
            modMun = txtMun.Text.Trim
            modRfc = txtRfc.Text.Trim

            ' State and country come from labels that the city lookup fills, not from typed input,
            ' so they hold whatever Leer_Ciudad last returned for the city.
            modEdo = lblEdo.Text.Trim
            modPai = lblPai.Text.Trim

            modFol = txtFol.Text.Trim
            modTel = txtTel.Text.Trim
            modEma = txtEma.Text.Trim
            modfax = txtFax.Text.Trim

            modImss = txtRegImss.Text.Trim
            modInf = txtRegInf.Text.Trim
            modNomRepLeg = txtNomRepLeg.Text.Trim
            modRfcRepLeg = txtRfcRepLeg.Text.Trim

            mDomExe = txtDomE.Text.Trim
            mNumExe = txtNumE.Text.Trim
            mColExe = txtColE.Text.Trim
            mExpEn = txtCiuE.Text.Trim
            mCpExe = txtCpE.Text.Trim
            mMunExe = txtMunE.Text.Trim
            mLugExp = txtLugExp.Text.Trim

            mFeSer = txtSer.Text.Trim
            mFeRutSel = lblSel.Text.Trim
            mFeSelPsw = txtPsw.Text.Trim
            mFeCer = lblCer.Text.Trim
            mFeNumCer = txtNumCer.Text.Trim
            mFeCadCer = lblCad.Text.Trim

            ' SelectedIndex is stored, not the code shown in the item text, and it is -1 when
            ' nothing is selected. Reordering the items in Carga_Combos changes what saved values
            ' mean.
            mintRegFis = cmbRegFis.SelectedIndex
            mintForPag = cmbForPag.SelectedIndex
            mintMetPag = cmbMetPag.SelectedIndex
            mintCondPago = cmbCondPago.SelectedIndex
            mintUsoCfdi = cmbUsoCfdi.SelectedIndex

            mCurpEmisor = txtCur.Text.Trim
            ' The issuer RFC reuses the company RFC read above, so both always hold the same value
            ' after a save.
            mRfcEmisor = modRfc

            ' Every value is quoted through PreparaStr, so empty fields are written as NULL. Combo
            ' indices become strings: choosing "03 Transferencia electrónica de fondos" (index 2)
            ' writes '2' into NomPrm_ForPag. For RegFis, Mid keeps the first three characters of
            ' mRegFis, so a value such as "601 General de Ley Personas Morales" gives '601'.
            strPrm = "UPDATE NomPrm SET " &
                    "NomPrm_Dom = " & PreparaStr(modDom) &
                    " ,NomPrm_Num = " & PreparaStr(modNum) &
                    " ,NomPrm_Col = " & PreparaStr(modCol) &
                    " ,NomPrm_Ciu = " & PreparaStr(modCveCiu) &
                    " ,NomPrm_Rfc = " & PreparaStr(modRfc) &
                    " ,NomPrm_FeSer = " & PreparaStr(mFeSer) &
                    " ,NomPrm_FeRutSel = " & PreparaStr(mFeRutSel) &
                    " ,NomPrm_FeSelPsw = " & PreparaStr(mFeSelPsw) &
                    " ,NomPrm_FeRutCer = " & PreparaStr(mFeCer) &
                    " ,NomPrm_FeNumCer = " & PreparaStr(mFeNumCer) &
                    " ,NomPrm_FeCadCer = " & PreparaStr(mFeCadCer) &
                    " ,NomPrm_Cp = " & PreparaStr(modCodPos) &
                    " ,NomPrm_Mun = " & PreparaStr(modMun) &
                    " ,NomPrm_CveCiu = " & PreparaStr(mExpEn) &
                    " ,NomPrm_LugExp = " & PreparaStr(mLugExp) &
                    " ,NomPrm_DomExe = " & PreparaStr(mDomExe) &
                    " ,NomPrm_NumExe = " & PreparaStr(mNumExe) &
                    " ,NomPrm_ColExe = " & PreparaStr(mColExe) &
                    " ,NomPrm_ExpEn = " & PreparaStr(mExpEn) &
                    " ,NomPrm_CpExe = " & PreparaStr(mCpExe) &
                    " ,NomPrm_MunExe = " & PreparaStr(mMunExe) &
                    " ,NomPrm_RegFis = " & PreparaStr(Mid(mRegFis, 1, 3)) &
                    " ,NomPrm_ForPag = " & PreparaStr(CStr(mintForPag)) &
                    " ,NomPrm_MetPag = " & PreparaStr(CStr(mintMetPag)) &
                    " ,NomPrm_CondPag = " & PreparaStr(CStr(mintCondPago)) &
                    " ,NomPrm_Fol = " & PreparaStr(modFol) &
                    " ,NomPrm_Tel = " & PreparaStr(modTel) &
                    " ,NomPrm_Fax = " & PreparaStr(modfax) &
                    " ,NomPrm_Ema = " & PreparaStr(modEma) &
                    " ,NomPrm_Ims = " & PreparaStr(modImss) &
                    " ,NomPrm_Inf = " & PreparaStr(modInf) &
                    " ,NomPrm_Zon = " & PreparaStr(modZon) &
                    " ,NomPrm_NomCom = " & PreparaStr(modNomCom) &
                    " ,NomPrm_NomRepLeg = " & PreparaStr(modNomRepLeg) &
                    " ,NomPrm_RfcRepLeg = " & PreparaStr(modRfcRepLeg) &
                    " ,NomPrm_EntFed = " & PreparaStr(modEntFed) &
                    " ,NomPrm_Curp = " & PreparaStr(mCurpEmisor) &
                    " ,NomPrm_RegFis2 = " & PreparaStr(CStr(mintRegFis)) &
                    " ,NomPrm_UsoCfdi = " & PreparaStr(CStr(mintUsoCfdi)) &
                    " WHERE NomPrm_Cve = " & PreparaStr("0001")

            ' The finished statement is attached to the adapter's UpdateCommand and also copied
            ' into strDatos before Actualiza_datos runs.
            dapPrm.UpdateCommand = New SqlCommand(strPrm, cnnBDNom)
            strDatos = strPrm
            Call Actualiza_datos()

            ' The beep is reached only when no step above threw, so it signals a completed save.
            Beep()

        Catch ex As Exception
            ' The exception is shown and rethrown, so the caller neither logs nor closes after a
            ' failed save.
            MessageBox.Show(ex.Message, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Throw
        Finally
            ' dapPrm is disposed on both the success path and the failure path.
            dapPrm.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Turns a value into a SQL literal for concatenation. Blank or whitespace-only input yields
    ''' the bare word NULL. Otherwise single quotes are doubled and the trimmed text is wrapped in
    ''' quotes, so O'Hara becomes 'O''Hara'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            PreparaStr = "NULL"
            Exit Function
        End If

        strValor = Replace(strValor, "'", "''")
        PreparaStr = "'" & strValor.Trim & "'"

    End Function

    Private Function ValidaCampos() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Fills MsgErr slots 0 through 7 with the validation messages, and callers pick a message by
    ''' index. The array must have at least eight slots.
    ''' </summary>
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub

    Private Sub dtpFec_ValueChanged(sender As Object, e As EventArgs) Handles dtpFec.ValueChanged
        ' Builds a yyyy-MM-dd text by left-padding month and day with zeros. Month 3 has length 1,
        ' so StrDup(1, "0") gives "03". Month 11 has length 2, so StrDup(0, "0") adds nothing.
        lblCad.Text = dtpFec.Value.Year.ToString & "-" & StrDup(2 - Len(dtpFec.Value.Month.ToString), "0") & dtpFec.Value.Month().ToString & "-" & StrDup(2 - Len(dtpFec.Value.Day.ToString), "0") & dtpFec.Value.Day().ToString
    End Sub

    ''' <summary>
    ''' Looks up the city whose key is in modCveCiu. It reads only the first row and fills modCiu,
    ''' modEdo and modPai from columns 1 to 3. bolExisteRegistro ends True only when a row was read.
    ''' </summary>
    Private Sub Leer_Ciudad()

        Try
            ' The flag is reset first, so a failed or empty lookup never reports the previous city
            ' as found.
            bolExisteRegistro = False

            cnnBDNomCiu.ConnectionString = modstrcnnBDNom
            cnnBDNomCiu.Open()

            strCiudades = "SELECT * FROM NomCiu WHERE NomCiu_Cve = @NomCiu_Cve"

            cmdCiudades = New SqlCommand(strCiudades, cnnBDNomCiu)
            ' A blank key is sent as DBNull, and under standard SQL comparison semantics the
            ' equality test then matches no row.
            cmdCiudades.Parameters.AddWithValue("@NomCiu_Cve", If(modCveCiu.Trim = "", CObj(DBNull.Value), modCveCiu.Trim))
            ' The adapter receives its own copy of the query and parameter, but the row is read
            ' through cmdCiudades' reader.
            dapCiudades.SelectCommand = New SqlCommand(strCiudades, cnnBDNomCiu)
            dapCiudades.SelectCommand.Parameters.AddWithValue("@NomCiu_Cve", If(modCveCiu.Trim = "", CObj(DBNull.Value), modCveCiu.Trim))
            darCiudades = cmdCiudades.ExecuteReader

            If darCiudades.HasRows Then
                If darCiudades.Read() Then
                    ' Each column is read in its own Try, so a NULL or non-string column blanks
                    ' only that field and the others are still read.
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
            ' Errors are shown and not rethrown, so callers carry on with whatever modCiu, modEdo
            ' and modPai held before the call.
            MessageBox.Show(ex.Message)
        Finally
            cmdCiudades.Dispose()
            dapCiudades.Dispose()
            ' The reader is closed only if ExecuteReader got as far as assigning it. The
            ' connection is then closed and disposed.
            If darCiudades IsNot Nothing Then darCiudades.Close()
            cnnBDNomCiu.Close()
            cnnBDNomCiu.Dispose()
        End Try

    End Sub

    Private Sub mncCiu_Click(sender As Object, e As EventArgs) Handles mncCiu.Click
        Call Proceso_consultarCiudades()
        txtCiu.Focus()
    End Sub

    Private Sub mncAltaCiudades_Click(sender As Object, e As EventArgs) Handles mncAltaCiudades.Click
        Dim frmAltaCiudades1 As New frmNom_AltaCiudades
        frmAltaCiudades1.ShowDialog()
        txtCiu.Focus()
    End Sub

    ''' <summary>
    ''' Opens the city lookup dialog and then reads modClaveCiudad. An empty value just returns
    ''' focus. Otherwise the key is placed in txtCiu and in modCveCiu, which Leer_Ciudad uses as its
    ''' search key, and the fiscal address labels are filled.
    ''' </summary>
    Private Sub Proceso_consultarCiudades()
        Dim frmConsultarCiudades1 As New frmNom_ConsultarCiudades
        frmConsultarCiudades1.ShowDialog()

        If modClaveCiudad = "" Then
            txtCiu.Focus()
        Else
            txtCiu.Text = modClaveCiudad
            modCveCiu = modClaveCiudad

            Call Leer_Ciudad()

            lblCiu.Text = modCiu.Trim
            lblEdo.Text = modEdo.Trim
            lblPai.Text = modPai.Trim
            txtCp.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Copies the fiscal address boxes into the branch address boxes. The branch city labels are
    ''' not looked up again, so they keep their earlier text.
    ''' </summary>
    Private Sub btnMismos_Click(sender As Object, e As EventArgs) Handles btnMismos.Click
        txtDomE.Text = txtDom.Text
        txtNumE.Text = txtNum.Text
        txtColE.Text = txtCol.Text
        txtCiuE.Text = txtCiu.Text
        txtCpE.Text = txtCp.Text
        txtMunE.Text = txtMun.Text

    End Sub

    ''' <summary>
    ''' Same flow as Proceso_consultarCiudades, but it fills the branch fields. It still overwrites
    ''' modCveCiu, which Grabar_parametros re-reads from txtCiu before saving.
    ''' </summary>
    Private Sub ConsultarCiudadesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConsultarCiudadesToolStripMenuItem.Click
        Dim frmConsultarCiudades1 As New frmNom_ConsultarCiudades
        frmConsultarCiudades1.ShowDialog()

        If modClaveCiudad = "" Then
            txtCiuE.Focus()
        Else
            txtCiuE.Text = modClaveCiudad
            modCveCiu = modClaveCiudad

            Call Leer_Ciudad()

            lblCiuE.Text = modCiu.Trim
            lblEdoE.Text = modEdo.Trim
            lblPaiE.Text = modPai.Trim
            txtCpE.Focus()
        End If
    End Sub

    Private Sub AltaDeCiudadesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AltaDeCiudadesToolStripMenuItem.Click
        Dim frmAltaCiudades1 As New frmNom_AltaCiudades
        frmAltaCiudades1.ShowDialog()
        txtCiuE.Focus()
    End Sub

    ''' <summary>
    ''' Looks up one SAT catalogue entry whose key is in strCveSat, in the table that intSel
    ''' selects. Column 1 becomes strDesSat and mDesRegFisSat, and bolExisteCatSat marks a hit.
    ''' </summary>
    Private Sub Leer_CatSat()

        Try

            bolExisteCatSat = False

            cnnBDNomCatSat.ConnectionString = modstrcnnBDNom
            cnnBDNomCatSat.Open()

            ' The query text must be chosen before the command is built, because the command takes
            ' strCatSat as it stands at this point.
            Call Asignar_strCatSat()

            cmdCatSat = New SqlCommand(strCatSat, cnnBDNomCatSat)
            cmdCatSat.Parameters.AddWithValue("@Cve", If(strCveSat.Trim = "", CObj(DBNull.Value), strCveSat.Trim))
            dapCatSat.SelectCommand = New SqlCommand(strCatSat, cnnBDNomCatSat)
            dapCatSat.SelectCommand.Parameters.AddWithValue("@Cve", If(strCveSat.Trim = "", CObj(DBNull.Value), strCveSat.Trim))
            darCatSat = cmdCatSat.ExecuteReader

            If darCatSat.HasRows() Then
                If darCatSat.Read() Then
                    Try
                        strDesSat = darCatSat.GetString(1).Trim
                    Catch ex As Exception
                        strDesSat = ""
                    End Try
                    mDesRegFisSat = strDesSat
                    bolExisteCatSat = True
                End If
            End If

        Catch ex As Exception
            ' Failures are shown and not rethrown, so bolExisteCatSat stays False and strDesSat
            ' keeps its old value.
            MessageBox.Show(ex.Message)
        Finally
            cmdCatSat.Dispose()
            dapCatSat.Dispose()
            If darCatSat IsNot Nothing Then darCatSat.Close()
            cnnBDNomCatSat.Close()
            cnnBDNomCatSat.Dispose()
        End Try

    End Sub

    Private Sub Asignar_strCatSat()
        Select Case intSel
            Case 1
                strCatSat = "SELECT * FROM NomSatTipReg WHERE NomSatTipReg_Cve = @Cve"
            Case 2
                strCatSat = "SELECT * FROM NomSatEntFed WHERE NomSatEntFed_Cve = @Cve"
            Case 3
                strCatSat = "SELECT * FROM NomSatRegFis WHERE NomSatRegFis_Cve = @Cve"
            Case 4
                strCatSat = "SELECT * FROM NomSatTipCto WHERE NomSatTipCto_Cve = @Cve"
        End Select
    End Sub

    ''' <summary>
    ''' Fills the SAT combos. Each combo clears its items first, so calling this again does not
    ''' duplicate entries.
    ''' </summary>
    Private Sub Carga_Combos()

        ' The payment-form codes are not contiguous, so the saved index differs from the code. "08
        ' Vales de despensa" sits at index 6, and "99 Por Definir" at index 20 is saved as '20'.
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

        cmbForPag.Visible = True

        cmbMetPag.Items.Clear()
        cmbMetPag.Items.Add("PUE Pago en una sola exhibición")
        cmbMetPag.Items.Add("PPD Pago en parcialidades o diferido")

        cmbMetPag.Visible = True


        ' The order here fixes the meaning of NomPrm_RegFis2. Index 0 is 601 and index 19 is 626.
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

        ' The CFDI use index saved to NomPrm_UsoCfdi follows this order: index 0 is G01 and the
        ' last index, 24, is CN01.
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
        cmbUsoCfdi.Visible = True

    End Sub


End Class
