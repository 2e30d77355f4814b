' Stand-in for the outside control assembly ControlTextBoxDecimal: a TextBox that takes only a
' decimal number (digits, one decimal point, a leading minus sign) and editing keys.
Namespace ControlTextBoxDecimal
    Public Class clase_TextBoxDecimal
        Inherits System.Windows.Forms.TextBox
        Protected Overrides Sub OnKeyPress(e As System.Windows.Forms.KeyPressEventArgs)
            Dim c As Char = e.KeyChar
            If Not (Char.IsControl(c) OrElse Char.IsDigit(c) OrElse (c = "."c AndAlso Not Text.Contains(".")) OrElse (c = "-"c AndAlso SelectionStart = 0 AndAlso Not Text.Contains("-"))) Then
                e.Handled = True
            End If
            MyBase.OnKeyPress(e)
        End Sub
    End Class
End Namespace
