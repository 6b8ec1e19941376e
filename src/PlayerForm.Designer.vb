<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PlayerForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.ReturnToPause = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(295, 218)
        Me.Button8.Name = Base64Decoder.DecodeBase64("")
        Me.Button8.Size = New System.Drawing.Size(75, 23)
        Me.Button8.TabIndex = 32
        Me.Button8.Text = Base64Decoder.DecodeBase64("T3BlbiBGaWxl")
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(295, 309)
        Me.Button5.Name = Base64Decoder.DecodeBase64("")
        Me.Button5.Size = New System.Drawing.Size(75, 23)
        Me.Button5.TabIndex = 31
        Me.Button5.Text = Base64Decoder.DecodeBase64("UGF1c2U=")
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font(Base64Decoder.DecodeBase64(""), 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.Location = New System.Drawing.Point(72, 309)
        Me.Label7.Name = Base64Decoder.DecodeBase64("TGFiZWw3")
        Me.Label7.Size = New System.Drawing.Size(158, 25)
        Me.Label7.TabIndex = 30
        Me.Label7.Text = Base64Decoder.DecodeBase64("")
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(295, 265)
        Me.Button7.Name = Base64Decoder.DecodeBase64("")
        Me.Button7.Size = New System.Drawing.Size(75, 23)
        Me.Button7.TabIndex = 29
        Me.Button7.Text = Base64Decoder.DecodeBase64("UGxheQ==")
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font(Base64Decoder.DecodeBase64(""), 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(72, 265)
        Me.Label5.Name = Base64Decoder.DecodeBase64("TGFiZWw1")
        Me.Label5.Size = New System.Drawing.Size(121, 25)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = Base64Decoder.DecodeBase64("UGxheS9QYXVzZQ==")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font(Base64Decoder.DecodeBase64(""), 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(72, 218)
        Me.Label4.Name = Base64Decoder.DecodeBase64("TGFiZWw0")
        Me.Label4.Size = New System.Drawing.Size(145, 25)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = Base64Decoder.DecodeBase64("")
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(295, 172)
        Me.Button3.Name = Base64Decoder.DecodeBase64("")
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 26
        Me.Button3.Text = Base64Decoder.DecodeBase64("TXV0ZQ==")
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(337, 129)
        Me.Button2.Name = Base64Decoder.DecodeBase64("")
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 25
        Me.Button2.Text = Base64Decoder.DecodeBase64("RG93bg==")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(256, 129)
        Me.Button1.Name = Base64Decoder.DecodeBase64("")
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 24
        Me.Button1.Text = Base64Decoder.DecodeBase64("VVA=")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font(Base64Decoder.DecodeBase64(""), 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(72, 172)
        Me.Label2.Name = Base64Decoder.DecodeBase64("TGFiZWwy")
        Me.Label2.Size = New System.Drawing.Size(60, 25)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = Base64Decoder.DecodeBase64("TXV0ZQ==")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font(Base64Decoder.DecodeBase64(""), 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(72, 129)
        Me.Label1.Name = Base64Decoder.DecodeBase64("TGFiZWwx")
        Me.Label1.Size = New System.Drawing.Size(89, 25)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = Base64Decoder.DecodeBase64("Vm9saXVtZQ==")
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font(Base64Decoder.DecodeBase64(""), 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Location = New System.Drawing.Point(72, 358)
        Me.Label6.Name = Base64Decoder.DecodeBase64("TGFiZWw2")
        Me.Label6.Size = New System.Drawing.Size(56, 25)
        Me.Label6.TabIndex = 34
        Me.Label6.Text = Base64Decoder.DecodeBase64("")
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(295, 358)
        Me.Button6.Name = Base64Decoder.DecodeBase64("")
        Me.Button6.Size = New System.Drawing.Size(75, 23)
        Me.Button6.TabIndex = 33
        Me.Button6.Text = Base64Decoder.DecodeBase64("")
        Me.Button6.UseVisualStyleBackColor = True
        '
        'ReturnToPause
        '
        Me.ReturnToPause.Location = New System.Drawing.Point(151, 415)
        Me.ReturnToPause.Name = Base64Decoder.DecodeBase64("UmV0dXJuVG9QYXVzZQ==")
        Me.ReturnToPause.Size = New System.Drawing.Size(167, 23)
        Me.ReturnToPause.TabIndex = 35
        Me.ReturnToPause.Text = Base64Decoder.DecodeBase64("")
        Me.ReturnToPause.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = Base64Decoder.DecodeBase64("")
        Me.PictureBox1.Size = New System.Drawing.Size(460, 83)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 36
        Me.PictureBox1.TabStop = False
        '
        'PlayerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.ClientSize = New System.Drawing.Size(484, 462)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ReturnToPause)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = Base64Decoder.DecodeBase64("")
        Me.Text = Base64Decoder.DecodeBase64("")
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents ReturnToPause As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
