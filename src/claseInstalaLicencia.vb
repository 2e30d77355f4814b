Option Strict Off
Option Explicit On

''' <summary>
''' Installs the licence for the kind of connection of this installation: modCnx from the access
''' code modAccBD that Leer_servidor read ("010010" local 0, "010110" red 1, "011010" internet 2,
''' any other local). The start keeps it in strCnx across the licence server check.
''' </summary>
Public Class claseInstalaLicencia

    Public Sub Instala_licencia()
        Select Case modAccBD
            Case "010110"
                modCnx = "1"
            Case "011010"
                modCnx = "2"
            Case Else
                modCnx = "0"
        End Select
    End Sub
End Class
