''' <summary>
''' Fetches a security's daily history for PriceHistory.Refresh through the history downloaders,
''' HistoryDownloader first and QuoteDownloader3 when that one brings nothing. Both give samples
''' newest first, the order Refresh appends from, and leave out the row dated on startDate. The
''' downloaders build their own server addresses and carry no adjusted close, so adjusted, source
''' and provider choose nothing here.
''' </summary>
Friend NotInheritable Class QuoteFetcher
    ''' <summary>
    ''' With needsRefresh the samples are the whole history: IsComplete is set and StartTime is the
    ''' oldest sample's date. When neither downloader brings a sample, Label is the failure text
    ''' that the program's own requests return, and a note names the security.
    ''' </summary>
    Public Function Fetch(ByVal name As String, ByVal startDate As Date, ByVal endDate As Date, ByVal adjusted As Boolean, ByVal needsRefresh As Boolean, ByVal source As String, ByVal provider As String) As ImportRecord
        Dim result As New ImportRecord()
        result.StartTime = startDate
        Dim samples() As Sample = New HistoryDownloader().GetHistory(name, startDate, endDate, False)
        If samples Is Nothing OrElse samples.Length = 0 Then
            samples = New QuoteDownloader3().GetHistory(name, startDate, endDate, False)
        End If
        If samples Is Nothing OrElse samples.Length = 0 Then
            result.Label = StringResources.LookupString(1014483880)
            result.AddNote(StringResources.LookupString(1014448200) & name)
            Return result
        End If
        result.Samples = samples
        If needsRefresh Then
            result.IsComplete = True
            result.StartTime = samples(samples.Length - 1).Timestamp
        End If
        Return result
    End Function
End Class
