Option Strict Off
Option Explicit On

''' <summary>
''' Licence of this PC: mLicPc is the licence of its first network card (claseMacAdr), "000000"
''' when it has none. The start compares it with the PC licence of the SS key (mLicAutPc).
''' </summary>
Public Class claseLeerLicMacAdr

    Public Sub Leer_LicenciaMac()
        Dim lstLic As List(Of String)

        mLicPc = "000000"
        Try
            lstLic = claseMacAdr.Licencias_Pc(True)
            If lstLic.Count > 0 Then mLicPc = lstLic(0)
        Catch ex As Exception
        End Try
    End Sub
End Class
