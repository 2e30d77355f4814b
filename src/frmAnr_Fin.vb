''' <summary>
''' End screen of the program. The main form constructs it but never shows it.
''' </summary>
Public Class frmAnr_Fin

    Inherits System.Windows.Forms.Form

End Class
