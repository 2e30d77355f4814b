Option Strict Off
Option Explicit On

''' <summary>
''' PC licences from the MAC addresses on Windows Vista and later, which also list the cards that
''' are not connected: fills modLicMacAdr(1..10) with the licence of every card (see claseMacAdr).
''' </summary>
Public Class claseMacAdrVista

    Public Sub Licencia_MacAdrVista()
        claseMacAdr.Llenar_LicMacAdr(claseMacAdr.Licencias_Pc(True))
    End Sub
End Class
