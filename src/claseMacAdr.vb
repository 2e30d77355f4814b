Option Strict Off
Option Explicit On
Imports System.Net.NetworkInformation
Imports System.Security.Cryptography

''' <summary>
''' PC licences from the MAC addresses of the network cards (Windows XP reading: the cards that
''' are connected). Licencia_MacAdr fills modLicMacAdr(1..10), which Leer_mLicPc compares with
''' mLicPc. The licence of a card is six hexadecimal characters taken from the MD5 hash of its MAC
''' address, so the same card always gives the same licence.
''' </summary>
Public Class claseMacAdr

    Public Sub Licencia_MacAdr()
        Llenar_LicMacAdr(Licencias_Pc(False))
    End Sub

    ''' <summary>Licences of the Ethernet and wireless cards, in the order the system lists them;
    ''' with bolTodas False only those that are up.</summary>
    Friend Shared Function Licencias_Pc(ByVal bolTodas As Boolean) As List(Of String)
        Dim lstLic As New List(Of String)
        For Each nic As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
            Select Case nic.NetworkInterfaceType
                Case NetworkInterfaceType.Ethernet, NetworkInterfaceType.Wireless80211, NetworkInterfaceType.GigabitEthernet, NetworkInterfaceType.FastEthernetT
                    If bolTodas OrElse nic.OperationalStatus = OperationalStatus.Up Then
                        Dim bytMac() As Byte = nic.GetPhysicalAddress().GetAddressBytes()
                        If bytMac.Length > 0 Then lstLic.Add(Licencia_Mac(bytMac))
                    End If
            End Select
        Next
        Return lstLic
    End Function

    Friend Shared Function Licencia_Mac(ByVal bytMac() As Byte) As String
        Dim bytHash() As Byte
        Using md5 As New MD5CryptoServiceProvider
            bytHash = md5.ComputeHash(bytMac)
        End Using
        Return BitConverter.ToString(bytHash, 0, 3).Replace("-", "")
    End Function

    Friend Shared Sub Llenar_LicMacAdr(ByVal lstLic As List(Of String))
        For intI As Integer = 1 To 10
            If intI <= lstLic.Count Then
                modLicMacAdr(intI) = lstLic(intI - 1)
            Else
                modLicMacAdr(intI) = ""
            End If
        Next
    End Sub
End Class
