Option Strict Off
Option Explicit On
Imports System.IO

''' <summary>
''' The Sierra database utilities leave the document UtiKeyDoc.txt in SierraDocs while they hold
''' the databases (a restore or a key update). While it is there this program must not start:
''' ValidarUtiKeyDoc says so and sets mBolValUtiKeyDoc True, which makes the start close.
''' </summary>
Public Class claseValidaUtiKeyDoc

    Public Sub ValidarUtiKeyDoc()
        mBolValUtiKeyDoc = File.Exists(Mid(CurDir(), 1, 2) & "\SierraDocs\UtiKeyDoc.txt")

        If mBolValUtiKeyDoc Then
            MessageBox.Show("Las utilerías de Sierra están en proceso." & Chr(13) & "Intente más tarde...", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End If
    End Sub
End Class
