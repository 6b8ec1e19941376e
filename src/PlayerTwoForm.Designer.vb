<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PlayerTwoForm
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
        Me.components = New System.ComponentModel.Container()
        Me.LeftPaddle = New System.Windows.Forms.Panel()
        Me.RightPaddle = New System.Windows.Forms.Panel()
        Me.Ball = New System.Windows.Forms.Panel()
        Me.LeftScore = New System.Windows.Forms.Label()
        Me.RightScore = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'LeftPaddle
        '
        Me.LeftPaddle.BackColor = System.Drawing.Color.White
        Me.LeftPaddle.Location = New System.Drawing.Point(20, 160)
        Me.LeftPaddle.Name = "LeftPaddle"
        Me.LeftPaddle.Size = New System.Drawing.Size(10, 80)
        '
        'RightPaddle
        '
        Me.RightPaddle.BackColor = System.Drawing.Color.White
        Me.RightPaddle.Location = New System.Drawing.Point(570, 160)
        Me.RightPaddle.Name = "RightPaddle"
        Me.RightPaddle.Size = New System.Drawing.Size(10, 80)
        '
        'Ball
        '
        Me.Ball.BackColor = System.Drawing.Color.White
        Me.Ball.Location = New System.Drawing.Point(294, 194)
        Me.Ball.Name = "Ball"
        Me.Ball.Size = New System.Drawing.Size(12, 12)
        '
        'LeftScore
        '
        Me.LeftScore.AutoSize = True
        Me.LeftScore.ForeColor = System.Drawing.Color.White
        Me.LeftScore.Location = New System.Drawing.Point(200, 10)
        Me.LeftScore.Name = "LeftScore"
        Me.LeftScore.Text = "0"
        '
        'RightScore
        '
        Me.RightScore.AutoSize = True
        Me.RightScore.ForeColor = System.Drawing.Color.White
        Me.RightScore.Location = New System.Drawing.Point(390, 10)
        Me.RightScore.Name = "RightScore"
        Me.RightScore.Text = "0"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 20
        '
        'PlayerTwoForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(600, 400)
        Me.Controls.Add(Me.RightScore)
        Me.Controls.Add(Me.LeftScore)
        Me.Controls.Add(Me.Ball)
        Me.Controls.Add(Me.RightPaddle)
        Me.Controls.Add(Me.LeftPaddle)
        Me.KeyPreview = True
        Me.Name = "PlayerTwoForm"
        Me.Text = "PlayerTwoForm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LeftPaddle As System.Windows.Forms.Panel
    Friend WithEvents RightPaddle As System.Windows.Forms.Panel
    Friend WithEvents Ball As System.Windows.Forms.Panel
    Friend WithEvents LeftScore As System.Windows.Forms.Label
    Friend WithEvents RightScore As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

End Class
