''' <summary>
''' Stand-in for the program's hidden string table, which is not part of this source tree. It decodes
''' nothing: both members return the same opaque token made from the id alone, so captions show the
''' token, equal ids give equal strings and distinct ids give distinct strings.
''' </summary>
Module ResourceStrings

    Public Function Lookup(ByVal id As Integer) As String
        Return "[" & id & "]"
    End Function

    Public Function GetText(ByVal id As Integer) As String
        Return Lookup(id)
    End Function

End Module
