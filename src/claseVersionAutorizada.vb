Option Strict Off
Option Explicit On

''' <summary>
''' The licence names the software version it covers in its key field (characters 95-102 of the SS
''' key, mCve). Validar_VersionAut sets modAccesoAutorizado True only when a licence was read and
''' that version is this one (modVersionSoftware); otherwise it says so and leaves it False.
''' </summary>
Public Class claseVersionAutorizada

    Public Sub Validar_VersionAut()
        modAccesoAutorizado = mExisteLicSs AndAlso mCve = modVersionSoftware

        If Not modAccesoAutorizado Then
            MessageBox.Show("La versión " & modVersionSoftware & " de su software no está autorizada por su licencia." & Chr(13) & "Comuniquese a Sierra...", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End If
    End Sub
End Class
