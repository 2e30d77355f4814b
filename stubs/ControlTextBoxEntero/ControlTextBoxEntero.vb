' Stand-in for the outside control assembly ControlTextBoxEntero: a TextBox that takes only an
' integer ("entero": digits) and editing keys.
Namespace ControlTextBoxEntero
    Public Class clase_TextBoxEntero
        Inherits System.Windows.Forms.TextBox
        Protected Overrides Sub OnKeyPress(e As System.Windows.Forms.KeyPressEventArgs)
            If Not (Char.IsControl(e.KeyChar) OrElse Char.IsDigit(e.KeyChar)) Then e.Handled = True
            MyBase.OnKeyPress(e)
        End Sub
    End Class
End Namespace
