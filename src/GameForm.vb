''' <summary>
''' A single-paddle bounce game. On each Timer1 tick the ball moves by dx and dy and bounces off the
''' left, right and top edges. While the ball is falling, touching the paddle sends it back up and
''' scores a point. The dy &gt; 0 test stops one contact from scoring twice. Once the ball drops
''' below the paddle's bottom, the timer stops and the final score is shown. Left and Right move the
''' paddle through Games.MovePaddle, Escape toggles pause, and closing the form shows MainForm
''' again.
''' </summary>
Public Class GameForm

    Private dx As Integer = 4
    Private dy As Integer = 4
    Private score As Integer

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Ball.Left += dx
        Ball.Top += dy
        If Ball.Left <= 0 Then dx = Math.Abs(dx)
        If Ball.Right >= Me.ClientSize.Width Then dx = -Math.Abs(dx)
        If Ball.Top <= 0 Then dy = Math.Abs(dy)
        If dy > 0 AndAlso Ball.Bounds.IntersectsWith(Paddle.Bounds) Then
            dy = -dy
            score += 1
            ScoreLabel.Text = "Score: " & score
        ElseIf Ball.Top > Paddle.Bottom Then
            Timer1.Stop()
            ScoreLabel.Text = "Game over, final score: " & score
        End If
    End Sub

    Private Sub GameForm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Left
                Games.MovePaddle(Paddle, -20, 0)
            Case Keys.Right
                Games.MovePaddle(Paddle, 20, 0)
            Case Keys.Escape
                Games.TogglePause(Timer1)
        End Select
    End Sub

    Private Sub GameForm_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        MainForm.Show()
    End Sub

End Class
