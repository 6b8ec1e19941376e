<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SecondGameForm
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
        Me.Basket = New System.Windows.Forms.Panel()
        Me.Square = New System.Windows.Forms.Panel()
        Me.ScoreLabel = New System.Windows.Forms.Label()
        Me.LivesLabel = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'Basket
        '
        Me.Basket.BackColor = System.Drawing.Color.White
        Me.Basket.Location = New System.Drawing.Point(160, 470)
        Me.Basket.Name = "Basket"
        Me.Basket.Size = New System.Drawing.Size(80, 15)
        '
        'Square
        '
        Me.Square.BackColor = System.Drawing.Color.White
        Me.Square.Location = New System.Drawing.Point(190, 0)
        Me.Square.Name = "Square"
        Me.Square.Size = New System.Drawing.Size(20, 20)
        '
        'ScoreLabel
        '
        Me.ScoreLabel.AutoSize = True
        Me.ScoreLabel.ForeColor = System.Drawing.Color.White
        Me.ScoreLabel.Location = New System.Drawing.Point(10, 10)
        Me.ScoreLabel.Name = "ScoreLabel"
        Me.ScoreLabel.Text = "Score: 0"
        '
        'LivesLabel
        '
        Me.LivesLabel.AutoSize = True
        Me.LivesLabel.ForeColor = System.Drawing.Color.White
        Me.LivesLabel.Location = New System.Drawing.Point(320, 10)
        Me.LivesLabel.Name = "LivesLabel"
        Me.LivesLabel.Text = "Lives: 3"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 20
        '
        'SecondGameForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(400, 500)
        Me.Controls.Add(Me.LivesLabel)
        Me.Controls.Add(Me.ScoreLabel)
        Me.Controls.Add(Me.Square)
        Me.Controls.Add(Me.Basket)
        Me.KeyPreview = True
        Me.Name = "SecondGameForm"
        Me.Text = "SecondGameForm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Basket As System.Windows.Forms.Panel
    Friend WithEvents Square As System.Windows.Forms.Panel
    Friend WithEvents ScoreLabel As System.Windows.Forms.Label
    Friend WithEvents LivesLabel As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

End Class
