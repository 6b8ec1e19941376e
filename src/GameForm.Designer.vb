<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GameForm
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
        Me.Paddle = New System.Windows.Forms.Panel()
        Me.Ball = New System.Windows.Forms.Panel()
        Me.ScoreLabel = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'Paddle
        '
        Me.Paddle.BackColor = System.Drawing.Color.White
        Me.Paddle.Location = New System.Drawing.Point(160, 470)
        Me.Paddle.Name = "Paddle"
        Me.Paddle.Size = New System.Drawing.Size(80, 10)
        '
        'Ball
        '
        Me.Ball.BackColor = System.Drawing.Color.White
        Me.Ball.Location = New System.Drawing.Point(194, 100)
        Me.Ball.Name = "Ball"
        Me.Ball.Size = New System.Drawing.Size(12, 12)
        '
        'ScoreLabel
        '
        Me.ScoreLabel.AutoSize = True
        Me.ScoreLabel.ForeColor = System.Drawing.Color.White
        Me.ScoreLabel.Location = New System.Drawing.Point(10, 10)
        Me.ScoreLabel.Name = "ScoreLabel"
        Me.ScoreLabel.Text = "Score: 0"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 20
        '
        'GameForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(400, 500)
        Me.Controls.Add(Me.ScoreLabel)
        Me.Controls.Add(Me.Ball)
        Me.Controls.Add(Me.Paddle)
        Me.KeyPreview = True
        Me.Name = "GameForm"
        Me.Text = "GameForm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Paddle As System.Windows.Forms.Panel
    Friend WithEvents Ball As System.Windows.Forms.Panel
    Friend WithEvents ScoreLabel As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

End Class
