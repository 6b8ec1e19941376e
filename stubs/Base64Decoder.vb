' Stand-in for the program's string-hiding decoder: it decodes nothing and
' hands every string back as it is, so hidden texts show encoded.
Public Module Base64Decoder
    Public Function DecodeBase64(s As String) As String
        Return s
    End Function
End Module
