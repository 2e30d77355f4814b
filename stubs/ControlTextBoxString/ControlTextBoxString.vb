' Stand-in for the outside control assembly ControlTextBoxString: a TextBox for text, which it
' keeps in capitals. Only the input rule its name gives; everything else is the TextBox's.
Namespace ControlTextBoxString
    Public Class clase_TextBoxString
        Inherits System.Windows.Forms.TextBox
        Public Sub New()
            CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        End Sub
    End Class
End Namespace
