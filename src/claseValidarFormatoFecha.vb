Option Strict Off
Option Explicit On

''' <summary>
''' The program keeps dates as 10-character short dates in day/month/year order (User.dat, the trial
''' dates of the licence). ValidaFormatoFecha sets bolAutorizaFecha True only when the short date
''' format of this PC gives them so (31/12/yyyy); otherwise it asks for that format.
''' </summary>
Public Class claseValidarFormatoFecha
    Public bolAutorizaFecha As Boolean

    Public Sub ValidaFormatoFecha()
        bolAutorizaFecha = (DateSerial(Today.Year, 12, 31).ToShortDateString = "31/12/" & Today.Year.ToString)

        If Not bolAutorizaFecha Then
            MessageBox.Show("El formato de fecha corta de su computadora debe ser dd/mm/aaaa." & Chr(13) & "Modifíquelo en la configuración regional.", "Formato de fecha", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End If
    End Sub
End Class
