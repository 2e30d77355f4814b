<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnr_Fin
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblFin As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblFin = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblFin
        '
        Me.lblFin.Location = New System.Drawing.Point(8, 24)
        Me.lblFin.Name = "lblFin"
        Me.lblFin.Size = New System.Drawing.Size(304, 40)
        Me.lblFin.TabIndex = 0
        Me.lblFin.Text = "Cerrando el Sistema Análisis de Rendimiento..."
        Me.lblFin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmAnr_Fin
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(320, 88)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblFin)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmAnr_Fin"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Status"
        Me.ResumeLayout(False)

    End Sub
End Class
