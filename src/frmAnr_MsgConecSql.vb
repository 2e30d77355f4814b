Partial Class frmAnr_MsgConecSql

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The label is set before showing, so the first paint already has the message. The form is
    ''' modeless, so the caller continues and must close it.
    ''' </summary>
    Public Overloads Sub Show(ByVal Message As String)

        lblStatus.Text = Message
        Me.Show()
        ' Process all Windows messages to ensure that the form is totally
        ' painted and refreshed before the status update message disappears.
        Application.DoEvents()
    End Sub
End Class
