' Stand-in for the maker's database updater dllActualizaBDOpe. It upgrades nothing; AutVerOpe
' reports an error (True) when the accounting or operation database cannot be opened.
Imports System.Data.SqlClient
Namespace dllActualizaBDOpe
    Public Class claActBDOpe
        Public Function AutVerOpe(strCnnBDCnt As String, strCnnBDOpe As String) As Boolean
            Try
                For Each strCnn In {strCnnBDCnt, strCnnBDOpe}
                    Using cnn As New SqlConnection(strCnn)
                        cnn.Open()
                    End Using
                Next
                Return False
            Catch ex As Exception
                Return True
            End Try
        End Function
    End Class
End Namespace
