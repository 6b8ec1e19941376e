''' <summary>
''' A renderer: set Template and Lookups, then Render returns the text.
''' </summary>
Public Interface IDescriptor
    WriteOnly Property Template As Char()
    Property Lookups As IList(Of IResourceLookup)
    Function Render() As String
End Interface
