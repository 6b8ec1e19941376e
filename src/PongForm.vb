''' <summary>
''' One player against a computer paddle. Each tick first moves the computer paddle toward the
''' ball's vertical centre by at most ComputerSpeed pixels: a gap of 10 moves it 3, and a gap of -2
''' moves it -2. Then Games.MoveBall runs with PlayerPaddle as the left paddle. A ball out past the
''' right side scores for the player, and one out past the left side scores for the computer. Up and
''' Down move the player's paddle, Escape pauses, and closing shows MainForm.
''' </summary>
Public Class PongForm

    Private Const ComputerSpeed As Integer = 3
    Private dx As Integer = 5
    Private dy As Integer = 3
    Private playerPoints As Integer
    Private computerPoints As Integer

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim gap As Integer = (Ball.Top + Ball.Height \ 2) - (ComputerPaddle.Top + ComputerPaddle.Height \ 2)
        Games.MovePaddle(ComputerPaddle, 0, Math.Max(-ComputerSpeed, Math.Min(ComputerSpeed, gap)))
        Select Case Games.MoveBall(Ball, dx, dy, PlayerPaddle, ComputerPaddle)
            Case 1
                playerPoints += 1
                PlayerScore.Text = playerPoints.ToString()
            Case -1
                computerPoints += 1
                ComputerScore.Text = computerPoints.ToString()
        End Select
    End Sub

    Private Sub PongForm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                Games.MovePaddle(PlayerPaddle, 0, -20)
            Case Keys.Down
                Games.MovePaddle(PlayerPaddle, 0, 20)
            Case Keys.Escape
                Games.TogglePause(Timer1)
        End Select
    End Sub

    Private Sub PongForm_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        MainForm.Show()
    End Sub

End Class
