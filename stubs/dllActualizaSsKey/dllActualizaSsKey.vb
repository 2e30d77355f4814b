' Stand-in for the maker's licence updater dllActualizaSsKey, which refreshes the SS<licence>.key
' file from the licence server. It creates no key file: the program's own key checks stay in force.
Namespace dllActualizaSsKey
    Public Class claActSsKey
        Public Sub AutSsKey(strKey As String, strAccBD As String, strClaveLicencia As String, strNomSvrSql As String)
        End Sub
    End Class
End Namespace
