' Handles keyboard navigation, keystroke filtering and value normalisation for the parameter
' fields of frmNom_ManParametros, plus two database lookups. Most text boxes follow one cycle.
' KeyPress drops characters other than digits, and also other than '.' or '-' for the decimal
' fields. Enter or Down moves focus forward, Up or Escape moves it back, and LostFocus converts
' the text into a form-level field, falling back to 0, then rewrites the box in a fixed number
' format. Paired handlers keep derived values in step through those shared fields: after either
' percentage box loses focus the two sum to 100, and lblPtuTop shows the top raised by its
' percentage. Leer_Banco and Leer_Con each read one row with a parameterised query over a shared
' connection and report through form fields such as bolExisteBan and bolExisteCon.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports System.Windows.Forms

Partial Public Class frmNom_ManParametros
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter, Tab and Escape are marked handled so they insert nothing. They are tested first
    ''' because they are also control characters and would otherwise pass the next branch. Digits
    ''' and other control keys such as Backspace fall through the empty branch and are accepted;
    ''' everything else is discarded.
    ''' </summary>
    Private Sub txtForTti_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtForTti.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Pads the code with leading zeros to three digits when the user confirms it, so "7" becomes
    ''' "007" and an empty box becomes "000". StrDup needs a non-negative count, so this relies on
    ''' the box holding at most three characters. Unlike the other fields, this handler does not
    ''' move focus.
    ''' </summary>
    Private Sub txtForTti_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtForTti.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtForTti.Text) <> 0 Then
                txtForTti.Text = StrDup(3 - Len(txtForTti.Text), "0") & txtForTti.Text
            Else
                txtForTti.Text = "000"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Up or Escape returns focus to the field before this one in the entry order, txtForTarj.
    ''' </summary>
    Private Sub txtForTti_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtForTti.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtForTarj.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Validation runs as soon as the box is full, without waiting for Enter. intFor is set to 7
    ''' before Valida_Formato is called, so keep that order in case the value selects what gets
    ''' checked. A passing result jumps to cmbRtf; a failing one keeps focus here.
    ''' </summary>
    Private Sub txtForEtTt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtForEtTt.TextChanged
        If Len(txtForEtTt.Text) = txtForEtTt.MaxLength Then
            intFor = 7
            If Valida_Formato() = True Then
                cmbRtf.Focus()
            Else
                txtForEtTt.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same filter as txtForTti: only digits and control keys are accepted, and Enter, Tab and
    ''' Escape are swallowed.
    ''' </summary>
    Private Sub txtForEtTt_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtForEtTt.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same zero padding as txtForTti. Changing Text raises txtForEtTt_TextChanged, so when
    ''' MaxLength is 3, padding "5" to "005" also triggers the full-length validation and its focus
    ''' jump.
    ''' </summary>
    Private Sub txtForEtTt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtForEtTt.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtForEtTt.Text) <> 0 Then
                txtForEtTt.Text = StrDup(3 - Len(txtForEtTt.Text), "0") & txtForEtTt.Text
            Else
                txtForEtTt.Text = "000"
            End If
        End If
    End Sub

    Private Sub txtForEtTt_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtForEtTt.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtForTti.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Index 0 clears the path. Index 1 fills in a default folder only when the box is blank, so a
    ''' path the user already typed is kept. Any other index, such as -1 with nothing selected,
    ''' leaves the text untouched, and focus then goes to txtPathWord in every case.
    ''' </summary>
    Private Sub cmbRtf_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRtf.SelectedIndexChanged
        Select Case cmbRtf.SelectedIndex
            Case 0
                txtPathWord.Text = ""
            Case 1
                If Len(txtPathWord.Text.Trim()) = 0 Then
                    txtPathWord.Text = "\Microsoft Office\OFFICE11\"
                End If
        End Select
        txtPathWord.Focus()
    End Sub

    Private Sub cmbRtf_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbRtf.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtPathWord.Focus()
        End If
    End Sub

    Private Sub cmbRtf_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbRtf.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtForEti.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Derives the combo choice from the path: blank or whitespace-only gives index 0, anything
    ''' else gives index 1. Changing the index raises cmbRtf_SelectedIndexChanged, which clears a
    ''' whitespace-only path and focuses txtPathWord. The txtPtuImp.Focus call after it is what
    ''' finally moves the cursor on, so it must stay last.
    ''' </summary>
    Private Sub txtPathWord_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPathWord.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtPathWord.Text.Trim()) = 0 Then
                cmbRtf.SelectedIndex = 0
            Else
                cmbRtf.SelectedIndex = 1
            End If
            txtPtuImp.Focus()
        End If
    End Sub

    Private Sub txtPathWord_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPathWord.KeyPress
    End Sub

    Private Sub txtPathWord_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPathWord.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtForEti.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The text is assigned to a form-level field, and any conversion error sets it to 0 instead.
    ''' The box is then rewritten from the stored value, so what the user sees is always the value
    ''' actually kept.
    ''' </summary>
    Private Sub txtDiaBasAgu_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiaBasAgu.LostFocus
        Try
            modDecDiaBasAgu = txtDiaBasAgu.Text
        Catch exc As Exception
            modDecDiaBasAgu = 0
        End Try
        txtDiaBasAgu.Text = Format(modDecDiaBasAgu, "##0")
    End Sub

    ''' <summary>
    ''' Unlike the LostFocus fields, this one is normalised on every keystroke. The text goes
    ''' through CDec and then Convert.ToInt32, which rounds halves to even, so "2.5" becomes 2 and
    ''' "3.5" becomes 4. Text that cannot convert, including an empty box or a lone "-", becomes 0.
    ''' </summary>
    Private Sub txtDiasMaxIncap_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDiasMaxIncap.TextChanged
        Try
            mDiasInc = Convert.ToInt32(CDec(txtDiasMaxIncap.Text))
        Catch exc As Exception
            mDiasInc = 0
        End Try
        ' Rewriting Text raises this handler again, but on that second pass the text already
        ' equals the formatted value, so the comparison stops the recursion. Leading zeros are
        ' stripped this way, turning "007" into "7". The caret is moved to the end because
        ' assigning Text resets it.
        If txtDiasMaxIncap.Text <> Format(mDiasInc, "##0") Then
            txtDiasMaxIncap.Text = Format(mDiasInc, "##0")
            txtDiasMaxIncap.SelectionStart = txtDiasMaxIncap.Text.Length
        End If
    End Sub

    ''' <summary>
    ''' Money format with a thousands separator and two decimals, so under a culture using comma and
    ''' point "1500" is shown as "1,500.00".
    ''' </summary>
    Private Sub txtPtuImp_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPtuImp.LostFocus
        Try
            modDecPtuImp = txtPtuImp.Text
        Catch exc As Exception
            modDecPtuImp = 0
        End Try
        txtPtuImp.Text = Format(modDecPtuImp, "#,##0.00")
    End Sub

    ''' <summary>
    ''' After the days share is stored, the import share is recomputed as its complement so the two
    ''' total 100; entering 30 here writes 70.0 into txtPtuPorcImp. Nothing limits the range, so 120
    ''' yields -20.0.
    ''' </summary>
    Private Sub txtPtuPorcDias_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPtuPorcDias.LostFocus
        Try
            modDecPorcDia = txtPtuPorcDias.Text
        Catch exc As Exception
            modDecPorcDia = 0
        End Try
        txtPtuPorcDias.Text = Format(modDecPorcDia, "##0.0")
        modDecPorcImp = 100 - modDecPorcDia
        txtPtuPorcImp.Text = Format(modDecPorcImp, "##0.0")
    End Sub

    Private Sub txtPtuPorcDias_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPtuPorcDias.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtPtuPorcImp.Focus()
        End If
    End Sub

    Private Sub txtPtuPorcDias_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPtuPorcDias.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = Chr(46) Or e.KeyChar = Chr(45) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtPtuPorcDias_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPtuPorcDias.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtPtuImp.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Mirror of txtPtuPorcDias_LostFocus: whichever of the two boxes loses focus last decides both
    ''' values.
    ''' </summary>
    Private Sub txtPtuPorcImp_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPtuPorcImp.LostFocus
        Try
            modDecPorcImp = txtPtuPorcImp.Text
        Catch exc As Exception
            modDecPorcImp = 0
        End Try
        txtPtuPorcImp.Text = Format(modDecPorcImp, "##0.0")
        modDecPorcDia = 100 - modDecPorcImp
        txtPtuPorcDias.Text = Format(modDecPorcDia, "##0.0")
    End Sub

    Private Sub txtPtuPorcImp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPtuPorcImp.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtPtuTop.Focus()
        End If
    End Sub

    Private Sub txtPtuPorcImp_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPtuPorcImp.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = Chr(46) Or e.KeyChar = Chr(45) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtPtuPorcImp_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPtuPorcImp.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtPtuPorcDias.Focus()
        End If
    End Sub

    ''' <summary>
    ''' lblPtuTop shows the top raised by the percentage held in modDecPtuTopPorTop's stored field,
    ''' modDecPtuPorTop: a top of 10,000 with 15 gives 10,000 × 1.15 = 11,500.00. The same formula
    ''' runs in txtPtuPor_LostFocus, so the label is current whichever field is edited last. Each
    ''' side reads the other's stored field, not its text box.
    ''' </summary>
    Private Sub txtPtuTop_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPtuTop.LostFocus
        Try
            modDecPtuTop = txtPtuTop.Text
        Catch exc As Exception
            modDecPtuTop = 0
        End Try
        txtPtuTop.Text = Format(modDecPtuTop, "#,##0.00")
        modDecPtuTopMax = modDecPtuTop * (1 + (modDecPtuPorTop / 100))
        lblPtuTop.Text = Format(modDecPtuTopMax, "#,##0.00")
    End Sub

    Private Sub txtPtuTop_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPtuTop.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtPtuPor.Focus()
        End If
    End Sub

    Private Sub txtPtuTop_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPtuTop.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = Chr(46) Or e.KeyChar = Chr(45) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtPtuTop_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPtuTop.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtPtuPorcImp.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Stores the percentage applied to the top and recomputes lblPtuTop with the stored
    ''' modDecPtuTop. A negative value lowers the shown maximum: -10 turns 10,000 into 9,000.00.
    ''' </summary>
    Private Sub txtPtuPor_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPtuPor.LostFocus
        Try
            modDecPtuPorTop = txtPtuPor.Text
        Catch exc As Exception
            modDecPtuPorTop = 0
        End Try
        txtPtuPor.Text = Format(modDecPtuPorTop, "##0.0")
        modDecPtuTopMax = modDecPtuTop * (1 + (modDecPtuPorTop / 100))
        lblPtuTop.Text = Format(modDecPtuTopMax, "#,##0.00")
    End Sub

    Private Sub txtPtuPor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPtuPor.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtDiaPtu.Focus()
        End If
    End Sub

    Private Sub txtPtuPor_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPtuPor.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = Chr(46) Or e.KeyChar = Chr(45) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtPtuPor_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPtuPor.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtPtuTop.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Day counts use "#0", whose 0 placeholder keeps at least one digit, so zero shows as "0"
    ''' rather than an empty string.
    ''' </summary>
    Private Sub txtDiaPtu_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiaPtu.LostFocus
        Try
            modDecDiasPptu = txtDiaPtu.Text
        Catch exc As Exception
            modDecDiasPptu = 0
        End Try
        txtDiaPtu.Text = Format(modDecDiasPptu, "#0")
    End Sub

    Private Sub txtDiaCom_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiaCom.LostFocus
        Try
            modDecDiasCPtu = txtDiaCom.Text
        Catch exc As Exception
            modDecDiasCPtu = 0
        End Try
        txtDiaCom.Text = Format(modDecDiasCPtu, "#0")
    End Sub

    ''' <summary>
    ''' The handlers from here through txtPorAsist_LostFocus apply the same cycle: store the value,
    ''' fall back to 0, and reformat with two decimals and a thousands separator.
    ''' </summary>
    Private Sub txtPunt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPunt.LostFocus
        Try
            mBasePunt = txtPunt.Text
        Catch exc As Exception
            mBasePunt = 0
        End Try
        txtPunt.Text = Format(mBasePunt, "#,##0.00")
    End Sub

    Private Sub txtDesp1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesp1.LostFocus
        Try
            mBaseDesp1 = txtDesp1.Text
        Catch exc As Exception
            mBaseDesp1 = 0
        End Try
        txtDesp1.Text = Format(mBaseDesp1, "#,##0.00")
    End Sub

    Private Sub txtDesp2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesp2.LostFocus
        Try
            mBaseDesp2 = txtDesp2.Text
        Catch exc As Exception
            mBaseDesp2 = 0
        End Try
        txtDesp2.Text = Format(mBaseDesp2, "#,##0.00")
    End Sub

    Private Sub txtPorcDesp2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPorcDesp2.LostFocus
        Try
            mPorcDesp2 = txtPorcDesp2.Text
        Catch exc As Exception
            mPorcDesp2 = 0
        End Try
        txtPorcDesp2.Text = Format(mPorcDesp2, "#,##0.00")
    End Sub

    Private Sub txtFondAho_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFondAho.LostFocus
        Try
            mFacFondAho = txtFondAho.Text
        Catch exc As Exception
            mFacFondAho = 0
        End Try
        txtFondAho.Text = Format(mFacFondAho, "#,##0.00")
    End Sub

    Private Sub txtPorcFondAho_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPorcFondAho.LostFocus
        Try
            mPorcFondAho = txtPorcFondAho.Text
        Catch exc As Exception
            mPorcFondAho = 0
        End Try
        txtPorcFondAho.Text = Format(mPorcFondAho, "#,##0.00")
    End Sub

    Private Sub txtValeDesp_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            mPorcValeDesp = txtValeDesp.Text
        Catch exc As Exception
            mPorcValeDesp = 0
        End Try
        txtValeDesp.Text = Format(mPorcValeDesp, "#,##0.00")
    End Sub

    Private Sub txtPorPuntImss_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPorPuntImss.LostFocus
        Try
            mPorPuntImss = txtPorPuntImss.Text
        Catch exc As Exception
            mPorPuntImss = 0
        End Try
        txtPorPuntImss.Text = Format(mPorPuntImss, "#,##0.00")
    End Sub

    Private Sub txtPorPunt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPorPunt.LostFocus
        Try
            mPorPunt = txtPorPunt.Text
        Catch exc As Exception
            mPorPunt = 0
        End Try
        txtPorPunt.Text = Format(mPorPunt, "#,##0.00")
    End Sub

    ''' <summary>
    ''' Although its name says txtPorDesp, this handler is attached to txtPorDespImss through its
    ''' Handles clause and fills mPorDespImss.
    ''' </summary>
    Private Sub txtPorDesp_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPorDespImss.LostFocus
        Try
            mPorDespImss = txtPorDespImss.Text
        Catch exc As Exception
            mPorDespImss = 0
        End Try
        txtPorDespImss.Text = Format(mPorDespImss, "#,##0.00")
    End Sub

    Private Sub txtPorAsist_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPorAsist.LostFocus
        Try
            mPorAsist = txtPorAsist.Text
        Catch exc As Exception
            mPorAsist = 0
        End Try
        txtPorAsist.Text = Format(mPorAsist, "#,##0.00")
    End Sub

    ''' <summary>
    ''' Opens the bank lookup modally and reads the shared modClaveBan only after ShowDialog
    ''' returns. An empty key counts as no selection and sends the user back to txtBan; otherwise
    ''' the key is copied in and focus skips ahead to txtSalMin.
    ''' </summary>
    Private Sub cmnuConCatCen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuConCatCen.Click
        Dim frmNom_ConsultarBancos As New frmNom_ConsultarBancos
        frmNom_ConsultarBancos.ShowDialog()
        If modClaveBan = "" Then
            txtBan.Focus()
        Else
            txtBan.Text = modClaveBan
            txtSalMin.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same lookup pattern for the policy type. The chosen key is kept in modTipPol and shown
    ''' uppercased, then Leer_TipPol runs while txtTp already holds the new value.
    ''' </summary>
    Private Sub cmnuConTipPol_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuConTipPol.Click
        Dim frmNom_ConsultarTipPol As New frmNom_ConsultarTipPol
        frmNom_ConsultarTipPol.ShowDialog()
        If modClaveTipPol = "" Then
            txtTp.Focus()
        Else
            modTipPol = modClaveTipPol
            txtTp.Text = modTipPol
            txtTp.Text = txtTp.Text.ToUpper
            Leer_TipPol()
            txtRecNom.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The bank outputs are cleared before the query, so a missing row or a failure leaves lblBan,
    ''' modCveBanSat and bolExisteBan empty instead of showing the previous bank.
    ''' </summary>
    Private Sub Leer_Banco()
        Try
            modNomBan = ""
            lblBan.Text = ""
            modCveBanSat = ""
            bolExisteBan = False
            ' The connection is a shared field that the Finally block disposes at the end of each
            ' call, so the connection string is assigned again before every Open.
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strBan = "SELECT * FROM NomBan WHERE NomBan_Num = @NomBan_Num"
            cmdBan = New SqlCommand(strBan, cnnBDNom)
            ' txtBan.Text is bound as a parameter. Because the query uses SELECT *, the values
            ' read below are taken by column position, so their meaning depends on the column
            ' order of NomBan.
            cmdBan.Parameters.AddWithValue("@NomBan_Num", txtBan.Text)
            dapBan.SelectCommand = New SqlCommand(strBan, cnnBDNom)
            dapBan.SelectCommand.Parameters.AddWithValue("@NomBan_Num", txtBan.Text)
            darBan = cmdBan.ExecuteReader()
            If darBan.HasRows Then
                If darBan.Read() Then
                    Try
                        ' GetString throws for a database null, so each read is wrapped and falls
                        ' back to an empty value. bolExisteBan becomes True once a row is read,
                        ' even if the name column is null.
                        lblBan.Text = darBan.GetString(1).Trim()
                    Catch eExc As Exception
                        lblBan.Text = ""
                    End Try
                    bolExisteBan = True
                End If
                modNomBan = lblBan.Text
                Try
                    modCveBanSat = darBan.GetString(16).Trim
                Catch eExc As Exception
                    modCveBanSat = ""
                End Try
                Try
                    strBan = darBan.GetString(9).Trim
                    ' The logo file name from the row is appended to a folder built from strPF,
                    ' modPathDirSie and modPathDirLog. The old picture is disposed before the new
                    ' one is assigned. If loading throws, the box keeps its current image and
                    ' imgLogo is set to Nothing.
                    imgLogo = Image.FromFile(strPF & modPathDirSie & modPathDirLog & "\" & strBan.Trim)
                    If PicLogoBanco.Image IsNot Nothing Then PicLogoBanco.Image.Dispose()
                    PicLogoBanco.Image = imgLogo
                Catch ex As Exception
                    imgLogo = Nothing
                End Try
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdBan.Dispose()
            dapBan.Dispose()
            If darBan IsNot Nothing Then darBan.Close()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
        ' This runs after Finally even when no row matched, so modNomBan then takes whatever
        ' lblBan is showing, which is empty when no row was read.
        modNomBan = lblBan.Text.Trim
    End Sub

    ''' <summary>
    ''' Looks up one NomCon row by the form fields strTip and strCveCon, which the caller must set
    ''' first. The result comes back in strDesc, taken from column position 4, and in bolExisteCon.
    ''' strDesc is cleared outside the Try, so it is empty even when opening the connection fails.
    ''' </summary>
    Private Sub Leer_Con()
        strDesc = ""
        Try
            bolExisteCon = False
            cnnBDNomCon.ConnectionString = modstrcnnBDNom
            cnnBDNomCon.Open()
            strCon = "SELECT * FROM NomCon WHERE NomCon_Cve = @NomCon_Cve AND NomCon_Pos = @NomCon_Pos"
            cmdCon = New SqlCommand(strCon, cnnBDNomCon)
            cmdCon.Parameters.AddWithValue("@NomCon_Cve", strTip)
            cmdCon.Parameters.AddWithValue("@NomCon_Pos", strCveCon)
            dapCon.SelectCommand = New SqlCommand(strCon, cnnBDNomCon)
            dapCon.SelectCommand.Parameters.AddWithValue("@NomCon_Cve", strTip)
            dapCon.SelectCommand.Parameters.AddWithValue("@NomCon_Pos", strCveCon)
            darCon = cmdCon.ExecuteReader()
            If darCon.HasRows Then
                If darCon.Read() Then
                    Try
                        strDesc = darCon.GetString(4).Trim
                    Catch eExc As Exception
                        strDesc = ""
                    End Try
                    bolExisteCon = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            ' As in Leer_Banco, the shared connection is disposed here, and its connection string
            ' is reassigned at the start of the next call.
            cmdCon.Dispose()
            dapCon.Dispose()
            darCon.Close()
            cnnBDNomCon.Close()
            cnnBDNomCon.Dispose()
        End Try
    End Sub

End Class
