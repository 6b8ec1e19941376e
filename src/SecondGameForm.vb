''' <summary>
''' A catching game. Each tick the square falls 5 pixels. Touching the basket scores a point and
''' drops a new square, and falling below the form costs a life. DropSquare puts the square at the
''' top, at a random x from 0 up to but not including the form width minus the square width, so it
''' starts inside the form. When lives reach 0 the timer stops and Escape is ignored, so a finished
''' game cannot be resumed. Left and Right move the basket.
''' </summary>
Public Class SecondGameForm

    Private ReadOnly dice As New Random()
    Private score As Integer
    Private lives As Integer = 3

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Square.Top += 5
        If Square.Bounds.IntersectsWith(Basket.Bounds) Then
            score += 1
            ScoreLabel.Text = "Score: " & score
            DropSquare()
        ElseIf Square.Top > Me.ClientSize.Height Then
            lives -= 1
            LivesLabel.Text = "Lives: " & lives
            If lives = 0 Then
                Timer1.Stop()
                ScoreLabel.Text = "Game over, final score: " & score
            Else
                DropSquare()
            End If
        End If
    End Sub

    Private Sub DropSquare()
        Square.Location = New Point(dice.Next(0, Me.ClientSize.Width - Square.Width), 0)
    End Sub

    Private Sub SecondGameForm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Left
                Games.MovePaddle(Basket, -20, 0)
            Case Keys.Right
                Games.MovePaddle(Basket, 20, 0)
            Case Keys.Escape
                If lives > 0 Then Games.TogglePause(Timer1)
        End Select
    End Sub

    Private Sub SecondGameForm_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        MainForm.Show()
    End Sub

End Class
