<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnr_AsigLoc
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnr_AsigLoc))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnLoc9 = New System.Windows.Forms.Button
        Me.btnLoc8 = New System.Windows.Forms.Button
        Me.btnLoc7 = New System.Windows.Forms.Button
        Me.btnLoc6 = New System.Windows.Forms.Button
        Me.btnLoc5 = New System.Windows.Forms.Button
        Me.btnLoc4 = New System.Windows.Forms.Button
        Me.btnLoc3 = New System.Windows.Forms.Button
        Me.btnLoc2 = New System.Windows.Forms.Button
        Me.btnLoc1 = New System.Windows.Forms.Button
        Me.lblLoc = New System.Windows.Forms.Label
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox2.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnLoc9)
        Me.GroupBox2.Controls.Add(Me.btnLoc8)
        Me.GroupBox2.Controls.Add(Me.btnLoc7)
        Me.GroupBox2.Controls.Add(Me.btnLoc6)
        Me.GroupBox2.Controls.Add(Me.btnLoc5)
        Me.GroupBox2.Controls.Add(Me.btnLoc4)
        Me.GroupBox2.Controls.Add(Me.btnLoc3)
        Me.GroupBox2.Controls.Add(Me.btnLoc2)
        Me.GroupBox2.Controls.Add(Me.btnLoc1)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 30)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(425, 64)
        Me.GroupBox2.TabIndex = 149
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Localización"
        '
        'btnLoc9
        '
        Me.btnLoc9.BackgroundImage = CType(resources.GetObject("btnLoc9.BackgroundImage"), System.Drawing.Image)
        Me.btnLoc9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLoc9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLoc9.Location = New System.Drawing.Point(374, 14)
        Me.btnLoc9.Name = "btnLoc9"
        Me.btnLoc9.Size = New System.Drawing.Size(45, 45)
        Me.btnLoc9.TabIndex = 137
        Me.btnLoc9.Text = "9"
        Me.btnLoc9.UseVisualStyleBackColor = True
        '
        'btnLoc8
        '
        Me.btnLoc8.BackgroundImage = CType(resources.GetObject("btnLoc8.BackgroundImage"), System.Drawing.Image)
        Me.btnLoc8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLoc8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLoc8.Location = New System.Drawing.Point(328, 14)
        Me.btnLoc8.Name = "btnLoc8"
        Me.btnLoc8.Size = New System.Drawing.Size(45, 45)
        Me.btnLoc8.TabIndex = 136
        Me.btnLoc8.Text = "8"
        Me.btnLoc8.UseVisualStyleBackColor = True
        '
        'btnLoc7
        '
        Me.btnLoc7.BackgroundImage = CType(resources.GetObject("btnLoc7.BackgroundImage"), System.Drawing.Image)
        Me.btnLoc7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLoc7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLoc7.Location = New System.Drawing.Point(282, 14)
        Me.btnLoc7.Name = "btnLoc7"
        Me.btnLoc7.Size = New System.Drawing.Size(45, 45)
        Me.btnLoc7.TabIndex = 135
        Me.btnLoc7.Text = "7"
        Me.btnLoc7.UseVisualStyleBackColor = True
        '
        'btnLoc6
        '
        Me.btnLoc6.BackgroundImage = CType(resources.GetObject("btnLoc6.BackgroundImage"), System.Drawing.Image)
        Me.btnLoc6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLoc6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLoc6.Location = New System.Drawing.Point(236, 14)
        Me.btnLoc6.Name = "btnLoc6"
        Me.btnLoc6.Size = New System.Drawing.Size(45, 45)
        Me.btnLoc6.TabIndex = 134
        Me.btnLoc6.Text = "6"
        Me.btnLoc6.UseVisualStyleBackColor = True
        '
        'btnLoc5
        '
        Me.btnLoc5.BackgroundImage = CType(resources.GetObject("btnLoc5.BackgroundImage"), System.Drawing.Image)
        Me.btnLoc5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLoc5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLoc5.Location = New System.Drawing.Point(190, 14)
        Me.btnLoc5.Name = "btnLoc5"
        Me.btnLoc5.Size = New System.Drawing.Size(45, 45)
        Me.btnLoc5.TabIndex = 133
        Me.btnLoc5.Text = "5"
        Me.btnLoc5.UseVisualStyleBackColor = True
        '
        'btnLoc4
        '
        Me.btnLoc4.BackgroundImage = CType(resources.GetObject("btnLoc4.BackgroundImage"), System.Drawing.Image)
        Me.btnLoc4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLoc4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLoc4.Location = New System.Drawing.Point(144, 14)
        Me.btnLoc4.Name = "btnLoc4"
        Me.btnLoc4.Size = New System.Drawing.Size(45, 45)
        Me.btnLoc4.TabIndex = 132
        Me.btnLoc4.Text = "4"
        Me.btnLoc4.UseVisualStyleBackColor = True
        '
        'btnLoc3
        '
        Me.btnLoc3.BackgroundImage = CType(resources.GetObject("btnLoc3.BackgroundImage"), System.Drawing.Image)
        Me.btnLoc3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLoc3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLoc3.Location = New System.Drawing.Point(98, 14)
        Me.btnLoc3.Name = "btnLoc3"
        Me.btnLoc3.Size = New System.Drawing.Size(45, 45)
        Me.btnLoc3.TabIndex = 131
        Me.btnLoc3.Text = "3"
        Me.btnLoc3.UseVisualStyleBackColor = True
        '
        'btnLoc2
        '
        Me.btnLoc2.BackgroundImage = CType(resources.GetObject("btnLoc2.BackgroundImage"), System.Drawing.Image)
        Me.btnLoc2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLoc2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLoc2.Location = New System.Drawing.Point(52, 14)
        Me.btnLoc2.Name = "btnLoc2"
        Me.btnLoc2.Size = New System.Drawing.Size(45, 45)
        Me.btnLoc2.TabIndex = 130
        Me.btnLoc2.Text = "2"
        Me.btnLoc2.UseVisualStyleBackColor = True
        '
        'btnLoc1
        '
        Me.btnLoc1.BackgroundImage = CType(resources.GetObject("btnLoc1.BackgroundImage"), System.Drawing.Image)
        Me.btnLoc1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLoc1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLoc1.ForeColor = System.Drawing.Color.White
        Me.btnLoc1.Location = New System.Drawing.Point(6, 14)
        Me.btnLoc1.Name = "btnLoc1"
        Me.btnLoc1.Size = New System.Drawing.Size(45, 45)
        Me.btnLoc1.TabIndex = 129
        Me.btnLoc1.Text = "1"
        Me.btnLoc1.UseVisualStyleBackColor = True
        '
        'lblLoc
        '
        Me.lblLoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoc.ForeColor = System.Drawing.Color.Blue
        Me.lblLoc.Location = New System.Drawing.Point(14, 97)
        Me.lblLoc.Name = "lblLoc"
        Me.lblLoc.Size = New System.Drawing.Size(423, 23)
        Me.lblLoc.TabIndex = 152
        Me.lblLoc.Text = "1  LOCALIZACION"
        Me.lblLoc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(18, 145)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 165
        Me.PicLogo.TabStop = False
        '
        'frmAnr_AsigLoc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(451, 179)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.lblLoc)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnr_AsigLoc"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Análisis de Rendimiento - Asignar localización"
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnLoc9 As System.Windows.Forms.Button
    Friend WithEvents btnLoc8 As System.Windows.Forms.Button
    Friend WithEvents btnLoc7 As System.Windows.Forms.Button
    Friend WithEvents btnLoc6 As System.Windows.Forms.Button
    Friend WithEvents btnLoc5 As System.Windows.Forms.Button
    Friend WithEvents btnLoc4 As System.Windows.Forms.Button
    Friend WithEvents btnLoc3 As System.Windows.Forms.Button
    Friend WithEvents btnLoc2 As System.Windows.Forms.Button
    Friend WithEvents btnLoc1 As System.Windows.Forms.Button
    Friend WithEvents lblLoc As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
End Class
