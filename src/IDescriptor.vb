Public Interface IDescriptor
    WriteOnly Property Code As Char()
    Property ViewMode As IList(Of IResourceLookup)
    Function GetDescription() As String
End Interface
