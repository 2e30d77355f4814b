Option Strict Off
Option Explicit On

''' <summary>
''' Licences of the server. The main form only constructs it (frmAnr_MenuPrincipal.Designer.vb);
''' no member of it is used.
''' </summary>
Public Class claseLicsServidor
End Class
