''' <summary>
''' Named entries to query by name: presence, a string value, or an enumerable member.
''' </summary>
Public Interface IResourceLookup
    Function HasEntry(name As String) As Boolean
    Function GetEntryValue(name As String) As String
    Function ReturnsEnumerableMember(name As String) As Boolean
    Function GetEnumerable(name As String) As IEnumerable
End Interface
