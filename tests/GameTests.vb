''' <summary>
''' Drives each game form without a message loop. Press raises KeyDown, and Tick runs one Timer1
''' step, so every assertion sees the state after exactly the steps taken. Before a tick, the tests
''' set ball, square or paddle positions directly to force a hit, a miss or a wall bounce. They then
''' read positions, score labels and Timer1.Enabled. Each form is created in a Using block, so each
''' test starts from fresh state.
''' </summary>
Public Class GameTests

    <Fact>
    Public Sub GameFormPaddleReturnsTheBallAndAMissEndsTheRound()
        Using game As New GameForm()
            Dim left As Integer = game.Paddle.Left
            Press(game, Keys.Left)
            ' Each arrow press moves the paddle 20 px, so a paddle at x=100 ends at 80.
            Assert.Equal(left - 20, game.Paddle.Left)
            ' The ball sits 12 px above the paddle and 10 px inside its left edge, so the next
            ' tick counts it as a return and scores one.
            game.Ball.Location = New Point(game.Paddle.Left + 10, game.Paddle.Top - 12)
            Tick(game.Timer1)
            Assert.Equal("Score: 1", game.ScoreLabel.Text)
            ' Below the paddle's bottom the ball counts as missed. That tick stops Timer1 and
            ' keeps the score in the game-over text.
            game.Ball.Top = game.Paddle.Bottom + 10
            Tick(game.Timer1)
            Assert.False(game.Timer1.Enabled)
            Assert.Equal("Game over, final score: 1", game.ScoreLabel.Text)
        End Using
    End Sub

    <Fact>
    Public Sub PaddlesStayInsideTheirForm()
        Using game As New GameForm()
            ' Twenty presses of 20 px ask for 400 px, but the paddle stops flush with the right
            ' edge instead of leaving the client area.
            For i As Integer = 1 To 20
                Press(game, Keys.Right)
            Next
            Assert.Equal(game.ClientSize.Width - game.Paddle.Width, game.Paddle.Left)
        End Using
    End Sub

    <Fact>
    Public Sub PlayerTwoFormGivesThePointToThePlayerTheBallDidNotPass()
        Using game As New PlayerTwoForm()
            Dim top As Integer = game.LeftPaddle.Top
            Press(game, Keys.W)
            Press(game, Keys.Down)
            Assert.Equal(top - 20, game.LeftPaddle.Top)
            Assert.Equal(top + 20, game.RightPaddle.Top)
            ' A ball at the right edge has passed the right paddle, so the left player scores and
            ' the ball is recentred. For example, with a 400 px client width and a 20 px ball it
            ' goes to (400-20)\2 = 190.
            game.Ball.Left = game.ClientSize.Width
            Tick(game.Timer1)
            Assert.Equal("1", game.LeftScore.Text)
            Assert.Equal((game.ClientSize.Width - game.Ball.Width) \ 2, game.Ball.Left)
            ' A ball one pixel fully past the left edge gives the point to the right player
            ' instead.
            game.Ball.Left = -game.Ball.Width - 1
            Tick(game.Timer1)
            Assert.Equal("1", game.RightScore.Text)
        End Using
    End Sub

    <Fact>
    Public Sub BallBouncesOffAPaddleAndTheWalls()
        Using game As New PlayerTwoForm()
            ' The ball touches the right paddle's left face, so the first tick turns it around.
            game.Ball.Location = New Point(game.RightPaddle.Left - game.Ball.Width, game.RightPaddle.Top)
            Tick(game.Timer1)
            Dim left As Integer = game.Ball.Left
            game.Ball.Top = game.ClientSize.Height - game.Ball.Height
            Tick(game.Timer1)
            ' After the bounce the ball moves 5 px left per tick, and the bottom-wall hit on the
            ' same tick does not change that.
            Assert.Equal(left - 5, game.Ball.Left)
            ' The ball now rests on the bottom wall, so the following tick must carry it upward.
            Dim top As Integer = game.Ball.Top
            Tick(game.Timer1)
            Assert.True(game.Ball.Top < top)
        End Using
    End Sub

    <Fact>
    Public Sub PongFormComputerFollowsTheBallAtLimitedSpeed()
        Using game As New PongForm()
            Dim top As Integer = game.PlayerPaddle.Top
            Press(game, Keys.Up)
            Assert.Equal(top - 20, game.PlayerPaddle.Top)
            ' The ball is high near the top, so the computer paddle chases upward. It starts at
            ' the player's original top and moves only 3 px per tick.
            game.Ball.Location = New Point(game.ClientSize.Width \ 2, 10)
            Tick(game.Timer1)
            Assert.Equal(top - 3, game.ComputerPaddle.Top)
            ' A ball past the left edge gives the point to the computer only.
            game.Ball.Left = -game.Ball.Width - 10
            Tick(game.Timer1)
            Assert.Equal("1", game.ComputerScore.Text)
            Assert.Equal("0", game.PlayerScore.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SecondGameFormCatchScoresAndThreeMissesEndTheRound()
        Using game As New SecondGameForm()
            Dim left As Integer = game.Basket.Left
            Press(game, Keys.Right)
            Assert.Equal(left + 20, game.Basket.Left)
            ' The square rests on the basket's top, so one tick catches it, scores, and drops a
            ' new square from top 0.
            game.Square.Location = New Point(game.Basket.Left, game.Basket.Top - game.Square.Height)
            Tick(game.Timer1)
            Assert.Equal("Score: 1", game.ScoreLabel.Text)
            Assert.Equal(0, game.Square.Top)
            ' Three misses in a row take the lives label to 0 and stop Timer1.
            For i As Integer = 1 To 3
                game.Square.Top = game.ClientSize.Height
                Tick(game.Timer1)
            Next
            Assert.Equal("Lives: 0", game.LivesLabel.Text)
            Assert.False(game.Timer1.Enabled)
            ' Escape after the round has ended must not restart the timer.
            Press(game, Keys.Escape)
            Assert.False(game.Timer1.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub EscapePausesWithThePlayerAndResumes()
        Using game As New GameForm()
            ' Escape pauses the game and shows the shared My.Forms.PlayerForm, and a second Escape
            ' resumes it.
            Press(game, Keys.Escape)
            Assert.False(game.Timer1.Enabled)
            Assert.True(My.Forms.PlayerForm.Visible)
            Press(game, Keys.Escape)
            Assert.True(game.Timer1.Enabled)
            ' Closes the shared default instance so that it does not stay open into later tests.
            My.Forms.PlayerForm.Close()
        End Using
    End Sub

End Class
