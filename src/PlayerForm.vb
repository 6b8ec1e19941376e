' A Windows Forms player whose buttons drive audio playback and system volume. Playback goes
' through the winmm mciSendString command-string interface: one button picks a file and sends a
' command built from its path, and others send fixed command strings decoded by
' Base64Decoder.DecodeBase64 on each click. Volume up, down and mute are sent to the form's own
' window as WM_APPCOMMAND messages. The mute and pause buttons keep their toggle state only in
' their caption text, so each click compares the caption to choose a branch.
Imports System.IO
Imports System.Runtime.InteropServices

Public Class PlayerForm

    Private PlayM As Boolean
    ''' <summary>
    ''' WM_APPCOMMAND takes its command in the high word of lParam, so the APPCOMMAND values below
    ''' are multiplied by &amp;H10000 at the call sites; for example &amp;HA * &amp;H10000 =
    ''' &amp;HA0000.
    ''' </summary>
    Private Const WM_APPCOMMAND As UInteger = &H319
    Private Const APPCOMMAND_VOLUME_UP As UInteger = &HA
    Private Const APPCOMMAND_VOLUME_DOWN As UInteger = &H9
    Private Const APPCOMMAND_VOLUME_MUTE As UInteger = &H8

    ''' <summary>
    ''' Ansi binds the narrow mciSendStringA export. Every call in this form passes Nothing with
    ''' length 0 as the return buffer, so no reply text is read and the integer result is discarded.
    ''' </summary>
    Private Declare Ansi Function mciSendString Lib "winmm.dll" Alias "mciSendStringA" (ByVal lpstrCommand As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpstrReturnString As String, ByVal uReturnLength As Integer, ByVal hwndCallback As Integer) As Integer
    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As UInt32, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    End Function

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim myStream As Stream = Nothing
        Dim fileDialog As OpenFileDialog = New OpenFileDialog
        fileDialog.InitialDirectory = Base64Decoder.DecodeBase64("ZTpc")
        fileDialog.Filter = Base64Decoder.DecodeBase64("1YOr9ahn05GB2r271r/r5fHt2L/U2a7o6w==")
        fileDialog.FilterIndex = 2
        fileDialog.RestoreDirectory = True
        Dim MyDocsDir As String = String.Empty
        If fileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' The stream is opened only to check that the file can be read and is closed in
                ' Finally; MCI is handed the file name, not the stream.
                myStream = fileDialog.OpenFile()
                If myStream IsNot Nothing Then
                    ' The chosen path is placed between two copies of the same decoded text before
                    ' being joined into the command.
                    MyDocsDir = Base64Decoder.DecodeBase64("Ig==") + fileDialog.FileName + Base64Decoder.DecodeBase64("Ig==")
                    Dim actualCmd As String = Base64Decoder.DecodeBase64("b3BlbiA=") + MyDocsDir + Base64Decoder.DecodeBase64("")
                    Dim Strn As String = Nothing
                    mciSendString(actualCmd, Strn, 0, 0)
                End If
            Catch ex As Exception
                ' Failures from opening the file are shown in a message box with the exception
                ' text instead of propagating out of the click handler.
                MessageBox.Show(Base64Decoder.DecodeBase64("") & ex.Message)
            Finally
                If myStream IsNot Nothing Then
                    myStream.Close()
                End If
            End Try
        End If
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim actualCmd As String = Base64Decoder.DecodeBase64("PzkprixP/cDS+fHt")
        Dim Strn As String = Nothing
        mciSendString(actualCmd, Strn, 0, 0)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The target is the form's own handle, and the volume command sits in the high word of
        ' lParam.
        SendMessage(Me.Handle, WM_APPCOMMAND, &H30292, APPCOMMAND_VOLUME_UP * &H10000)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        SendMessage(Me.Handle, WM_APPCOMMAND, &H30292, APPCOMMAND_VOLUME_DOWN * &H10000)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim actualCmd As String = Base64Decoder.DecodeBase64("")
        Dim Strn As String = Nothing
        mciSendString(actualCmd, Strn, 0, 0)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Both branches send the same mute message and differ only in the caption they set. If the
        ' caption matches neither text, the click does nothing.
        If Me.Button3.Text = Base64Decoder.DecodeBase64("TXV0ZQ==") Then
            Me.Button3.Text = Base64Decoder.DecodeBase64("VW4tTXV0ZQ==")
            SendMessage(Me.Handle, WM_APPCOMMAND, &H200EB0, APPCOMMAND_VOLUME_MUTE * &H10000)
        ElseIf Me.Button3.Text = Base64Decoder.DecodeBase64("VW4tTXV0ZQ==") Then
            Me.Button3.Text = Base64Decoder.DecodeBase64("TXV0ZQ==")
            SendMessage(Me.Handle, WM_APPCOMMAND, &H200EB0, APPCOMMAND_VOLUME_MUTE * &H10000)
        End If
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        ' The caption decides which of two MCI commands is sent and is then swapped to the other
        ' caption, so it is the only record of the pause state.
        If Me.Button5.Text = Base64Decoder.DecodeBase64("UGF1c2U=") Then
            Me.Button5.Text = Base64Decoder.DecodeBase64("")
            Dim actualCmd As String = Base64Decoder.DecodeBase64("rext09SV")
            Dim Strn As String = Nothing
            mciSendString(actualCmd, Strn, 0, 0)
        ElseIf Me.Button5.Text = Base64Decoder.DecodeBase64("") Then
            Me.Button5.Text = Base64Decoder.DecodeBase64("UGF1c2U=")
            Dim actualCmd As String = Base64Decoder.DecodeBase64("0tjz9b3tyfu2Dw ==")
            Dim Strn As String = Nothing
            mciSendString(actualCmd, Strn, 0, 0)
        End If

    End Sub

    ''' <summary>
    ''' Hide only makes the window invisible, so the form and anything it opened through MCI stay
    ''' alive and it can be shown again.
    ''' </summary>
    Private Sub ReturnToPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReturnToPause.Click
        Me.Hide()
    End Sub
End Class
