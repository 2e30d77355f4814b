#Region "Imports"

Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports vb2005 = Microsoft.VisualBasic

#End Region

Partial Public Class frmAnr_PorPorcion
    Inherits System.Windows.Forms.Form

#Region " Controles"

#End Region

End Class
