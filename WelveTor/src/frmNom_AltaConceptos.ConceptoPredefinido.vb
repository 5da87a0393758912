' Fills the concept-entry form with preset payroll-concept values and lets the user pick and check
' a SAT key. Exhibe_ConceptoPredefinido resets the form-level str/dec fields to defaults and
' overwrites the ones that differ for the code in txtRen. It then calls Exhibe_concepto, which
' copies those fields into the combos and text boxes. The menu handler sets mTipRep from the
' selected tab, opens a lookup dialog and copies mCveSat into txtCveSat. Leer_ConceptoSAT checks
' that key against the NomSatPer or NomSatDed table, chosen by the same tab, and reports the
' result through bolClaveCon.
Partial Public Class frmNom_AltaConceptos
    Inherits System.Windows.Forms.Form


    Private Sub Exhibe_ConceptoPredefinido()

        ' These defaults apply to every preset, and each case below overwrites only the fields
        ' that differ. The string fields hold combo indexes that Exhibe_concepto converts to
        ' integers.
        strConcepto = "0"
        strSue = "0" : strDsue = "Diario"
        strMod = "0" : strDmod = "No"
        strTip = "0" : strDtip = "Valor"
        strFol = "00"
        strPtu = "0" : strDptu = "No"
        decFac = 1
        strDem = "0"
        strEspOpc = "0"
        strEspSue = "0"
        decEspPor = 0
        decEspFij = 0

        ' A code with no case below, such as "04", still resets the defaults above.
        ' Exhibe_concepto is not called for it, so the controls keep their previous contents.
        Select Case txtRen.Text

            Case "01"
                strRen = "01" : strCveSat = "001" : strDesc = "ORDINARIO"
                ' Cases up to "17" use unit index 0 ("Dias") and Hab index 0 ("Cantidad"), except
                ' "03", which uses hours.
                strUni = "0" : strDuni = "Dias" : strHab = "0" : strDhab = "Cantidad" : strIngVar = "0" : strDingVar = "No"
                Exhibe_concepto()
            Case "02"
                strRen = "02" : strCveSat = "001" : strDesc = "7MO DIA"
                strUni = "0" : strDuni = "Dias" : strHab = "0" : strDhab = "Cantidad" : strIngVar = "0" : strDingVar = "No"
                Exhibe_concepto()
            Case "03"
                strRen = "03" : strCveSat = "019" : strDesc = "HORAS EXTRAS"
                ' HORAS EXTRAS is the only preset with unit index 1 ("Horas"). It is also the only
                ' one below "18" with IngVar "1".
                strUni = "1" : strDuni = "Horas" : strHab = "0" : strDhab = "Cantidad" : strIngVar = "1" : strDingVar = "Si"
                Exhibe_concepto()
            Case "08"
                strRen = "08" : strCveSat = "005" : strDesc = "FONDO DE AHORRO"
                strUni = "0" : strDuni = "Dias" : strHab = "0" : strDhab = "Cantidad" : strIngVar = "0" : strDingVar = "No"
                Exhibe_concepto()
            Case "09"
                strRen = "09" : strCveSat = "006" : strDesc = "CAJA DE AHORRO"
                strUni = "0" : strDuni = "Dias" : strHab = "0" : strDhab = "Cantidad" : strIngVar = "0" : strDingVar = "No"
                Exhibe_concepto()
            Case "11"
                strRen = "11" : strCveSat = "002" : strDesc = "AGUINALDO"
                strUni = "0" : strDuni = "Dias" : strHab = "0" : strDhab = "Cantidad" : strIngVar = "0" : strDingVar = "No"
                Exhibe_concepto()
            Case "12"
                strRen = "12" : strCveSat = "003" : strDesc = "PTU"
                strUni = "0" : strDuni = "Dias" : strHab = "0" : strDhab = "Cantidad" : strIngVar = "0" : strDingVar = "No"
                Exhibe_concepto()
            Case "13"
                strRen = "13" : strCveSat = "020" : strDesc = "PRIMA DOMINICAL"
                strUni = "0" : strDuni = "Dias" : strHab = "0" : strDhab = "Cantidad" : strIngVar = "0" : strDingVar = "No"
                Exhibe_concepto()
            Case "14"
                strRen = "14" : strCveSat = "001" : strDesc = "VACACIONES"
                strUni = "0" : strDuni = "Dias" : strHab = "0" : strDhab = "Cantidad" : strIngVar = "0" : strDingVar = "No"
                Exhibe_concepto()
            Case "15"
                strRen = "15" : strCveSat = "021" : strDesc = "PRIMA VACACIONAL"
                strUni = "0" : strDuni = "Dias" : strHab = "0" : strDhab = "Cantidad" : strIngVar = "0" : strDingVar = "No"
                Exhibe_concepto()
            Case "16"
                strRen = "16" : strCveSat = "025" : strDesc = "INDEMNIZACION"
                strUni = "0" : strDuni = "Dias" : strHab = "0" : strDhab = "Cantidad" : strIngVar = "0" : strDingVar = "No"
                Exhibe_concepto()
            Case "17"
                strRen = "17" : strCveSat = "022" : strDesc = "PRIMA DE ANTIGUEDAD"
                strUni = "0" : strDuni = "Dias" : strHab = "0" : strDhab = "Cantidad" : strIngVar = "0" : strDingVar = "No"
                Exhibe_concepto()
            Case "18"
                strRen = "18" : strCveSat = "016" : strDesc = "COMPENSACION"
                ' From "18" on, presets use unit index 2 ("Unidad"). "18" keeps Hab at 0, while
                ' "21" and later codes use 1 ("Unitario").
                strUni = "2" : strDuni = "Unidad" : strHab = "0" : strDhab = "Cantidad" : strIngVar = "1" : strDingVar = "Si"
                Exhibe_concepto()
            Case "21"
                strRen = "21" : strCveSat = "028" : strDesc = "COMISIONES"
                strUni = "2" : strDuni = "Unidad" : strHab = "1" : strDhab = "Unitario" : strIngVar = "1" : strDingVar = "Si"
                Exhibe_concepto()
            Case "23"
                strRen = "23" : strCveSat = "016" : strDesc = "GRATIFICACION"
                strUni = "2" : strDuni = "Unidad" : strHab = "1" : strDhab = "Unitario" : strIngVar = "1" : strDingVar = "Si"
                Exhibe_concepto()
            Case "24"
                strRen = "24" : strCveSat = "016" : strDesc = "PRESTAMO"
                ' PRESTAMO is the only code from "21" up whose IngVar stays "0" ("No").
                strUni = "2" : strDuni = "Unidad" : strHab = "1" : strDhab = "Unitario" : strIngVar = "0" : strDingVar = "No"
                Exhibe_concepto()
            Case "25"
                strRen = "25" : strCveSat = "046" : strDesc = "HONORARIOS"
                strUni = "2" : strDuni = "Unidad" : strHab = "1" : strDhab = "Unitario" : strIngVar = "1" : strDingVar = "Si"
                Exhibe_concepto()
            Case "26"
                strRen = "26" : strCveSat = "016" : strDesc = "PREMIO ASISTENCIA"
                strUni = "2" : strDuni = "Unidad" : strHab = "1" : strDhab = "Unitario" : strIngVar = "1" : strDingVar = "Si"
                Exhibe_concepto()
            Case "27"
                strRen = "27" : strCveSat = "010" : strDesc = "PREMIO PUNTUALIDAD"
                strUni = "2" : strDuni = "Unidad" : strHab = "1" : strDhab = "Unitario" : strIngVar = "1" : strDingVar = "Si"
                Exhibe_concepto()
            Case "28"
                strRen = "28" : strCveSat = "007" : strDesc = "VALES DESPENSA"
                strUni = "2" : strDuni = "Unidad" : strHab = "1" : strDhab = "Unitario" : strIngVar = "1" : strDingVar = "Si"
                Exhibe_concepto()
            Case "29"
                strRen = "29" : strCveSat = "008" : strDesc = "AYUDA ALIMENTOS"
                strUni = "2" : strDuni = "Unidad" : strHab = "1" : strDhab = "Unitario" : strIngVar = "1" : strDingVar = "Si"
                Exhibe_concepto()
            Case "30"
                strRen = "30" : strCveSat = "007" : strDesc = "VALES RESTAURANTE"
                strUni = "2" : strDuni = "Unidad" : strHab = "1" : strDhab = "Unitario" : strIngVar = "1" : strDingVar = "Si"
                Exhibe_concepto()
            Case "31"
                strRen = "31" : strCveSat = "026" : strDesc = "AYUDA GASTOS FUNERAL"
                strUni = "2" : strDuni = "Unidad" : strHab = "1" : strDhab = "Unitario" : strIngVar = "1" : strDingVar = "Si"
                Exhibe_concepto()
            Case "32"
                strRen = "32" : strCveSat = "008" : strDesc = "AYUDA RENTA"
                strUni = "2" : strDuni = "Unidad" : strHab = "1" : strDhab = "Unitario" : strIngVar = "1" : strDingVar = "Si"
                Exhibe_concepto()
            Case "33"
                strRen = "33" : strCveSat = "008" : strDesc = "AYUDA ART ESCOLARES"
                strUni = "2" : strDuni = "Unidad" : strHab = "1" : strDhab = "Unitario" : strIngVar = "1" : strDingVar = "Si"
                Exhibe_concepto()
            Case "34"
                strRen = "34" : strCveSat = "008" : strDesc = "AYUDA ANTEOJOS"
                strUni = "2" : strDuni = "Unidad" : strHab = "1" : strDhab = "Unitario" : strIngVar = "1" : strDingVar = "Si"
                Exhibe_concepto()
            Case "35"
                strRen = "35" : strCveSat = "008" : strDesc = "AYUDA TRANSPORTE"
                strUni = "2" : strDuni = "Unidad" : strHab = "1" : strDhab = "Unitario" : strIngVar = "1" : strDingVar = "Si"
                Exhibe_concepto()
            Case "36"
                strRen = "36" : strCveSat = "015" : strDesc = "BECAS"
                strUni = "2" : strDuni = "Unidad" : strHab = "1" : strDhab = "Unitario" : strIngVar = "1" : strDingVar = "Si"
                Exhibe_concepto()
            Case "37"
                strRen = "37" : strCveSat = "011" : strDesc = "PRIMA SEGURO DE VIDA"
                strUni = "2" : strDuni = "Unidad" : strHab = "1" : strDhab = "Unitario" : strIngVar = "1" : strDingVar = "Si"
                Exhibe_concepto()
            Case "38"
                strRen = "38" : strCveSat = "007" : strDesc = "VALES GASOLINA"
                strUni = "2" : strDuni = "Unidad" : strHab = "1" : strDhab = "Unitario" : strIngVar = "1" : strDingVar = "Si"
                Exhibe_concepto()
            Case "39"
                strRen = "39" : strCveSat = "007" : strDesc = "VALES ROPA"
                strUni = "2" : strDuni = "Unidad" : strHab = "1" : strDhab = "Unitario" : strIngVar = "1" : strDingVar = "Si"
                Exhibe_concepto()
            Case "40"
                strRen = "40" : strCveSat = "016" : strDesc = "VIATICOS"
                strUni = "2" : strDuni = "Unidad" : strHab = "1" : strDhab = "Unitario" : strIngVar = "1" : strDingVar = "Si"
                Exhibe_concepto()
            Case "41"
                strRen = "41" : strCveSat = "012" : strDesc = "GASTOS MEDICOS MAYORES"
                strUni = "2" : strDuni = "Unidad" : strHab = "1" : strDhab = "Unitario" : strIngVar = "1" : strDingVar = "Si"
                Exhibe_concepto()
            Case "42"
                strRen = "42" : strCveSat = "004" : strDesc = "REEMBOLSO MED DENT HOSP"
                strUni = "2" : strDuni = "Unidad" : strHab = "1" : strDhab = "Unitario" : strIngVar = "1" : strDingVar = "Si"
                Exhibe_concepto()
            Case "43"
                strRen = "43" : strCveSat = "013" : strDesc = "CUOTA SINDICAL"
                strUni = "2" : strDuni = "Unidad" : strHab = "1" : strDhab = "Unitario" : strIngVar = "1" : strDingVar = "Si"
                Exhibe_concepto()
            Case "44"
                strRen = "44" : strCveSat = "014" : strDesc = "SUBSIDIO INCAPACIDAD"
                strUni = "2" : strDuni = "Unidad" : strHab = "1" : strDhab = "Unitario" : strIngVar = "1" : strDingVar = "Si"
                Exhibe_concepto()

        End Select

    End Sub

    Private Sub ConsultarConceptosSATToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConsultarConceptosSATToolStripMenuItem.Click
        ' Tab index 0 gives mTipRep 2 and index 1 gives 3. Any other index leaves mTipRep as it
        ' was before the dialog opens.
        Select Case cmbTab.SelectedIndex
            Case 0
                mTipRep = 2
            Case 1
                mTipRep = 3
        End Select

        Try
            ' Using disposes the dialog once ShowDialog returns. mCveSat is read only afterwards,
            ' as the value left behind when the dialog closed.
            Using forma As New frmNom_ConsultarConSat
                forma.ShowDialog()
            End Using

            ' An empty mCveSat means no key was chosen, so focus returns to the key box for manual
            ' entry. Otherwise the key is copied in and focus moves on to the unit combo.
            If mCveSat = "" Then
                txtCveSat.Focus()
                Exit Try
            Else
                txtCveSat.Text = mCveSat
                cmbUni.Focus()
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Leer_ConceptoSAT()
        Try
            ' Reset first so that a lookup that finds no row, or one that throws, leaves the flag
            ' False.
            bolClaveCon = False

            ' A connection is opened on every call and is closed and disposed in Finally. The
            ' method therefore keeps no open connection between calls.
            cnnBDNomSat.ConnectionString = modstrcnnBDNom
            cnnBDNomSat.Open()
            '' se determina que tabla de SAt se usa
            Select Case cmbTab.SelectedIndex
                ' Index 0 searches NomSatPer and index 1 searches NomSatDed. Any other index keeps
                ' whatever query strSat held from an earlier call.
                Case 0
                    strSat = "SELECT * FROM NomSatPer WHERE NomSatPer_Cve = @Cve"
                Case 1
                    strSat = "SELECT * FROM NomSatDed WHERE NomSatDed_Cve = @Cve"
            End Select

            cmdSat = New SqlClient.SqlCommand(strSat, cnnBDNomSat)
            ' The key is passed as a string parameter from txtCveSat, so its text is never spliced
            ' into the SQL.
            cmdSat.Parameters.AddWithValue("@Cve", txtCveSat.Text)
            dapSat.SelectCommand = New SqlClient.SqlCommand(strSat, cnnBDNomSat)

            darSat = cmdSat.ExecuteReader
            ' Only whether a row exists matters here, and no column is read. One matching row is
            ' enough to set bolClaveCon to True.
            If darSat.HasRows Then
                If darSat.Read Then bolClaveCon = True
            End If

        Catch ex As Exception
            ' Errors are shown as a message box. Because of the reset above, bolClaveCon stays
            ' False in that case.
            MessageBox.Show(ex.Message)
        Finally
            ' Finally releases the command, the adapter and the reader before closing and
            ' disposing the connection. The reader is closed while its connection is still open.
            cmdSat.Dispose()
            dapSat.Dispose()
            darSat.Close()
            cnnBDNomSat.Close()
            cnnBDNomSat.Dispose()
        End Try
    End Sub

    Private Sub Exhibe_concepto()

        ' Trim removes padding that the stored description may carry before it is displayed.
        txtDesc.Text = strDesc.Trim

        ' Each index string is implicitly converted to an Integer. For example, strUni "2" selects
        ' index 2. A non-numeric or out-of-range value throws; the handler then selects index 0
        ' and writes "0" back, so the field and the combo agree afterwards.
        Try : cmbUni.SelectedIndex = strUni : Catch ex As Exception : cmbUni.SelectedIndex = 0 : strUni = "0" : End Try
        Try : cmbSue.SelectedIndex = strSue : Catch ex As Exception : cmbSue.SelectedIndex = 0 : strSue = "0" : End Try
        Try : cmbHab.SelectedIndex = strHab : Catch ex As Exception : cmbHab.SelectedIndex = 0 : strHab = "0" : End Try

        ' Four decimals are always shown, so decFac 1 displays as "1.0000" and 2.5 as "2.5000".
        txtFac.Text = Format$(decFac, "##0.0000")

        Try : cmbTip.SelectedIndex = strTip : Catch ex As Exception : cmbTip.SelectedIndex = 0 : strTip = "0" : End Try
        ' strFol "00" converts to index 0, and its fallback writes "00" back rather than "0". This
        ' keeps the two-digit form used elsewhere in this file.
        Try : cmbFol.SelectedIndex = strFol : Catch ex As Exception : cmbFol.SelectedIndex = 0 : strFol = "00" : End Try

        ' A nonzero type with folio index 0 is moved to folio 1 and "01". Every preset sets strTip
        ' "0", so this applies only when another caller has set strTip before calling.
        If cmbTip.SelectedIndex > 0 AndAlso cmbFol.SelectedIndex = 0 Then
            cmbFol.SelectedIndex = 1
            strFol = "01"
        End If

        Try : cmbMod.SelectedIndex = strMod : Catch ex As Exception : cmbMod.SelectedIndex = 0 : strMod = "0" : End Try
        Try : cmbPtu.SelectedIndex = strPtu : Catch ex As Exception : cmbPtu.SelectedIndex = 0 : strPtu = "0" : End Try

        Try : cmbIngVar.SelectedIndex = strIngVar : Catch ex As Exception : cmbIngVar.SelectedIndex = 0 : strIngVar = "0" : End Try

        ' CInt parses strEspOpc. A non-numeric string, or a value outside the control's
        ' Minimum/Maximum, throws and falls back to 0 with strEspOpc reset to "0".
        Try : nudEspOpc.Value = CInt(strEspOpc) : Catch ex As Exception : nudEspOpc.Value = 0 : strEspOpc = "0" : End Try
        Try : cmbEspSue.SelectedIndex = strEspSue : Catch ex As Exception : cmbEspSue.SelectedIndex = 0 : strEspSue = "0" : End Try
        cmbEspSue.SelectedIndex = 0


        ' For example, decEspPor 12.5 displays as "12.50" and decEspFij 1234.5 as "1,234.50". The
        ' group and decimal separators come from the current culture.
        txtEspPor.Text = Format$(decEspPor, "#0.00")
        txtEspFij.Text = Format$(decEspFij, "#,##0.00")

    End Sub


End Class
