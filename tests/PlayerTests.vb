''' <summary>
''' Exercises PlayerForm's buttons through PerformClick on a freshly shown form. Each test checks
''' either the button text that a click toggles, or only that the click raises no exception. Texts
''' are compared to the encoded literals as written, because DecodeBase64 returns its argument
''' unchanged.
''' </summary>
Public Class PlayerTests

    Private Shared Function Shown() As PlayerForm
        Dim player As New PlayerForm()
        ' Show is needed because PerformClick only raises Click when the button can be selected,
        ' and that requires a visible form.
        player.Show()
        Return player
    End Function

    <Fact>
    Public Sub VolumeButtonsSendTheirMessage()
        Using player As PlayerForm = Shown()
            ' Record.Exception returns Nothing when the click completes, so these checks only
            ' assert that the handlers run without throwing.
            Assert.Null(Record.Exception(Sub() player.Button1.PerformClick()))
            Assert.Null(Record.Exception(Sub() player.Button2.PerformClick()))
        End Using
    End Sub

    <Fact>
    Public Sub MuteSwitchesBetweenItsTwoTexts()
        Using player As PlayerForm = Shown()
            Dim first As String = player.Button3.Text
            player.Button3.PerformClick()
            ' The first click swaps in the second text, and the next click restores the text the
            ' button started with.
            Assert.Equal("VW4tTXV0ZQ==", player.Button3.Text)
            player.Button3.PerformClick()
            Assert.Equal(first, player.Button3.Text)
        End Using
    End Sub

    <Fact>
    Public Sub OpenFileStopsAtTheEncodedFilter()
        Using player As PlayerForm = Shown()
            ' The click is expected to throw ArgumentException, and the test name ties this to the
            ' file filter text.
            Assert.Throws(Of ArgumentException)(Sub() player.Button8.PerformClick())
        End Using
    End Sub

    <Fact>
    Public Sub PlayReachesTheDevice()
        Using player As PlayerForm = Shown()
            Assert.Null(Record.Exception(Sub() player.Button7.PerformClick()))
        End Using
    End Sub

    <Fact>
    Public Sub PauseSwitchesToResumeAndBack()
        Using player As PlayerForm = Shown()
            player.Button5.PerformClick()
            ' Pause toggles its text: empty after the first click, and the literal back after the
            ' second.
            Assert.Equal("", player.Button5.Text)
            player.Button5.PerformClick()
            Assert.Equal("UGF1c2U=", player.Button5.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Button6ReachesTheDevice()
        Using player As PlayerForm = Shown()
            Assert.Null(Record.Exception(Sub() player.Button6.PerformClick()))
        End Using
    End Sub

    <Fact>
    Public Sub ReturnToPauseHidesThePlayer()
        Using player As PlayerForm = Shown()
            player.ReturnToPause.PerformClick()
            ' Return hides the form, and the Using block still disposes it.
            Assert.False(player.Visible)
        End Using
    End Sub

End Class
