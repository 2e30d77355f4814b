' Stand-in for the outside control assembly ControlTextBoxStringNup: a TextBox for text that, unlike
' clase_TextBoxString, is not put into capitals ("Nup": no upper case).
Namespace ControlTextBoxStringNup
    Public Class clase_TextBoxStringNup
        Inherits System.Windows.Forms.TextBox
    End Class
End Namespace
