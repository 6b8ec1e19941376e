' Renders a template by replacing each brace-enclosed placeholder with a value from a list of
' resource lookups. Template and Lookups must both be set before Render is called. Render copies
' the text between regex matches and passes each captured name to ResolvePlaceholder.
Partial Public Class PlaceholderRenderer
    Implements IDescriptor

    Private characters As Char()
    Private lookupList As IList(Of IResourceLookup)
    ''' <summary>
    ''' The lazy capture stops at the first closing brace, so "{a}{b}" yields two keys, "a" and "b";
    ''' without the s option a placeholder cannot span lines.
    ''' </summary>
    Private Const RegexPattern As String = "(?ixm)\{(.*?)\}"

    Public WriteOnly Property Template As Char() Implements IDescriptor.Template
        Set(value As Char())
            Me.characters = value
        End Set
    End Property

    Public Property Lookups As IList(Of IResourceLookup) Implements IDescriptor.Lookups
        Get
            Return Me.lookupList
        End Get
        Set(value As IList(Of IResourceLookup))
            Me.lookupList = value
        End Set
    End Property

    Private Function ResolvePlaceholder(key As String) As String
        key = key.Replace(Base64Decoder.DecodeBase64("ew=="), Base64Decoder.DecodeBase64(""))
        key = key.Replace(Base64Decoder.DecodeBase64("fQ=="), Base64Decoder.DecodeBase64(""))

        ' The first lookup in list order that holds the key supplies the value; if none does, the
        ' placeholder renders as empty text.
        For Each lookup As IResourceLookup In Me.lookupList
            If lookup.HasEntry(key) Then
                Return lookup.GetEntryValue(key)
            End If
        Next

        Return String.Empty
    End Function

End Class
