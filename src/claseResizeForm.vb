Option Strict Off
Option Explicit On

''' <summary>
''' Scales a form laid out for mWidht x mHeight (1024 x 768) to the size of the screen, never past
''' it (a form the platform has already drawn larger is scaled to fit), and the column widths of the
''' grid in mGrd or mGrdView by the same horizontal factor.
''' </summary>
Public Class claseResizeForm
    Private sngFactorX As Single = Screen.PrimaryScreen.Bounds.Width / mWidht

    Public Sub ResizeForm(ByVal frm As Form, ByVal mWidht As Integer, ByVal mHeight As Integer)
        sngFactorX = Screen.PrimaryScreen.Bounds.Width / Math.Max(mWidht, frm.Width)
        Dim fy As Single = Screen.PrimaryScreen.Bounds.Height / Math.Max(mHeight, frm.Height)
        If sngFactorX <> 1 OrElse fy <> 1 Then frm.Scale(New SizeF(sngFactorX, fy))
    End Sub

    Public Sub ResizeGrid()
        If mGrd Is Nothing Then Exit Sub
        For Each tabStyle As DataGridTableStyle In mGrd.TableStyles
            For Each colStyle As DataGridColumnStyle In tabStyle.GridColumnStyles
                colStyle.Width = CInt(colStyle.Width * sngFactorX)
            Next
        Next
    End Sub

    Public Sub ResizeGridView()
        If mGrdView Is Nothing Then Exit Sub
        For Each col As DataGridViewColumn In mGrdView.Columns
            col.Width = CInt(col.Width * sngFactorX)
        Next
    End Sub
End Class
