''' <summary>
''' Start screen with the program's name. The main form constructs it but never shows it.
''' </summary>
Public Class frmAnr_Splash

    Inherits System.Windows.Forms.Form

End Class
