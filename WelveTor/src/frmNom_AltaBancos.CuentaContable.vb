' Drives two parallel groups of four numeric boxes, txtCc1–txtCc4 and txtCc1x–txtcc4x, in which a
' ledger account key is typed as four-digit segments, each one level deeper in the account
' catalogue. KeyPress filters characters, and KeyDown either pads a short segment with leading
' zeros or validates the key when a segment is left empty. Once a segment reaches MaxLength,
' TextChanged joins the segments with single spaces, asks a level-specific stored procedure for
' the name, shows it in the matching label and moves focus on. GotFocus and KeyUp keep the user
' from skipping past an empty earlier segment. The handlers pass data through form fields rather
' than parameters, so order matters: strNomCta must be set before Leer_NomCta, which leaves its
' answer in strCtaM123, and strCtaContab must be set before Leer_CtaContab, which fills strDesc
' and bolExisteCnt.
Imports System
Imports VB = Microsoft.VisualBasic
Imports System.Data
Imports System.Data.SqlClient
Imports ControlTextBoxString

Partial Public Class frmNom_AltaBancos
    Inherits System.Windows.Forms.Form

    Private Sub txtCc2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc2.TextChanged
        ' The lookup runs only when the box is full. Clearing the text after a miss fires this
        ' handler again with length zero, which falls through without a second lookup.
        If Len(txtCc2.Text) = txtCc2.MaxLength Then
            ' The key is built in spaced form, e.g. "1101" and "0001" give "1101 0001", which is
            ' the layout the Mid offsets in Verifica_Cc expect.
            strCtaContab = txtCc1.Text & " " & txtCc2.Text
            strNomCta = "EXEC sp_NomSub " & PreparaStr(strCtaContab)
            Leer_NomCta()
            ' Leer_NomCta resets strCtaM123 to Nothing, so a missing row and a failed query both
            ' arrive here as Nothing. VB string comparison also treats an empty name as equal to
            ' Nothing, so an empty name counts as not found too.
            If strCtaM123 <> Nothing Then
                lblSub1.Text = strCtaM123.Trim
                txtCc3.Focus()
            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Clearing the segment forces the user to retype it.
                txtCc2.Text = ""
                txtCc2.SelectAll()
                txtCc2.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyUp
        ' Up or Escape steps back one segment, mirroring the forward moves made in KeyDown and
        ' TextChanged.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc1.Focus()
        End If
    End Sub
    Private Sub txtCc2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Enter or Down acts on the segment length. Empty means the user stopped at the major
            ' account, one to three digits are left-padded, and a full segment simply advances.
            Select Case Len(txtCc2.Text)
                Case 0
                    ' With the subaccount empty, only a major account was entered. Its description
                    ' is fetched just for the message, the move is refused in every case, and
                    ' focus stays here.
                    strCtaContab = txtCc1.Text
                    Leer_CtaContab()
                    MessageBox.Show("No se permiten movimientos a nivel cuenta de mayor. " & Chr(13) & "La cuenta " & txtCc1.Text & " " & strDesc & Chr(13) & "es una cuenta de mayor. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCc2.Focus()
                Case 1, 2, 3
                    ' StrDup pads the segment to four characters, e.g. "7" becomes "0007". When
                    ' MaxLength is four, the new text reaches it, so TextChanged performs the name
                    ' lookup and the focus move.
                    txtCc2.Text = StrDup(4 - Len(txtCc2.Text), "0") & txtCc2.Text
                Case txtCc2.MaxLength
                    txtCc3.Focus()
            End Select
        End If
    End Sub
    Private Sub txtCc2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc2.KeyPress
        ' Enter, Tab and Escape are marked handled so they never reach the box as characters.
        ' Navigation for those keys is done in KeyDown and KeyUp.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            ' Anything other than a digit or a control character such as Backspace is discarded,
            ' so the segment holds only digits.
            If Not (Char.IsNumber(e.KeyChar)) And Not (Char.IsControl(e.KeyChar)) Then
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtCc2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc2.GotFocus
        ' Entering the second segment while the first is still empty sends focus back, so segments
        ' are filled in order.
        If Len(txtCc1.Text) = 0 Then
            txtCc1.Focus()
        End If
    End Sub

    Private Sub txtCc3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc3.TextChanged
        ' Same flow as the second segment but with three segments and sp_NomSubSub, e.g. "1101
        ' 0001 0002". On success the name goes to lblSub2 and focus moves to txtCc4.
        If Len(txtCc3.Text) = txtCc3.MaxLength Then
            strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text
            strNomCta = "EXEC sp_NomSubSub " & PreparaStr(strCtaContab)
            Leer_NomCta()
            If strCtaM123 <> Nothing Then
                lblSub2.Text = strCtaM123.Trim
                txtCc4.Focus()
            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc3.Text = ""
                txtCc3.SelectAll()
                txtCc3.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc2.Focus()
        End If
    End Sub
    Private Sub txtCc3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Select Case Len(txtCc3.Text)
                Case 0
                    ' Stopping with the third segment empty means the key has two segments.
                    ' Verifica_Cc then sets bolExisteNivInf (the account has children) and
                    ' bolExisteCnt (the account exists).
                    Verifica_Cc()
                    ' Only accounts without children are accepted, so a parent account is refused
                    ' and the user stays here to type the next segment.
                    If bolExisteNivInf Then
                        MessageBox.Show("Solo se permiten movimientos a último nivel." & Chr(13) & "La cuenta " & Chr(13) & strCtaContab & " " & strDesc & Chr(13) & "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtCc3.Focus()
                    Else
                        ' When the two-segment account is unknown, the second segment is cleared
                        ' and refocused, because that is the part that failed.
                        If Not bolExisteCnt Then
                            MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtCc2.Text = ""
                            txtCc2.Focus()
                        End If
                    End If
                Case 1, 2, 3
                    ' Same zero-padding as the second segment, e.g. "12" becomes "0012".
                    txtCc3.Text = StrDup(4 - Len(txtCc3.Text), "0") & txtCc3.Text
                Case txtCc3.MaxLength
                    txtCc4.Focus()
            End Select
        End If
    End Sub
    Private Sub txtCc3_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc3.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Not (Char.IsNumber(e.KeyChar)) And Not (Char.IsControl(e.KeyChar)) Then
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtCc3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc3.GotFocus
        ' Redirects a premature focus. If the second segment is empty, focus goes to the first
        ' when that is also empty, or else to the second. A first segment whose length is not four
        ' makes the second segment be cleared and re-entered.
        If Len(txtCc2.Text) = 0 Then
            If Len(txtCc1.Text) = 0 Then
                txtCc1.Focus()
            ElseIf Len(txtCc1.Text) = 4 Then
                txtCc2.Focus()
            Else
                txtCc2.Text = ""
                txtCc2.Focus()
            End If
        ElseIf Len(txtCc1.Text) = 4 Then
            txtCc3.Focus()
        Else
            txtCc2.Text = ""
            txtCc2.Focus()
        End If
    End Sub

    Private Sub txtCc4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc4.TextChanged
        If Len(txtCc4.Text) = txtCc4.MaxLength Then
            ' The four segments form the full key, e.g. "1101 0001 0002 0003". On success the name
            ' is also copied to strDesc, so later messages quote the deepest account.
            strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text & " " & txtCc4.Text
            strNomCta = "EXEC sp_NomSubSubSub " & PreparaStr(strCtaContab)
            Leer_NomCta()
            If strCtaM123 <> Nothing Then
                lblSub3.Text = strCtaM123.Trim
                strDesc = strCtaM123.Trim
            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc4.Text = ""
                txtCc4.SelectAll()
                txtCc4.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc4_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc3.Focus()
        End If
    End Sub
    Private Sub txtCc4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Select Case Len(txtCc4.Text)
                Case 0
                    ' An empty fourth segment means the key has three segments. The same leaf and
                    ' existence checks apply as in the third box, but a missing account clears and
                    ' refocuses this box.
                    Verifica_Cc()
                    If bolExisteNivInf Then
                        MessageBox.Show("Solo se permiten movimientos a último nivel." & Chr(13) & "La cuenta " & Chr(13) & strCtaContab & " " & strDesc & Chr(13) & "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtCc4.Focus()
                    Else
                        If Not bolExisteCnt Then
                            MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtCc4.Text = ""
                            txtCc4.Focus()
                        End If
                    End If
                Case 1, 2, 3
                    txtCc4.Text = StrDup(4 - Len(txtCc4.Text), "0") & txtCc4.Text
                ' A full fourth segment makes a sixteen-digit key, which Verifica_Cc treats as a
                ' leaf. Its flags are not examined in this handler.
                Case txtCc4.MaxLength
                    Verifica_Cc()
            End Select
        End If
    End Sub
    Private Sub txtCc4_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc4.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            MyBase.OnKeyPress(e)
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub txtCc4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc4.GotFocus
        ' A redirect happens only when the third segment is empty, and it goes to the earliest
        ' empty segment before it. Otherwise focus stays here.
        If Len(txtCc3.Text) = 0 Then
            If Len(txtCc2.Text) = 0 Then
                If Len(txtCc1.Text) = 0 Then
                    txtCc1.Focus()
                Else
                    txtCc2.Focus()
                End If
            Else
                txtCc3.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Second group, first segment: once full, the segment is looked up as a major account through
    ''' sp_NomMayor and its name is shown in lblMayorx.
    ''' </summary>
    Private Sub txtCc1x_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc1x.TextChanged
        If Len(txtCc1x.Text) = txtCc1x.MaxLength Then
            strCtaContab = txtCc1x.Text
            strNomCta = "EXEC sp_NomMayor " & PreparaStr(strCtaContab)
            Leer_NomCta()
            If strCtaM123 <> Nothing Then
                lblMayorx.Text = strCtaM123.Trim
                txtcc2x.Focus()
            Else
                MessageBox.Show("No existe la cuenta de mayor " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' On a miss the text is selected rather than cleared, so typing replaces the whole
                ' segment.
                txtCc1x.SelectAll()
                txtCc1x.Focus()
            End If
        End If
    End Sub
    Private Sub txtCc1x_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc1x.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Enter or Down advances only from a four-character segment; otherwise focus stays
            ' put.
            If Len(txtCc1x.Text) = 4 Then
                txtcc2x.Focus()
            Else
                txtCc1x.Focus()
            End If
        End If
    End Sub
    Private Sub txtCc1x_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc1x.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Not (Char.IsNumber(e.KeyChar)) And Not (Char.IsControl(e.KeyChar)) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors txtCc2_TextChanged for the second group, writing the name to lblSub1x.
    ''' </summary>
    Private Sub txtCc2x_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtcc2x.TextChanged
        If Len(txtcc2x.Text) = txtcc2x.MaxLength Then
            strCtaContab = txtCc1x.Text & " " & txtcc2x.Text
            strNomCta = "EXEC sp_NomSub " & PreparaStr(strCtaContab)
            Leer_NomCta()
            If strCtaM123 <> Nothing Then
                lblSub1x.Text = strCtaM123.Trim
                txtcc3x.Focus()
            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtcc2x.Text = ""
                txtcc2x.SelectAll()
                txtcc2x.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc2x_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtcc2x.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc1x.Focus()
        End If
    End Sub
    Private Sub txtCc2x_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtcc2x.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Select Case Len(txtcc2x.Text)
                Case 0
                    ' As in the first group, an empty subaccount leaves only a major account, and
                    ' that is refused in every case.
                    strCtaContab = txtCc1x.Text
                    Leer_CtaContab()
                    MessageBox.Show("No se permiten movimientos a nivel cuenta de mayor. " & Chr(13) & "La cuenta " & txtCc1x.Text & " " & strDesc & Chr(13) & "es una cuenta de mayor. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtcc2x.Focus()
                Case 1, 2, 3
                    ' Pads to four characters, so TextChanged can run the lookup when MaxLength is
                    ' four.
                    txtcc2x.Text = StrDup(4 - Len(txtcc2x.Text), "0") & txtcc2x.Text
                Case txtcc2x.MaxLength
                    txtcc3x.Focus()
            End Select
        End If
    End Sub
    Private Sub txtCc2x_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcc2x.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Not (Char.IsNumber(e.KeyChar)) And Not (Char.IsControl(e.KeyChar)) Then
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtCc2x_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcc2x.GotFocus
        If Len(txtCc1x.Text) = 0 Then
            txtCc1x.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors txtCc3_TextChanged for the second group, writing to lblSub2x and moving to txtcc4x.
    ''' </summary>
    Private Sub txtCc3x_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtcc3x.TextChanged
        If Len(txtcc3x.Text) = txtcc3x.MaxLength Then
            strCtaContab = txtCc1x.Text & " " & txtcc2x.Text & " " & txtcc3x.Text
            strNomCta = "EXEC sp_NomSubSub " & PreparaStr(strCtaContab)
            Leer_NomCta()
            If strCtaM123 <> Nothing Then
                lblSub2x.Text = strCtaM123.Trim
                txtcc4x.Focus()
            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtcc3x.Text = ""
                txtcc3x.SelectAll()
                txtcc3x.Focus()
            End If
        End If
    End Sub
    Private Sub txtCc3x_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtcc3x.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtcc2x.Focus()
        End If
    End Sub
    Private Sub txtCc3x_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtcc3x.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Select Case Len(txtcc3x.Text)
                Case 0
                    ' Same checks as txtCc3_KeyDown, but run through Verifica_Ccx. The messages
                    ' read the shared fields bolExisteNivInf, bolExisteCnt, strCtaContab and
                    ' strDesc after that call.
                    Verifica_Ccx()
                    If bolExisteNivInf Then
                        MessageBox.Show("Solo se permiten movimientos a último nivel." & Chr(13) & "La cuenta " & Chr(13) & strCtaContab & " " & strDesc & Chr(13) & "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtcc3x.Focus()
                    Else
                        If Not bolExisteCnt Then
                            MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtcc2x.Text = ""
                            txtcc2x.Focus()
                        End If
                    End If
                Case 1, 2, 3
                    txtcc3x.Text = StrDup(4 - Len(txtcc3x.Text), "0") & txtcc3x.Text
                Case txtcc3x.MaxLength
                    txtcc4x.Focus()
            End Select
        End If
    End Sub
    Private Sub txtCc3x_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcc3x.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Not (Char.IsNumber(e.KeyChar)) And Not (Char.IsControl(e.KeyChar)) Then
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtCc3x_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcc3x.GotFocus
        ' Same redirect rules as txtCc3_GotFocus, applied to the second group's boxes.
        If Len(txtcc2x.Text) = 0 Then
            If Len(txtCc1x.Text) = 0 Then
                txtCc1x.Focus()
            ElseIf Len(txtCc1x.Text) = 4 Then
                txtcc2x.Focus()
            Else
                txtcc2x.Text = ""
                txtcc2x.Focus()
            End If
        ElseIf Len(txtCc1x.Text) = 4 Then
            txtcc3x.Focus()
        Else
            txtcc2x.Text = ""
            txtcc2x.Focus()
        End If
    End Sub

    Private Sub txtCc4x_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtcc4x.TextChanged
        If Len(txtcc4x.Text) = txtcc4x.MaxLength Then
            ' Mirrors txtCc4_TextChanged. strDesc receives the deepest name here too, so both
            ' groups share that field.
            strCtaContab = txtCc1x.Text & " " & txtcc2x.Text & " " & txtcc3x.Text & " " & txtcc4x.Text
            strNomCta = "EXEC sp_NomSubSubSub " & PreparaStr(strCtaContab)
            Leer_NomCta()
            If strCtaM123 <> Nothing Then
                lblSub3x.Text = strCtaM123.Trim
                strDesc = strCtaM123.Trim
            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtcc4x.Text = ""
                txtcc4x.SelectAll()
                txtcc4x.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc4x_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtcc4x.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtcc3x.Focus()
        End If
    End Sub
    Private Sub txtCc4x_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtcc4x.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Select Case Len(txtcc4x.Text)
                Case 0
                    ' Three-segment key in the second group: the account is refused if it has
                    ' children, or if it does not exist.
                    Verifica_Ccx()
                    If bolExisteNivInf Then
                        MessageBox.Show("Solo se permiten movimientos a último nivel." & Chr(13) & "La cuenta " & Chr(13) & strCtaContab & " " & strDesc & Chr(13) & "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtcc4x.Focus()
                    Else
                        If Not bolExisteCnt Then
                            MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtcc4x.Text = ""
                            txtcc4x.Focus()
                        End If
                    End If
                Case 1, 2, 3
                    txtcc4x.Text = StrDup(4 - Len(txtcc4x.Text), "0") & txtcc4x.Text
                Case txtcc4x.MaxLength
                    ' A full fourth segment runs Verifica_Ccx, and its flags are not examined
                    ' here.
                    Verifica_Ccx()
            End Select
        End If
    End Sub
    Private Sub txtCc4x_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcc4x.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            ' Accepted keys are forwarded to the form's OnKeyPress, as in txtCc4_KeyPress.
            MyBase.OnKeyPress(e)
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub txtCc4x_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcc4x.GotFocus
        ' Redirects only when the third segment is empty, sending focus to the earliest empty
        ' segment of the second group.
        If Len(txtcc3x.Text) = 0 Then
            If Len(txtcc2x.Text) = 0 Then
                If Len(txtCc1x.Text) = 0 Then
                    txtCc1x.Focus()
                Else
                    txtcc2x.Focus()
                End If
            Else
                txtcc3x.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs whatever statement is in strNomCta and keeps the first column of the first row in
    ''' strCtaM123. The TextChanged handlers set strNomCta to an EXEC of a name procedure before
    ''' calling.
    ''' </summary>
    Private Sub Leer_NomCta()
        ' The reset comes first, so that no row, or any exception, leaves Nothing, which the
        ' callers here read as "account not found".
        strCtaM123 = Nothing
        Try
            ' The connection string is assigned on every call because the same connection object
            ' is closed and disposed at the end of each call.
            cnnBDCntNomCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntNomCta.Open()
            cmdNomCta = New SqlCommand(strNomCta, cnnBDCntNomCta)
            ' ExecuteScalar returns Nothing when the procedure yields no rows.
            strCtaM123 = cmdNomCta.ExecuteScalar
        Catch ex As Exception
            ' Errors are only displayed. The caller then sees Nothing and also reports the account
            ' as missing.
            MessageBox.Show(ex.Message)
        Finally
            ' Cleanup runs on both success and failure, so no connection stays open between
            ' keystrokes.
            cmdNomCta.Dispose()
            cnnBDCntNomCta.Close()
            cnnBDCntNomCta.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Looks up strCtaContab in CntCat by exact key. A match leaves the trimmed second column in
    ''' strDesc and True in bolExisteCnt; no match leaves strDesc empty and bolExisteCnt False.
    ''' </summary>
    Private Sub Leer_CtaContab()
        strDesc = ""
        Try
            bolExisteCnt = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            ' A parameter carries the key, with an empty string substituted when strCtaContab is
            ' Nothing.
            strCuenta = "SELECT * FROM CntCat WHERE CntCat_Clave = @CntCat_Clave"
            cmdCuenta = New SqlCommand(strCuenta, cnnBDCnt)
            cmdCuenta.Parameters.AddWithValue("@CntCat_Clave", If(strCtaContab, ""))
            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand.Parameters.AddWithValue("@CntCat_Clave", If(strCtaContab, ""))
            darCuenta = cmdCuenta.ExecuteReader
            ' Only the first matching row is read, and column 1 is taken as the description.
            If darCuenta.HasRows AndAlso darCuenta.Read Then
                strDesc = darCuenta.GetString(1).Trim
                bolExisteCnt = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' Releases the command, reader and connection whether or not the query succeeded.
            cmdCuenta.Dispose()
            dapCuenta.Dispose()
            darCuenta.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Validates the key typed in the first group. It fills the name labels of the parent levels
    ''' and sets bolExisteNivInf to say whether the account still has children. It then checks the
    ''' account itself through Leer_CtaContab.
    ''' </summary>
    Private Sub Verifica_Cc()
        ' strClave joins the segments without spaces, so its length counts digits: two segments
        ' give 8, three give 12 and four give 16.
        strClave = (txtCc1.Text.Trim & txtCc2.Text.Trim & txtCc3.Text.Trim & txtCc4.Text.Trim).Trim
        ' A nonzero length converts to True. An empty key sends focus back to the first segment
        ' instead.
        If Len(strClave) Then
            Agregar_espacios()
            Inicializa_MensajeCuenta()
            ' The account is assumed to have children. The sixteen-digit case clears this flag,
            ' and a length not listed, such as 4, leaves it True.
            bolExisteNivInf = True
            Select Case Len(strClave)
                Case 8 'cuenta de mayor
                    ' Each level lookup saves the full key, narrows strCtaContab to the parent
                    ' prefix for Leer_CtaContab, then restores it. Without the restore, the final
                    ' lookup below would check the parent instead of the typed account.
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Leer_CtaContab()
                    lblMayor.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    'Filtra nivel inferior
                    strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,9) = " & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("14") & ""
                    ' Looks for children one level down: keys whose first 9 characters equal the
                    ' spaced two-segment key, e.g. "1101 0001", and whose total length is 14,
                    ' which means three segments.
                    Leer_NivelInf()
                Case 12 'cuenta de subcuenta
                    'carga mayor
                    strCtaContabAnt = strCtaContab
                    ' Mid with offset 1 and length 4 takes the major segment, e.g. "1101" from
                    ' "1101 0001 0002".
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Leer_CtaContab()
                    lblMayor.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    'carga subcuenta
                    strCtaContabAnt = strCtaContab
                    ' Offsets 1 and 6 pick the first two segments around the space at position 5,
                    ' so "1101 0001 0002" gives "1101 0001".
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                    Leer_CtaContab()
                    lblSub1.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    'Filtra nivel inferior
                    strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,14) = " & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("19") & ""
                    ' Child filter for a three-segment key: the first 14 characters equal that key
                    ' and the length is 19, which means four segments.
                    Leer_NivelInf()
                Case 16 'cuenta de sub-subcuenta
                    'carga mayor
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Leer_CtaContab()
                    lblMayor.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    'carga subcuenta
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                    Leer_CtaContab()
                    lblSub1.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    'carga subsubcuenta
                    strCtaContabAnt = strCtaContab
                    ' Offset 11 skips the second space, so "1101 0001 0002 0003" yields "1101 0001
                    ' 0002" for the third-level label.
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4) & " " & Mid(strCtaContab, 11, 4)
                    Leer_CtaContab()
                    lblSub2.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    ' Four segments are the deepest level handled here, so no child query is made
                    ' and the account counts as a leaf.
                    bolExisteNivInf = False
            End Select
            ' The full key is looked up last, setting bolExisteCnt and strDesc, which the calling
            ' KeyDown handlers check and quote.
            Leer_CtaContab()
        Else
            txtCc1.Focus()
        End If
    End Sub
End Class
