' Loads one employee record, looked up by the key typed in txtEmp, from the NomEmp table into the
' form's controls. Leer_Emp opens the connection, runs a parameterized query and reads the first
' row column by column by ordinal position. Each read is wrapped so that a null or wrongly typed
' column falls back to a default instead of stopping the load. Along the way it calls other
' lookups (city, position, department, group, state) that talk through form-level variables, so
' each variable it sets before such a call must stay in front of that call. The Finally block
' closes and disposes the data objects whether the read succeeded or not.
Imports System.Data.SqlClient

Partial Public Class frmNom_AltaEmpleados
    Inherits System.Windows.Forms.Form

    Private Sub Leer_Emp()
        Try
            ' Reset first, so a missing key or an exception leaves bolExisteEmp False and the flag
            ' vector at its all-"0" default.
            bolExisteEmp = False
            ' StrDup(10, "0") gives the ten-character string "0000000000". Further down, position
            ' 1 and position 2 are read as flags, and positions 8 to 10 hold a three-digit code
            ' for cmbRegFis.
            strVecEmp = StrDup(10, "0")

            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()

            strEmp = "SELECT * FROM NomEmp" & _
                  " WHERE NomEmp_Cve = @NomEmp_Cve"

            cmdEmp = New SqlCommand(strEmp, cnnBDNomEmp)
            ' The key is trimmed and passed as a parameter rather than concatenated into the SQL
            ' text.
            cmdEmp.Parameters.AddWithValue("@NomEmp_Cve", txtEmp.Text.Trim)
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand.Parameters.AddWithValue("@NomEmp_Cve", txtEmp.Text.Trim)
            ' The reader keeps the connection busy until it is closed in Finally.
            darEmp = cmdEmp.ExecuteReader()

            ' With no matching row, nothing in the form changes and no message appears; callers
            ' learn this only from bolExisteEmp staying False.
            If darEmp.HasRows Then
                If darEmp.Read Then
                    Try
                        ' Ordinals follow the column order returned by SELECT *, so reordering the
                        ' table's columns shifts every field. GetString throws on a DB null or a
                        ' non-string column, and the Catch turns that into an empty box.
                        txtRfc.Text = darEmp.GetString(1).Trim
                    Catch ex As Exception
                        txtRfc.Text = ""
                    End Try
                    Try
                        txtNom.Text = darEmp.GetString(3).Trim
                    Catch ex As Exception
                        txtNom.Text = ""
                    End Try
                    Try
                        txtPat.Text = darEmp.GetString(4).Trim
                    Catch ex As Exception
                        txtPat.Text = ""
                    End Try
                    Try
                        txtMat.Text = darEmp.GetString(5).Trim
                    Catch ex As Exception
                        txtMat.Text = ""
                    End Try
                    Try
                        txtDom.Text = darEmp.GetString(6).Trim
                    Catch ex As Exception
                        txtDom.Text = ""
                    End Try
                    Try
                        txtExt.Text = darEmp.GetString(7).Trim
                    Catch ex As Exception
                        txtExt.Text = ""
                    End Try
                    Try
                        txtInt.Text = darEmp.GetString(8).Trim
                    Catch ex As Exception
                        txtInt.Text = ""
                    End Try
                    Try
                        txtCol.Text = darEmp.GetString(9).Trim
                    Catch ex As Exception
                        txtCol.Text = ""
                    End Try
                    Try
                        txtCiu.Text = darEmp.GetString(10).Trim
                    Catch ex As Exception
                        txtCiu.Text = ""
                    End Try
                    ' strCveCiu is set just before Leer_Ciudad, and strNomCiu and strNomEdo are
                    ' read just after it, so these three lines must stay in this order.
                    strCveCiu = txtCiu.Text
                    Leer_Ciudad()

                    ' A blank city name clears the label, so an unknown code doesn't show a
                    ' dangling ", state".
                    If Len(strNomCiu.Trim) = 0 Then
                        lblCiu.Text = ""
                    Else
                        lblCiu.Text = strNomCiu.Trim & ", " & strNomEdo
                    End If

                    Try
                        txtCp.Text = darEmp.GetString(11).Trim
                    Catch ex As Exception
                        txtCp.Text = ""
                    End Try
                    Try
                        ' There is no fallback here. On a null column, strEmpImg and cmbEmpImg
                        ' keep whatever they held before.
                        strEmpImg = darEmp.GetString(12).Trim
                        cmbEmpImg.SelectedItem = strEmpImg
                    Catch ex As Exception
                    End Try
                    Try
                        txtTel.Text = darEmp.GetString(13).Trim
                    Catch ex As Exception
                        txtTel.Text = ""
                    End Try
                    Try
                        txtEma.Text = darEmp.GetString(14).Trim
                    Catch ex As Exception
                        txtEma.Text = ""
                    End Try
                    Try
                        txtIms.Text = darEmp.GetString(15).Trim
                    Catch ex As Exception
                        txtIms.Text = ""
                    End Try
                    Try
                        txtCur.Text = darEmp.GetString(16).Trim
                    Catch ex As Exception
                        txtCur.Text = ""
                    End Try

                    Try
                        strUniBas = darEmp.GetString(31).Trim
                    Catch ex As Exception
                        strUniBas = "0"
                    End Try

                    Try
                        decCanBas = darEmp.GetDecimal(32)
                    Catch ex As Exception
                        decCanBas = 0
                    End Try

                    Try
                        strCmbBas = darEmp.GetString(33).Trim
                    Catch ex As Exception
                        strCmbBas = "0"
                    End Try

                    ' The string is converted implicitly to an integer index. A non-numeric or
                    ' out-of-range value throws outside any inner Try, and the outer Catch then
                    ' ends the whole load.
                    cmbBasSue.SelectedIndex = strCmbBas
                    Proceso_BaseSueldo()

                    Try
                        decSueDia = darEmp.GetDecimal(34)
                    Catch ex As Exception
                        decSueDia = 0.0
                    End Try

                    Try
                        txtPue.Text = darEmp.GetString(17).Trim
                    Catch ex As Exception
                        txtPue.Text = ""
                    End Try
                    ' Leer_Pue works from txtPue. The code reads bolExistePue and the position's
                    ' base values (strUniBasPue, decCanBasPue, decSuePue) after it returns.
                    Leer_Pue()
                    If bolExistePue Then
                        ErrorProv.SetError(txtPue, "")
                    Else
                        Beep()
                        ErrorProv.SetError(txtPue, "No existe el puesto")
                    End If

                    ' Index 0 on cmbBasSue means the employee's stored unit, quantity and daily
                    ' salary are replaced by the position's values. Any other index keeps the
                    ' values read from columns 31, 32 and 34.
                    If cmbBasSue.SelectedIndex = 0 Then
                        strUniBas = strUniBasPue
                        decCanBas = decCanBasPue
                        decSueDia = decSuePue
                    End If

                    cmbUniBas.SelectedIndex = strUniBas
                    ' "#0" rounds to a whole number, so 15.6 shows as "16". "#,##0.00" shows
                    ' 1234.5 as "1,234.50".
                    txtCanBas.Text = Format(decCanBas, "#0")
                    txtSuePer.Text = Format(decSueDia, "#,##0.00")

                    Try
                        txtDep.Text = darEmp.GetString(18).Trim
                        ' Leer_Dep sits inside the Try, so an exception it raises also blanks
                        ' txtDep.
                        Leer_Dep()
                    Catch ex As Exception
                        txtDep.Text = ""
                    End Try
                    Try
                        txtGpo.Text = darEmp.GetString(19).Trim
                        ' On failure txtGpo keeps its previous text, unlike the other boxes.
                        Leer_Gpo()
                    Catch ex As Exception
                    End Try
                    Try
                        ' ToShortDateString drops the time, and the string is converted back to a
                        ' date under the current culture when assigned to Value.
                        dtpFecNac.Value = darEmp.GetDateTime(20).ToShortDateString
                    Catch ex As Exception
                        dtpFecNac.Value = Today.ToShortDateString
                    End Try
                    Try
                        ' claseCalcularEdad exchanges data through mdatFecIni, mdatFecFin and
                        ' mintAnos, so both dates must be set before Calcular_Edad and mintAnos
                        ' read right after it.
                        mdatFecIni = dtpFecNac.Value.Date
                        mdatFecFin = Now()
                        Dim cEdad As New claseCalcularEdad
                        cEdad.Calcular_Edad()
                        lblEdad.Text = mintAnos.ToString
                    Catch ex As Exception
                        lblEdad.Text = ""
                    End Try
                    Try
                        txtCiuNac.Text = darEmp.GetString(21).Trim
                    Catch ex As Exception
                        txtCiuNac.Text = ""
                    End Try
                    strCveCiu = txtCiuNac.Text
                    Leer_Ciudad()
                    lblCiuNac.Text = strNomCiu.Trim & ", " & strNomEdo.Trim
                    Try
                        txtCta.Text = darEmp.GetString(22).Trim
                    Catch ex As Exception
                        txtCta.Text = ""
                    End Try

                    Try
                        strCmbTra = darEmp.GetString(23).Trim
                    Catch ex As Exception
                        strCmbTra = "0"
                    End Try
                    ' Val returns 0 for text without a leading number, so a null or non-numeric
                    ' code selects the first item. For example, "3" selects index 3.
                    cmbTra.SelectedIndex = Val(strCmbTra)

                    Try
                        strCmbPla = darEmp.GetString(24).Trim
                    Catch ex As Exception
                        strCmbPla = "0"
                    End Try
                    cmbPla.SelectedIndex = Val(strCmbPla)

                    Try
                        strCmbTip = darEmp.GetString(25).Trim
                    Catch ex As Exception
                        strCmbTip = "0"
                    End Try
                    cmbTip.SelectedIndex = Val(strCmbTip)
                    Try
                        strCmbTur = darEmp.GetString(26).Trim
                    Catch ex As Exception
                        strCmbTur = "0"
                    End Try
                    cmbTur.SelectedIndex = Val(strCmbTur)
                    Try
                        strCmbEmp = darEmp.GetString(27).Trim
                    Catch ex As Exception
                        strCmbEmp = "0"
                    End Try
                    cmbEmp.SelectedIndex = Val(strCmbEmp)
                    Try
                        strCmbIms = darEmp.GetString(28).Trim
                    Catch ex As Exception
                        strCmbIms = "0"
                    End Try
                    cmbIms.SelectedIndex = Val(strCmbIms)
                    Try
                        strCmbSex = darEmp.GetString(29).Trim
                    Catch ex As Exception
                        strCmbSex = "0"
                    End Try
                    cmbSex.SelectedIndex = Val(strCmbSex)
                    Try
                        strCmbEci = darEmp.GetString(30).Trim
                    Catch ex As Exception
                        strCmbEci = "0"
                    End Try
                    cmbEdoCiv.SelectedIndex = Val(strCmbEci)

                    Try
                        decSueInt = darEmp.GetDecimal(35)
                    Catch ex As Exception
                        decSueInt = 0.0
                    End Try
                    txtSueInt.Text = Format(decSueInt, "#,##0.00")

                    Try
                        dtpFecIng.Value = darEmp.GetDateTime(36).ToShortDateString
                    Catch ex As Exception
                        dtpFecIng.Value = Today.ToShortDateString
                    End Try

                    ' Example: someone hired in September is checked in June nine calendar years
                    ' later. DateDiff counts 9 year boundaries, but adding 9 years lands after
                    ' today, so the seniority shown is 8.
                    Try
                        ' Seniority is the anniversaries already reached, so a year counts only
                        ' from the actual anniversary date.
                        Dim lngAnt As Long = DateDiff(DateInterval.Year, dtpFecIng.Value.Date, Today.Date)
                        If DateAdd(DateInterval.Year, lngAnt, dtpFecIng.Value.Date) > Today.Date Then lngAnt = lngAnt - 1
                        lblAnt.Text = lngAnt.ToString
                    Catch ex As Exception
                        lblAnt.Text = ""
                    End Try

                    Try
                        strStaBaj = darEmp.GetString(37).Trim
                    Catch ex As Exception
                        strStaBaj = "0"
                    End Try

                    ' Only the text "1" marks the employee as dismissed, and Asignar_CmbBaj runs
                    ' only in that case.
                    If strStaBaj = "1" Then
                        chkBaj.Checked = True
                        Asignar_CmbBaj()
                    Else
                        chkBaj.Checked = False
                    End If

                    Try
                        dtpFecBaj.Value = darEmp.GetDateTime(38).ToShortDateString
                    Catch ex As Exception
                        dtpFecBaj.Value = Today.ToShortDateString
                    End Try
                    Try
                        dtpFecMod.Value = darEmp.GetDateTime(39).ToShortDateString
                    Catch ex As Exception
                        dtpFecMod.Value = Today.ToShortDateString
                    End Try
                    Try
                        strCmbTipSan = darEmp.GetString(40).Trim
                    Catch ex As Exception
                        ' When this column is missing, index 6 is selected instead of the 0 used
                        ' by the other combos.
                        strCmbTipSan = "6"
                    End Try
                    cmbTipSan.SelectedIndex = Val(strCmbTipSan)

                    Try
                        txtCasoEmerg.Text = darEmp.GetString(41).Trim
                    Catch ex As Exception
                        txtCasoEmerg.Text = ""
                    End Try

                    Try
                        txtTelCasoEmerg.Text = darEmp.GetString(42).Trim
                    Catch ex As Exception
                        txtTelCasoEmerg.Text = ""
                    End Try

                    Try
                        txtClaCon.Text = darEmp.GetString(43).Trim
                        Leer_ClaCon()
                    Catch ex As Exception
                        txtClaCon.Text = ""
                    End Try

                    ' Columns 44 to 47 are not read by this method.
                    Try
                        txtNomPad.Text = darEmp.GetString(48).Trim
                    Catch ex As Exception
                        txtNomPad.Text = ""
                    End Try
                    Try
                        dtpFenPad.Value = darEmp.GetDateTime(49).ToShortDateString
                    Catch ex As Exception
                        dtpFenPad.Value = Today.ToShortDateString
                    End Try
                    ' This is the same shared-variable sequence as the employee's age, now fed the
                    ' father's birth date.
                    Try
                        mdatFecIni = dtpFenPad.Value.Date
                        mdatFecFin = Now()
                        Dim cEdad As New claseCalcularEdad
                        cEdad.Calcular_Edad()
                        lblEdaPad.Text = mintAnos.ToString
                    Catch ex As Exception
                        lblEdaPad.Text = ""
                    End Try

                    Try
                        txtNomMad.Text = darEmp.GetString(50).Trim
                    Catch ex As Exception
                        txtNomMad.Text = ""
                    End Try
                    Try
                        dtpFenMad.Value = darEmp.GetDateTime(51).ToShortDateString
                    Catch ex As Exception
                        dtpFenMad.Value = Today.ToShortDateString
                    End Try
                    Try
                        ' Unlike the other ages, this one divides the elapsed days by 365 and
                        ' truncates with Fix. For example, 14,610 days gives 40.
                        lblEdaMad.Text = Fix(DateDiff(DateInterval.Day, dtpFenMad.Value.Date, Now(), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) / 365).ToString
                    Catch ex As Exception
                        lblEdaMad.Text = ""
                    End Try

                    Try
                        ' The string is converted implicitly to an index. A null, non-numeric or
                        ' out-of-range value falls back to the first state.
                        cmbEntFed.SelectedIndex = darEmp.GetString(52).Trim
                    Catch ex As Exception
                        cmbEntFed.SelectedIndex = 0
                    End Try

                    Try
                        txtUmf.Text = darEmp.GetString(53).Trim
                    Catch ex As Exception
                        txtUmf.Text = ""
                    End Try

                    Try
                        strRegConTra = darEmp.GetString(54).Trim
                    Catch ex As Exception
                        strRegConTra = "02"
                    End Try
                    txtTipReg.Text = strRegConTra
                    Try
                        txtClabe.Text = darEmp.GetString(55).Trim
                    Catch ex As Exception
                        txtClabe.Text = ""
                    End Try

                    Try
                        strNoPtu = darEmp.GetString(59).Trim
                    Catch ex As Exception
                        strNoPtu = "0"
                    End Try

                    If strNoPtu = "1" Then
                        chkNoPtu.Checked = True
                    Else
                        chkNoPtu.Checked = False
                    End If

                    Try
                        decComp = darEmp.GetDecimal(60)
                    Catch ex As Exception
                        decComp = 0.0
                    End Try
                    txtComp.Text = Format(decComp, "#,##0.00")

                    Try
                        txtCtaBcoDesp.Text = darEmp.GetString(61).Trim
                    Catch ex As Exception
                        txtCtaBcoDesp.Text = ""
                    End Try
                    Try
                        strTipCto = darEmp.GetString(62).Trim
                    Catch ex As Exception
                        strTipCto = "01"
                    End Try
                    txtTipCto.Text = strTipCto

                    Try
                        strSatEntFed = darEmp.GetString(63).Trim
                    Catch ex As Exception
                        strSatEntFed = "BCN"
                    End Try
                    ' The state code is placed in cstrNombreEstado before Proceso_Estado runs.
                    cstrNombreEstado.Text = strSatEntFed
                    Proceso_Estado()

                    Try
                        ' This value is not trimmed. Its characters are addressed by position with
                        ' Mid.
                        strVecEmp = darEmp.GetString(64)
                    Catch ex As Exception
                        strVecEmp = StrDup(10, "0")
                    End Try
                    Try
                        ' Mid returns an empty string when the vector is shorter than the position
                        ' asked for, so a short vector just leaves the box unchecked.
                        If Mid(strVecEmp, 1, 1) = "1" Then
                            chkAplPre.Checked = True
                        Else
                            chkAplPre.Checked = False
                        End If
                    Catch ex As Exception
                        chkAplPre.Checked = False
                    End Try
                    Try
                        strRegFis = Mid(strVecEmp, 8, 3)
                    Catch ex As Exception
                        strRegFis = "605"
                    End Try
                    If strRegFis = "000" Then
                        strRegFis = "605"
                    End If
                    ' The loop steps through indices 0 to 19, comparing the first three characters
                    ' of each item with the code. If nothing matches, index 19 stays selected. If
                    ' the combo has fewer than 20 items, setting an index past the end throws to
                    ' the outer Catch.
                    For intI = 0 To 19
                        cmbRegFis.SelectedIndex = intI
                        If Mid(cmbRegFis.SelectedItem, 1, 3) = strRegFis Then
                            cmbRegFis.SelectedIndex = intI
                            Exit For
                        End If
                    Next
                    Try
                        If Mid(strVecEmp, 2, 1) = "1" Then
                            chkNoSub.Checked = True
                        Else
                            chkNoSub.Checked = False
                        End If
                    Catch ex As Exception
                        chkNoSub.Checked = False
                    End Try
                    ' The Mid statement writes the resolved code back into positions 8 to 10 in
                    ' place, so a stored "000" becomes "605" in strVecEmp.
                    Mid(strVecEmp, 8, 3) = strRegFis
                    ' This is set only after every field has loaded. Any exception that escapes
                    ' the inner handlers leaves it False while the controls keep what was already
                    ' filled.
                    bolExisteEmp = True
                End If
            End If

        Catch ex As Exception
            ' The message reports the error, but the controls filled before the failure are left
            ' as they are.
            MessageBox.Show("Error al leer el empleado: " & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            ' The reader is closed before the connection is closed and disposed, and the
            ' connection is disposed on every pass, so each call opens a fresh one.
            cmdEmp.Dispose()
            dapEmp.Dispose()
            darEmp.Close()
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
        End Try
    End Sub

End Class
