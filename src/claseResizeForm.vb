Option Strict Off
Option Explicit On

''' <summary>
''' Scales a form laid out for mWidht x mHeight (1024 x 768) to the size of the screen, and the
''' column widths of the grid in mGrd or mGrdView by the same horizontal factor.
''' </summary>
Public Class claseResizeForm
    Private Function FactorX() As Single
        Return Screen.PrimaryScreen.Bounds.Width / mWidht
    End Function

    Private Function FactorY() As Single
        Return Screen.PrimaryScreen.Bounds.Height / mHeight
    End Function

    Public Sub ResizeForm(ByVal frm As Form, ByVal mWidht As Integer, ByVal mHeight As Integer)
        Dim fx As Single = Screen.PrimaryScreen.Bounds.Width / mWidht
        Dim fy As Single = Screen.PrimaryScreen.Bounds.Height / mHeight
        If fx <> 1 OrElse fy <> 1 Then frm.Scale(New SizeF(fx, fy))
    End Sub

    Public Sub ResizeGrid()
        If mGrd Is Nothing Then Exit Sub
        For Each tabStyle As DataGridTableStyle In mGrd.TableStyles
            For Each colStyle As DataGridColumnStyle In tabStyle.GridColumnStyles
                colStyle.Width = CInt(colStyle.Width * FactorX())
            Next
        Next
    End Sub

    Public Sub ResizeGridView()
        If mGrdView Is Nothing Then Exit Sub
        For Each col As DataGridViewColumn In mGrdView.Columns
            col.Width = CInt(col.Width * FactorX())
        Next
    End Sub
End Class
