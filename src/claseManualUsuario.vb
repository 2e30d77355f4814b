Option Strict Off
Option Explicit On

''' <summary>
''' Opens the user manual modManualSis, in the folder modPathMan of the documentation site: the
''' address with the documentation user that Leer_SsDat builds (mstrUrl), or the plain site address
''' (mPathUrl) when there is none. The menu handlers set both names first and catch any error.
''' </summary>
Public Class claseManualUsuario

    Public Sub Proc_ManualUsuario()
        Dim strUrl As String

        If mstrUrl <> "" Then
            strUrl = mstrUrl
        Else
            strUrl = mPathUrl
        End If
        strUrl = strUrl & modPathMan & modManualSis

        System.Diagnostics.Process.Start(strUrl)
    End Sub
End Class
