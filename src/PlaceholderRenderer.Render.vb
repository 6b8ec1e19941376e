Imports System.Text
Imports System.Text.RegularExpressions

Partial Public Class PlaceholderRenderer

    ''' <summary>
    ''' Replaces the placeholders in the template contained in this class.
    ''' </summary>
    ''' <returns>The rendered text.</returns>
    Public Function Render() As String Implements IDescriptor.Render
        Dim returnString As String

        If Me.characters Is Nothing OrElse Me.characters.Length = 0 Then
            returnString = String.Empty
        Else
            Dim sb As New StringBuilder
            Dim regex As New Regex(RegexPattern)
            Dim lastIndex As Integer = 0

            ' Loop thru the template to find the placeholders
            ' Placeholders are defined inside brackets {}
            For Each m As Match In regex.Matches(New String(Me.characters))
                sb.Append(Me.characters, lastIndex, m.Index - lastIndex)
                Dim value As String = ResolvePlaceholder(m.Groups(1).Value)
                sb.Append(value)
                lastIndex = m.Index + m.Length
            Next
            sb.Append(Me.characters, lastIndex, Me.characters.Length - lastIndex)

            returnString = sb.ToString()
        End If

        Return returnString
    End Function

End Class
