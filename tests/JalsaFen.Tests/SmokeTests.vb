Public Class SmokeTests
    <Fact>
    Public Sub MessageBoxIsAnswered()
        Dim msgs As New List(Of String)
        Dim r As DialogResult
        TestEnv.Ui(Sub()
                       Dim f As New frmAnr_AltIesp
                       f.Show()
                       TestEnv.ExpectMessage(msgs, DialogResult.Yes)
                       r = MessageBox.Show("hola mundo", "cap", MessageBoxButtons.YesNo)
                   End Sub)
        Assert.Equal(DialogResult.Yes, r)
        Assert.Equal({"hola mundo"}, msgs.ToArray())
    End Sub
End Class
