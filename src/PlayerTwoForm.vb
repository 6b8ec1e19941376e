''' <summary>
''' A two-player match. Each tick passes the ball and both paddles to Games.MoveBall, which moves
''' and bounces the ball and reports the side it left by. A result of 1 (past the right edge) scores
''' for the left player, and -1 scores for the right player; each total goes to its own label. W and
''' S move the left paddle and Up and Down move the right one, 20 pixels per key press, kept inside
''' the form. Escape toggles pause, and closing shows MainForm.
''' </summary>
Public Class PlayerTwoForm

    Private dx As Integer = 5
    Private dy As Integer = 3
    Private leftPoints As Integer
    Private rightPoints As Integer

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Select Case Games.MoveBall(Ball, dx, dy, LeftPaddle, RightPaddle)
            Case 1
                leftPoints += 1
                LeftScore.Text = leftPoints.ToString()
            Case -1
                rightPoints += 1
                RightScore.Text = rightPoints.ToString()
        End Select
    End Sub

    Private Sub PlayerTwoForm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.W
                Games.MovePaddle(LeftPaddle, 0, -20)
            Case Keys.S
                Games.MovePaddle(LeftPaddle, 0, 20)
            Case Keys.Up
                Games.MovePaddle(RightPaddle, 0, -20)
            Case Keys.Down
                Games.MovePaddle(RightPaddle, 0, 20)
            Case Keys.Escape
                Games.TogglePause(Timer1)
        End Select
    End Sub

    Private Sub PlayerTwoForm_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        MainForm.Show()
    End Sub

End Class
