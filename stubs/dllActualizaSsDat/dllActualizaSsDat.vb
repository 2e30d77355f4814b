' Stand-in for the maker's licence updater dllActualizaSsDat, which installs or refreshes ss.dat.
' It creates no ss.dat file: the program's own check of that file stays in force.
Namespace dllActualizaSsDat
    Public Class claActSsDat
        Public Sub Instalar_SsDat()
        End Sub
    End Class
End Namespace
