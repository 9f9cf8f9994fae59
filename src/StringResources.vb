''' <summary>
''' Stand-in for the program's hidden string table: every id gives its own decimal text.
''' The real texts are not known; see README.
''' </summary>
Friend Module StringResources

    Friend Function LookupString(id As Integer) As String
        Return id.ToString()
    End Function
End Module
