''' <summary>
''' Fetches a history for PriceHistory.Refresh.
''' </summary>
Friend NotInheritable Class QuoteFetcher
    Public Function Fetch(ByVal name As String, ByVal startDate As Date, ByVal endDate As Date, ByVal adjusted As Boolean, ByVal needsRefresh As Boolean, ByVal source As String, ByVal provider As String) As ImportRecord
        Dim result As New ImportRecord()
        Return result
    End Function
End Class
