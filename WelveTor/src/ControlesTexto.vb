' Stand-ins for the maker's control libraries ControlTextBoxDecimal, ControlTextBoxEntero,
' ControlTextBoxString and ControlTextBoxStringNup: plain TextBoxes that filter the keys typed.
Option Explicit On

''' <summary>The same column under the root namespace, where most forms name it.</summary>
Public Class DataGridTextBoxColumnNoActiveCell
    Inherits Global.ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
End Class

Namespace Global.ControlTextBoxEntero
    ''' <summary>Digits only.</summary>
    Public Class clase_TextBoxEntero
        Inherits TextBox
        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            If Not Char.IsControl(e.KeyChar) AndAlso (e.KeyChar < "0"c OrElse e.KeyChar > "9"c) Then e.Handled = True
            MyBase.OnKeyPress(e)
        End Sub
    End Class
End Namespace

Namespace Global.ControlTextBoxDecimal
    ''' <summary>Digits, the thousands "," the callers format with, and one decimal point.</summary>
    Public Class clase_TextBoxDecimal
        Inherits TextBox
        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            Select Case e.KeyChar
                Case "0"c To "9"c, ","c
                Case "."c
                    If Me.Text.Remove(Me.SelectionStart, Me.SelectionLength).Contains(".") Then e.Handled = True
                Case Else
                    If Not Char.IsControl(e.KeyChar) Then e.Handled = True
            End Select
            MyBase.OnKeyPress(e)
        End Sub
    End Class
End Namespace

Namespace Global.ControlTextBoxString
    ''' <summary>Text typed in upper case (not in password boxes); the quote is refused.</summary>
    Public Class clase_TextBoxString
        Inherits TextBox
        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            If e.KeyChar = "'"c Then
                e.Handled = True
            ElseIf Me.PasswordChar = ChrW(0) Then
                e.KeyChar = Char.ToUpper(e.KeyChar)
            End If
            MyBase.OnKeyPress(e)
        End Sub
    End Class

    ''' <summary>A DataGrid column that shows its text and opens no edit cell.</summary>
    Public Class DataGridTextBoxColumnNoActiveCell
        Inherits DataGridTextBoxColumn
        Protected Overrides Sub Edit(ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal bounds As Rectangle, ByVal [readOnly] As Boolean, ByVal displayText As String, ByVal cellIsVisible As Boolean)
        End Sub
    End Class
End Namespace

Namespace Global.ControlTextBoxStringNup
    ''' <summary>Text kept as typed (no upper case); the quote is refused.</summary>
    Public Class clase_TextBoxStringNup
        Inherits TextBox
        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            If e.KeyChar = "'"c Then e.Handled = True
            MyBase.OnKeyPress(e)
        End Sub
    End Class
End Namespace
