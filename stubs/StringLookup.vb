' Stand-in for the program's hidden string table. The real table is not part of this source;
' every id gives an empty string, and no id is given a text here.
Friend Module StringLookup

    Public Function GetString2(ByVal id As Integer) As String
        Return String.Empty
    End Function

End Module
