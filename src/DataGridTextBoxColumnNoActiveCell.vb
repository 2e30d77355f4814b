Option Strict Off
Option Explicit On

''' <summary>
''' A DataGrid text column that shows no edit cell: selecting a cell of it opens no TextBox, so
''' its values are only displayed.
''' </summary>
Public Class DataGridTextBoxColumnNoActiveCell
    Inherits System.Windows.Forms.DataGridTextBoxColumn

    Protected Overrides Sub Edit(ByVal source As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer, ByVal bounds As System.Drawing.Rectangle, ByVal [readOnly] As Boolean, ByVal instantText As String, ByVal cellIsVisible As Boolean)
        'No se muestra la celda de edicion
    End Sub
End Class
