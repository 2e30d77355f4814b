' Stand-in for the maker's installer assembly dllInstServSierra, which installs a Windows service.
' There is no such service here: the stand-in installs nothing.
Namespace dllInstServSierra
    Public Class claInstServSierra
        Public Sub Instalar_ServicioSierra()
        End Sub
    End Class
End Namespace
