''' <summary>
''' Acts as a menu: four buttons each show another game form and hide this one, which stays alive
''' rather than closing, and the fifth closes it only after a Yes answer to a Yes/No prompt.
''' </summary>
Public Class MainForm

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        GameForm.Show()
        Me.Hide()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        PlayerTwoForm.Show()
        Me.Hide()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        SecondGameForm.Show()
        Me.Hide()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim pong As PongForm
        ' A new PongForm is created on every click, unlike the other three buttons, which show the
        ' same default form instance each time.
        pong = New PongForm()
        pong.Show()
        Me.Hide()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim result As DialogResult
        result = MessageBox.Show("", Me.Text, MessageBoxButtons.YesNo)
        ' Choosing No leaves the menu open and unchanged.
        If result = DialogResult.Yes Then
            Me.Close()
        End If
    End Sub

End Class
