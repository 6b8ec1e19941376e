<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PongForm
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
        Me.PlayerPaddle = New System.Windows.Forms.Panel()
        Me.ComputerPaddle = New System.Windows.Forms.Panel()
        Me.Ball = New System.Windows.Forms.Panel()
        Me.PlayerScore = New System.Windows.Forms.Label()
        Me.ComputerScore = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'PlayerPaddle
        '
        Me.PlayerPaddle.BackColor = System.Drawing.Color.White
        Me.PlayerPaddle.Location = New System.Drawing.Point(20, 160)
        Me.PlayerPaddle.Name = "PlayerPaddle"
        Me.PlayerPaddle.Size = New System.Drawing.Size(10, 80)
        '
        'ComputerPaddle
        '
        Me.ComputerPaddle.BackColor = System.Drawing.Color.White
        Me.ComputerPaddle.Location = New System.Drawing.Point(570, 160)
        Me.ComputerPaddle.Name = "ComputerPaddle"
        Me.ComputerPaddle.Size = New System.Drawing.Size(10, 80)
        '
        'Ball
        '
        Me.Ball.BackColor = System.Drawing.Color.White
        Me.Ball.Location = New System.Drawing.Point(294, 194)
        Me.Ball.Name = "Ball"
        Me.Ball.Size = New System.Drawing.Size(12, 12)
        '
        'PlayerScore
        '
        Me.PlayerScore.AutoSize = True
        Me.PlayerScore.ForeColor = System.Drawing.Color.White
        Me.PlayerScore.Location = New System.Drawing.Point(200, 10)
        Me.PlayerScore.Name = "PlayerScore"
        Me.PlayerScore.Text = "0"
        '
        'ComputerScore
        '
        Me.ComputerScore.AutoSize = True
        Me.ComputerScore.ForeColor = System.Drawing.Color.White
        Me.ComputerScore.Location = New System.Drawing.Point(390, 10)
        Me.ComputerScore.Name = "ComputerScore"
        Me.ComputerScore.Text = "0"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 20
        '
        'PongForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(600, 400)
        Me.Controls.Add(Me.ComputerScore)
        Me.Controls.Add(Me.PlayerScore)
        Me.Controls.Add(Me.Ball)
        Me.Controls.Add(Me.ComputerPaddle)
        Me.Controls.Add(Me.PlayerPaddle)
        Me.KeyPreview = True
        Me.Name = "PongForm"
        Me.Text = "PongForm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PlayerPaddle As System.Windows.Forms.Panel
    Friend WithEvents ComputerPaddle As System.Windows.Forms.Panel
    Friend WithEvents Ball As System.Windows.Forms.Panel
    Friend WithEvents PlayerScore As System.Windows.Forms.Label
    Friend WithEvents ComputerScore As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

End Class
