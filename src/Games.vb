' What the four games share: pausing, moving a paddle and the ball of the two-paddle games.
Friend Module Games

    ' Escape pauses a game and shows the music player; Escape again resumes it.
    Friend Sub TogglePause(timer As Timer)
        If timer.Enabled Then
            timer.Stop()
            PlayerForm.Show()
        Else
            timer.Start()
        End If
    End Sub

    ' Moves a paddle by dx, dy, keeping it inside its form.
    Friend Sub MovePaddle(paddle As Control, dx As Integer, dy As Integer)
        Dim court As Size = paddle.Parent.ClientSize
        paddle.Left = Math.Max(0, Math.Min(court.Width - paddle.Width, paddle.Left + dx))
        paddle.Top = Math.Max(0, Math.Min(court.Height - paddle.Height, paddle.Top + dy))
    End Sub

    ' Moves the ball one step, bouncing it off the top, the bottom and both paddles.
    ' A ball past a side is served again from the centre: the answer is 1 when it passed
    ' the right side, -1 the left one, else 0.
    Friend Function MoveBall(ball As Control, ByRef dx As Integer, ByRef dy As Integer, leftPaddle As Control, rightPaddle As Control) As Integer
        Dim court As Size = ball.Parent.ClientSize
        ball.Left += dx
        ball.Top += dy
        If ball.Top <= 0 Then dy = Math.Abs(dy)
        If ball.Bottom >= court.Height Then dy = -Math.Abs(dy)
        If ball.Bounds.IntersectsWith(leftPaddle.Bounds) Then dx = Math.Abs(dx)
        If ball.Bounds.IntersectsWith(rightPaddle.Bounds) Then dx = -Math.Abs(dx)
        If ball.Right >= 0 AndAlso ball.Left <= court.Width Then
            Return 0
        End If
        Dim side As Integer = Math.Sign(ball.Left)
        ball.Location = New Point((court.Width - ball.Width) \ 2, (court.Height - ball.Height) \ 2)
        dx = -dx
        Return side
    End Function

End Module
