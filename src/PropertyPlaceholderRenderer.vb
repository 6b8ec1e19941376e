' Renders templates whose placeholders name an object and a property separated by a period.
' FindLookup picks a lookup by the object name, and that same lookup supplies the property value.
' Placeholders whose object or property is not found are dropped from the output.
Partial Public Class PropertyPlaceholderRenderer
    Implements IDescriptor

    Private lookupList As IList(Of IResourceLookup)
    Private characters As Char()
    ''' <summary>
    ''' The lazy object group stops at the first period, so "{a.b.c}" gives object "a" and property
    ''' "b.c"; braces without a period don't match and stay literal.
    ''' </summary>
    Private Const RegexPattern As String = "(?ixm)\{(?<object>.*?)(?:\.)(?<property>.*?)\}"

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

    ''' <summary>
    ''' Returns Nothing when there is no list or no lookup holds the name.
    ''' </summary>
    Private Function FindLookup(objectName As String) As IResourceLookup
        If Me.lookupList Is Nothing Then
            Return Nothing
        End If

        For Each candidate As IResourceLookup In Me.lookupList
            If candidate.HasEntry(objectName) Then
                Return candidate
            End If
        Next

        Return Nothing
    End Function

End Class
