<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnr_CerrarSesion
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

    Friend WithEvents lblPregunta As System.Windows.Forms.Label
    Friend WithEvents lblNota As System.Windows.Forms.Label
    Friend WithEvents btnSi As System.Windows.Forms.Button
    Friend WithEvents btnNo As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblPregunta = New System.Windows.Forms.Label
        Me.lblNota = New System.Windows.Forms.Label
        Me.btnSi = New System.Windows.Forms.Button
        Me.btnNo = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblPregunta
        '
        Me.lblPregunta.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblPregunta.Location = New System.Drawing.Point(8, 12)
        Me.lblPregunta.Name = "lblPregunta"
        Me.lblPregunta.Size = New System.Drawing.Size(304, 24)
        Me.lblPregunta.TabIndex = 10
        Me.lblPregunta.Text = "¿Desea cerrar la sesión?"
        Me.lblPregunta.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNota
        '
        Me.lblNota.Location = New System.Drawing.Point(8, 40)
        Me.lblNota.Name = "lblNota"
        Me.lblNota.Size = New System.Drawing.Size(304, 32)
        Me.lblNota.TabIndex = 11
        Me.lblNota.Text = "Si la cierra, la próxima entrada pedirá usuario y contraseña."
        Me.lblNota.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSi
        '
        Me.btnSi.Location = New System.Drawing.Point(72, 80)
        Me.btnSi.Name = "btnSi"
        Me.btnSi.Size = New System.Drawing.Size(80, 26)
        Me.btnSi.TabIndex = 0
        Me.btnSi.Text = "&Sí"
        '
        'btnNo
        '
        Me.btnNo.Location = New System.Drawing.Point(168, 80)
        Me.btnNo.Name = "btnNo"
        Me.btnNo.Size = New System.Drawing.Size(80, 26)
        Me.btnNo.TabIndex = 1
        Me.btnNo.Text = "&No"
        '
        'frmAnr_CerrarSesion
        '
        Me.AcceptButton = Me.btnNo
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnNo
        Me.ClientSize = New System.Drawing.Size(320, 114)
        Me.Controls.Add(Me.btnNo)
        Me.Controls.Add(Me.btnSi)
        Me.Controls.Add(Me.lblNota)
        Me.Controls.Add(Me.lblPregunta)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnr_CerrarSesion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cerrar sesión"
        Me.ResumeLayout(False)

    End Sub
End Class
