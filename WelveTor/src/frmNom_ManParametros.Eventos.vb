' Handles the events of a parameter maintenance form. On load it works out the Program Files
' folder, shows the logo, runs the connection, read and display routines in that order, and fixes
' several combo boxes. The toolbar saves the parameters and logs every changed setting, registers
' a DLL with regsvr32, or opens modal forms, and each modal form is behind a confirmation where
' one is asked. Numeric text boxes convert their text into form-level fields when they lose focus,
' use a default when the text will not convert, and write the value back formatted. Code boxes are
' padded with zeros on Enter or Down and checked once they reach full length, through
' Valida_Formato or a lookup. Focus then moves along a fixed chain, and Up or Escape steps back.
Partial Public Class frmNom_ManParametros
    Inherits System.Windows.Forms.Form
    Private Sub frmNom_ManParametros_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A 64-bit process reports AMD64 and takes the x86 Program Files variable; any other value
        ' uses the plain Program Files variable. strPF is used again in toolbar case 6, which
        ' builds the DLL folder from it.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        strProgFile = strPF
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Reading the parameters comes after the connection step and before Exhibe_parametros puts
        ' them on screen; the validation and check routines follow the display.
        Conexion_a_Contabilidad()
        Leer_Parametros()
        Exhibe_parametros()
        Validar_AltaConcEsp()
        Verificar_MetPag()
        ConceptosDefinidos_PorSistema()
        ' cmbPac and cmbRtf are set to the fixed indices 0 and 1 and then disabled, so the user
        ' sees them but cannot change them. cmbTabla only starts on its first item and stays
        ' editable.
        cmbPac.SelectedIndex = 0
        cmbPac.Enabled = False
        cmbRtf.SelectedIndex = 1
        cmbRtf.Enabled = False
        cmbTabla.SelectedIndex = 0
        txtCntAgu.Focus()
    End Sub
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' The button's position in the Buttons collection picks the action. Only indices 2, 4, 6,
        ' 8, 10 and 12 are handled; any other index falls through with no effect.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Try
                    Grabar_parametros()
                    strMsg = ""
                    ' Each flag is one character of modVecNom compared with the same position in
                    ' strVecSeg, and a difference appends a tag plus the new character. Example:
                    ' if position 10 is "0" in strVecSeg and "1" in modVecNom, strMsg gains ",
                    ' CnxCnt1".
                    If Mid$(modVecNom, 10, 1) <> Mid$(strVecSeg, 10, 1) Then strMsg = strMsg + ", CnxCnt" + Mid$(modVecNom, 10, 1)
                    If Mid$(modVecNom, 18, 1) <> Mid$(strVecSeg, 18, 1) Then strMsg = strMsg + ", ModNom" + Mid$(modVecNom, 18, 1)
                    If Mid$(modVecNom, 1, 1) <> Mid$(strVecSeg, 1, 1) Then strMsg = strMsg + ", ExhEmp" + Mid$(modVecNom, 1, 1)
                    If Mid$(modVecNom, 2, 1) <> Mid$(strVecSeg, 2, 1) Then strMsg = strMsg + ", NoCla" + Mid$(modVecNom, 2, 1)
                    If Mid$(modVecNom, 3, 1) <> Mid$(strVecSeg, 3, 1) Then strMsg = strMsg + ", NoDep" + Mid$(modVecNom, 3, 1)
                    If Mid$(modVecNom, 4, 1) <> Mid$(strVecSeg, 4, 1) Then strMsg = strMsg + ", NoPue" + Mid$(modVecNom, 4, 1)
                    If Mid$(modVecNom, 11, 1) <> Mid$(strVecSeg, 11, 1) Then strMsg = strMsg + ", BorNom" + Mid$(modVecNom, 11, 1)
                    ' Each numeric setting is compared with its *Ant copy and, when they differ,
                    ' appended with its new value. For example, modDecPtuImp 12345.6 adds ",
                    ' PtuImp:12,345.60", and a percentage of 7 formatted "##0.0" adds "7.0".
                    If decPtuImpAnt <> modDecPtuImp Then strMsg = strMsg + ", PtuImp:" + Format$(modDecPtuImp, "#,##0.00")
                    If decPorcDiaAnt <> modDecPorcDia Then strMsg = strMsg + ", PtuDia%:" + Format$(modDecPorcDia, "##0.0")
                    If decPtuPorcImpAnt <> modDecPorcImp Then strMsg = strMsg + ", PtuIng%:" + Format$(modDecPorcImp, "##0.0")
                    If decPtuTopAnt <> modDecPtuTop Then strMsg = strMsg + ", PtuTop:" + Format$(modDecPtuTop, "#,##0.00")
                    If decPtuPorTopAnt <> modDecPtuPorTop Then strMsg = strMsg + ", PtuTop%:" + Format$(modDecPtuPorTop, "##0.0")
                    If decPtuDiasPant <> modDecDiasPptu Then strMsg = strMsg + ", DiasMin:" + Format$(modDecDiasPptu, "##0")
                    If decPtuDiasCant <> modDecDiasCPtu Then strMsg = strMsg + ", DiasCom:" + Format$(modDecDiasCPtu, "##0")
                    If decModSalAnt <> mDecModSal Then strMsg = strMsg + ", ModSal:" + Format$(mDecModSal, "##0.00")
                    ' These are set just before Registra_seguridad is called. If nothing changed,
                    ' the text is "Modificación: Parámetros " with nothing after it.
                    strTipo = "M"
                    strActividad = "Modificación: Parámetros " + strMsg
                    ' The activity text is cut to its first 200 characters. The length test uses
                    ' the trimmed text, but the cut is taken from the untrimmed string.
                    If Len(strActividad.Trim) > 200 Then
                        strActividad = Mid$(strActividad, 1, 200)
                    End If
                    Call Registra_seguridad()

                    ' The form closes only after saving and logging both succeed. If any step
                    ' throws, the form stays open and the error message is shown.
                    Me.Close()
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Case 4
                ' The wait cursor covers the creation of the dialog and is reset once ShowDialog
                ' returns.
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                Dim frm_Conc_Especiales As New frmNom_ConceptosEsp
                frm_Conc_Especiales.ShowDialog()
                Cursor.Current = System.Windows.Forms.Cursors.Default
            Case 6
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                ' The folder is strPF from the load handler, then strDirSie, then "\Nomina". ChDir
                ' makes it the current directory, so the bare DLL file name passed to regsvr32 is
                ' resolved there.
                strPdf = strPF + strDirSie + "\Nomina"
                Try
                    ChDir(strPdf)
                    proProc = New Process
                    proProc.StartInfo.FileName = "regsvr32.exe"
                    proProc.StartInfo.Arguments = "SF_ActiveXCtrlTimbrar_1.8.3.dll"
                    proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                    ' Close only releases this Process object; it does not wait for regsvr32,
                    ' which reports its own result. Errors raised here, such as ChDir on a missing
                    ' folder, go to the message box.
                    proProc.Start()
                    proProc.Close()
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
                Cursor.Current = System.Windows.Forms.Cursors.Default
            Case 8
                ' Button2 (No) is the default, so pressing Enter cancels. Only a Yes answer opens
                ' the audit form, and it opens modally.
                Respuesta = MessageBox.Show("ESTE PROCESO:" + Chr(13) + "1. Lee los recibos de nómina timbrados en el SAT, y" + Chr(13) + "2. Verifica contra recibos de nómina en Base de Datos. " + Chr(13) + Chr(13) + "Confirmar...", "Auditar recibos de nómina...", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
                If Respuesta = vbYes Then
                    Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    Dim frmNom_AuditoriaSat As New frmNom_AuditoriaSat
                    frmNom_AuditoriaSat.ShowDialog()
                    Cursor.Current = System.Windows.Forms.Cursors.Default
                End If
            Case 10
                ' The same confirm-then-open pattern as case 8, here opening the form that edits
                ' Ispt balances.
                Respuesta = MessageBox.Show("Este proceso permite modificar el saldo de Ispt a favor" + Chr(13) + "Confirmar...", "Modificar saldos de Ispt a favor...", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
                If Respuesta = vbYes Then
                    Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    Dim frmNom_ModificarIsptFavor As New frmNom_ModificarIsptFavor
                    frmNom_ModificarIsptFavor.ShowDialog()
                    Cursor.Current = System.Windows.Forms.Cursors.Default
                End If

            Case 12
                ' Runs straight away, with no confirmation prompt and no cursor change, unlike
                ' cases 8 and 10.
                Proceso_ActualizarCatalogosSat()
        End Select
    End Sub
    Private Sub txtCntAgu_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCntAgu.LostFocus
        Try
            ' Text that cannot convert to Decimal, including an empty box, throws and becomes 0.
            ' The value is then written back with grouping and two decimals, so "1500" shows as
            ' "1,500.00".
            mdecAgu = CType(txtCntAgu.Text, Decimal)
        Catch ex As Exception
            mdecAgu = CType(0, Decimal)
        End Try
        txtCntAgu.Text = Format$(mdecAgu, "#,##0.00")
    End Sub
    Private Sub txtPri_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPri.LostFocus
        Try
            ' The same parse-or-zero pattern, but shown with four decimals: 0.5 becomes "0.5000".
            mdecPri = CType(txtPri.Text, Decimal)
        Catch ex As Exception
            mdecPri = CType(0, Decimal)
        End Try
        txtPri.Text = Format$(mdecPri, "#,##0.0000")
    End Sub
    Private Sub txtFacDiaMes_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFacDiaMes.LostFocus
        Try
            ' Unlike the zero defaults elsewhere, text that will not convert falls back to 30.4
            ' here.
            mdecFacDiaMes = CType(txtFacDiaMes.Text, Decimal)
        Catch ex As Exception
            mdecFacDiaMes = CType(30.4, Decimal)
        End Try
        txtFacDiaMes.Text = Format$(mdecFacDiaMes, "#,##0.00")
    End Sub
    Private Sub txtTca_LostFocus(ByVal Sender As System.Object, ByVal E As System.EventArgs) Handles txtTca.LostFocus
        Try
            ' Both unconvertible text and an explicit 0 end as 1, so this handler never leaves
            ' modTca at 0; "0" shows as "1.0000".
            modTca = CType(txtTca.Text, Decimal)
        Catch ex As Exception
            modTca = 1
        End Try
        If modTca = 0 Then modTca = 1
        txtTca.Text = Format$(modTca, "#,##0.0000")
    End Sub
    Private Sub txtBan_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBan.TextChanged
        ' The lookup runs only when the text reaches MaxLength, so partial entries and clearing
        ' the box do nothing.
        If Len(txtBan.Text) <> txtBan.MaxLength Then Exit Sub
        Call Leer_Banco()
        txtCntAgu.Focus()
    End Sub
    Private Sub txtBan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBan.KeyDown
        If e.KeyCode <> Keys.Return And e.KeyCode <> Keys.Down Then Exit Sub
        If Len(txtBan.Text) <> 0 Then
            ' Left-pads to two characters, so "5" becomes "05"; the assignment raises TextChanged,
            ' which runs the bank lookup when MaxLength is two. An empty box just keeps focus.
            txtBan.Text = StrDup(2 - Len(txtBan.Text), "0") + txtBan.Text
        Else
            txtBan.Focus()
        End If
    End Sub
    Private Sub txtBan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBan.KeyPress
        ' Enter, Tab and Escape are marked handled so they insert nothing. Other control keys such
        ' as Backspace pass through, as do digits, and every other character is discarded. The
        ' code boxes below repeat the same filter.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtSueIni_LostFocus(ByVal Sender As System.Object, ByVal E As System.EventArgs) Handles txtSueIni.LostFocus
        Try
            ' Parse-or-zero with two decimals, the same as the other amount boxes.
            mDecSueIni = CType(txtSueIni.Text, Decimal)
        Catch ex As Exception
            mDecSueIni = CType(0, Decimal)
        End Try
        txtSueIni.Text = Format$(mDecSueIni, "#,##0.00")
    End Sub
    Private Sub txtSueInc_LostFocus(ByVal Sender As System.Object, ByVal E As System.EventArgs) Handles txtSueInc.LostFocus
        Try
            mDecSueInc = CType(txtSueInc.Text, Decimal)
        Catch ex As Exception
            mDecSueInc = CType(0, Decimal)
        End Try
        txtSueInc.Text = Format$(mDecSueInc, "#,##0.00")
    End Sub
    Private Sub txtSueFac_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSueFac.LostFocus
        Try
            ' Four decimals here, as with txtPri, rather than the two used by most amount boxes.
            mdecSueFac = CType(txtSueFac.Text, Decimal)
        Catch ex As Exception
            mdecSueFac = CType(0, Decimal)
        End Try
        txtSueFac.Text = Format$(mdecSueFac, "#,##0.0000")
    End Sub
    Private Sub txtSalMin_LostFocus(ByVal Sender As System.Object, ByVal E As System.EventArgs) Handles txtSalMin.LostFocus
        Try
            ' The value from txtSalMin is stored in mdecUma, while txtSalMinDf below fills
            ' mdecSalMin; keep these pairings in mind when changing either box.
            mdecUma = CType(txtSalMin.Text, Decimal)
        Catch ex As Exception
            mdecUma = CType(0, Decimal)
        End Try
        txtSalMin.Text = Format$(mdecUma, "#,##0.00")
    End Sub
    Private Sub txtUmi_LostFocus(ByVal Sender As System.Object, ByVal E As System.EventArgs) Handles txtUmi.LostFocus
        Try
            mdecUmi = CType(txtUmi.Text, Decimal)
        Catch ex As Exception
            mdecUmi = CType(0, Decimal)
        End Try
        txtUmi.Text = Format$(mdecUmi, "#,##0.00")
    End Sub
    Private Sub txtSalMinDf_LostFocus(ByVal Sender As System.Object, ByVal E As System.EventArgs) Handles txtSalMinDf.LostFocus
        Try
            mdecSalMin = CType(txtSalMinDf.Text, Decimal)
        Catch ex As Exception
            mdecSalMin = CType(0, Decimal)
        End Try
        txtSalMinDf.Text = Format$(mdecSalMin, "#,##0.00")
    End Sub
    Private Sub txtImpEdo_LostFocus(ByVal Sender As System.Object, ByVal E As System.EventArgs) Handles txtImpEdo.LostFocus
        Try
            ' Text that will not convert falls back to 1.8 here and to 35 in txtImpEdu, not to
            ' zero. Both show two decimals without grouping, so 1.8 appears as "1.80".
            mPorImpEdo = CType(txtImpEdo.Text, Decimal)
        Catch ex As Exception
            mPorImpEdo = CType(1.8, Decimal)
        End Try
        txtImpEdo.Text = Format$(mPorImpEdo, "##0.00")
    End Sub
    Private Sub txtImpEdu_LostFocus(ByVal Sender As System.Object, ByVal E As System.EventArgs) Handles txtImpEdu.LostFocus
        Try
            mPorImpEdu = CType(txtImpEdu.Text, Decimal)
        Catch ex As Exception
            mPorImpEdu = CType(35, Decimal)
        End Try
        txtImpEdu.Text = Format$(mPorImpEdu, "##0.00")
    End Sub
    Private Sub dtpFecSalMin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpFecSalMin.KeyDown
        ' Any key at all, not only Enter or an arrow, moves focus to txtCntAgu.
        txtCntAgu.Focus()
    End Sub
    Private Sub txtTp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTp.TextChanged
        ' Acts only at full length, and the empty first branch leaves shorter text alone. Clearing
        ' the box below raises TextChanged again, and that call ends here because the length no
        ' longer matches.
        If Len(txtTp.Text) <> txtTp.MaxLength Then
        ElseIf txtTp.Text = "  " Then
            Beep()
            ErrorProv.SetError(txtTp, "No existe el tipo de póliza")
            txtTp.Text = ""
            txtTp.Focus()
        Else
            ErrorProv.SetError(txtTp, "")
            ' The lookup happens only when staCnx is "1". Otherwise a full-length code is accepted
            ' as typed, modTipPol is left unchanged and focus does not move.
            If staCnx = "1" Then
                modTipPol = txtTp.Text
                Call Leer_TipPol()
                ' Uppercasing reassigns Text. If the case changes, TextChanged runs again on the
                ' uppercase code and repeats the lookup before this call reads bolExisteTipPol.
                txtTp.Text = txtTp.Text.ToUpper
                If bolExisteTipPol = False Then
                    Beep()
                    ErrorProv.SetError(txtTp, "No existe el tipo de póliza")
                    txtTp.Text = ""
                    txtTp.Focus()
                Else
                    modTipPol = txtTp.Text
                    ErrorProv.SetError(txtTp, "")
                    txtRecNom.Focus()
                End If
            End If
        End If
    End Sub
    Private Sub txtTp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTp.KeyDown
        ' Down or Return moves to txtRecNom whether or not the code was accepted.
        If e.KeyCode <> Keys.Down And e.KeyCode <> Keys.Return Then Exit Sub
        txtRecNom.Focus()
    End Sub
    Private Sub txtTp_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTp.KeyUp
        ' Up or Escape keeps focus on this box, the first in the chain.
        If e.KeyCode <> Keys.Up And e.KeyCode <> Keys.Escape Then Exit Sub
        txtTp.Focus()
    End Sub
    Private Sub txtRecNom_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRecNom.TextChanged
        If Len(txtRecNom.Text) <> txtRecNom.MaxLength Then Exit Sub
        ' intFor is set just before Valida_Formato is called: 1 here, then 2 to 6 for txtForLiq,
        ' txtForEti, txtForCred, txtForTarj and txtForTti. A code that passes moves focus to the
        ' next box; one that fails keeps focus here.
        intFor = 1
        If (Valida_Formato()) Then
            txtForLiq.Focus()
        Else
            txtRecNom.Focus()
        End If
    End Sub
    Private Sub txtRecNom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRecNom.KeyDown
        If e.KeyCode <> Keys.Return And e.KeyCode <> Keys.Down Then Exit Sub
        If Len(txtRecNom.Text) <> 0 Then
            ' Pads to three digits, so "7" becomes "007", and an empty box becomes "000". The new
            ' text raises TextChanged, which validates it when MaxLength is three.
            txtRecNom.Text = StrDup(3 - Len(txtRecNom.Text), "0") + txtRecNom.Text
        Else
            txtRecNom.Text = "000"
        End If
    End Sub
    Private Sub txtRecNom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRecNom.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtRecNom_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRecNom.KeyUp
        If e.KeyCode <> Keys.Up And e.KeyCode <> Keys.Escape Then Exit Sub
        ' Up or Escape steps back to txtSalMinDf; each later box in the chain steps back to the
        ' one before it.
        txtSalMinDf.Focus()
    End Sub
    Private Sub txtForLiq_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtForLiq.TextChanged
        If Len(txtForLiq.Text) <> txtForLiq.MaxLength Then Exit Sub
        ' Second field of the format chain; it goes on to txtForEti when the code passes.
        intFor = 2
        If (Valida_Formato()) Then
            txtForEti.Focus()
        Else
            txtForLiq.Focus()
        End If
    End Sub
    Private Sub txtForLiq_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtForLiq.KeyDown
        If e.KeyCode <> Keys.Return And e.KeyCode <> Keys.Down Then Exit Sub
        If Len(txtForLiq.Text) <> 0 Then
            ' Same three-digit padding as txtRecNom, for example "42" becomes "042".
            txtForLiq.Text = StrDup(3 - Len(txtForLiq.Text), "0") + txtForLiq.Text
        Else
            txtForLiq.Text = "000"
        End If
    End Sub
    Private Sub txtForLiq_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtForLiq.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtForLiq_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtForLiq.KeyUp
        If e.KeyCode <> Keys.Up And e.KeyCode <> Keys.Escape Then Exit Sub
        txtRecNom.Focus()
    End Sub
    Private Sub txtForEti_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtForEti.TextChanged
        If Len(txtForEti.Text) <> txtForEti.MaxLength Then Exit Sub
        ' Third field; it goes on to txtForCred when the code passes.
        intFor = 3
        If (Valida_Formato()) Then
            txtForCred.Focus()
        Else
            txtForEti.Focus()
        End If
    End Sub
    Private Sub txtForEti_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtForEti.KeyDown
        If e.KeyCode <> Keys.Return And e.KeyCode <> Keys.Down Then Exit Sub
        If Len(txtForEti.Text) <> 0 Then
            txtForEti.Text = StrDup(3 - Len(txtForEti.Text), "0") + txtForEti.Text
        Else
            txtForEti.Text = "000"
        End If
    End Sub
    Private Sub txtForEti_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtForEti.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtForEti_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtForEti.KeyUp
        If e.KeyCode <> Keys.Up And e.KeyCode <> Keys.Escape Then Exit Sub
        txtForLiq.Focus()
    End Sub
    Private Sub txtForCred_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtForCred.TextChanged
        If Len(txtForCred.Text) <> txtForCred.MaxLength Then Exit Sub
        ' Fourth field; it goes on to txtForTarj when the code passes.
        intFor = 4
        If (Valida_Formato()) Then
            txtForTarj.Focus()
        Else
            txtForCred.Focus()
        End If
    End Sub
    Private Sub txtForCred_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtForCred.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtForCred_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtForCred.KeyDown
        If e.KeyCode <> Keys.Return And e.KeyCode <> Keys.Down Then Exit Sub
        If Len(txtForCred.Text) <> 0 Then
            ' Same padding; a value already three digits long gets StrDup of 0 and stays as it is.
            txtForCred.Text = StrDup(3 - Len(txtForCred.Text), "0") + txtForCred.Text
        Else
            txtForCred.Text = "000"
        End If
    End Sub
    Private Sub txtForCred_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtForCred.KeyUp
        If e.KeyCode <> Keys.Up And e.KeyCode <> Keys.Escape Then Exit Sub
        txtForEti.Focus()
    End Sub
    Private Sub txtForTarj_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtForTarj.TextChanged
        If Len(txtForTarj.Text) <> txtForTarj.MaxLength Then Exit Sub
        ' Fifth field; it goes on to txtForTti when the code passes.
        intFor = 5
        If (Valida_Formato()) Then
            txtForTti.Focus()
        Else
            txtForTarj.Focus()
        End If
    End Sub
    Private Sub txtForTarj_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtForTarj.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtForTarj_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtForTarj.KeyDown
        If e.KeyCode <> Keys.Return And e.KeyCode <> Keys.Down Then Exit Sub
        If Len(txtForTarj.Text) <> 0 Then
            txtForTarj.Text = StrDup(3 - Len(txtForTarj.Text), "0") + txtForTarj.Text
        Else
            txtForTarj.Text = "000"
        End If
    End Sub
    Private Sub txtForTarj_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtForTarj.KeyUp
        If e.KeyCode <> Keys.Up And e.KeyCode <> Keys.Escape Then Exit Sub
        ' Steps back to txtForCred, keeping the reverse order of the chain.
        txtForCred.Focus()
    End Sub
    Private Sub txtForTti_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtForTti.TextChanged
        If Len(txtForTti.Text) <> txtForTti.MaxLength Then Exit Sub
        ' Sixth field of the chain; a passing code moves focus on to txtForEtTt.
        intFor = 6
        If (Valida_Formato()) Then
            txtForEtTt.Focus()
        Else
            txtForTti.Focus()
        End If
    End Sub

End Class
