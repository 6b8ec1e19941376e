Imports System.Text
Imports System.Text.RegularExpressions

Partial Public Class PropertyPlaceholderRenderer

    ''' <summary>
    ''' Replaces the object and property placeholders in the template contained in this class.
    ''' </summary>
    ''' <returns>The rendered text.</returns>
    Public Function Render() As String Implements IDescriptor.Render
        Dim returnString As String

        If Me.characters Is Nothing OrElse Me.characters.Length = 0 Then
            returnString = String.Empty
        Else
            Dim sb As New StringBuilder
            Dim lastIndex As Integer = 0

            ' Loop thru the template to find the Objects & Properties
            ' Objects and their properties are defined inside Brackets {}
            ' Objects and their properties are seperated by periods .
            ' Ex.: {Object.Property}
            For Each m As Match In Regex.Matches(New String(Me.characters), RegexPattern)
                sb.Append(Me.characters, lastIndex, m.Index - lastIndex)
                Dim objectName As String = m.Groups("object").Value
                Dim propertyName As String = m.Groups("property").Value
                Dim lookup As IResourceLookup = FindLookup(objectName)

                If lookup IsNot Nothing AndAlso lookup.HasEntry(propertyName) Then
                    sb.Append(lookup.GetEntryValue(propertyName))
                End If

                lastIndex = m.Index + m.Length
            Next
            sb.Append(Me.characters, lastIndex, Me.characters.Length - lastIndex)

            returnString = sb.ToString()
        End If

        Return returnString
    End Function

End Class
