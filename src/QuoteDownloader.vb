''' <summary>
''' Downloads quotes and price history. History results go into the one _resultHolder, so notes
''' and lock state carry over between calls on the same instance.
''' </summary>
Friend NotInheritable Class QuoteDownloader
    ''' <summary>
    ''' FetchHistory returns this same instance on success and on every caught error. After an error
    ''' its Samples are Nothing.
    ''' </summary>
    Public _resultHolder As New ImportRecord

    ''' <summary>
    ''' Downloads one quote for symbol, strips three substrings from the body, splits it into fields
    ''' and builds a Sample from fields 1 to 5 with 0 as the sixth argument; any failure, including
    ''' a too-short body that makes an index throw, is rethrown as a new Exception whose message is
    ''' a fixed prefix plus the original message, with the original kept as InnerException.
    ''' </summary>
    Public Function FetchQuote(ByVal symbol As String) As Sample
        Try
            Dim request As System.Net.WebRequest
            request = System.Net.WebRequest.Create(StringResources.LookupString(1014496095) + symbol + StringResources.LookupString(1014496014))
            Dim content As String
            Using response As System.Net.WebResponse = request.GetResponse, reader As New System.IO.StreamReader(response.GetResponseStream)
                content = reader.ReadToEnd
            End Using
            Dim fields As String() = Split(Replace(Replace(Replace(content, StringResources.LookupString(1014496032), String.Empty), StringResources.LookupString(1014484588), String.Empty), StringResources.LookupString(1014484596), String.Empty), StringResources.LookupString(1014484171))
            Dim dateParts(2) As String
            dateParts = Split(fields(0), StringResources.LookupString(1014484195))
            ' The first two date pieces swap places and are rejoined with the same separator, so
            ' "a?b?c" becomes "b?a?c"; assigning the string to a Date converts it with the current
            ' culture, and a text that cannot be read as a date throws into the Catch below.
            Dim quoteDate As Date = dateParts(1) & StringResources.LookupString(1014484195) & dateParts(0) & StringResources.LookupString(1014484195) & dateParts(2)
            Dim quote As New Sample(quoteDate, fields(1), fields(2), fields(3), fields(4), 0, fields(5))
            Return quote
        Catch ex As Exception
            Throw (New Exception(StringResources.LookupString(1014496040) & ex.Message, ex))
        End Try
    End Function

    ''' <summary>
    ''' Builds the history request from the date range, parses every data row into a Sample, and
    ''' stores the array in _resultHolder.Samples; callers must read Samples rather than assume
    ''' success, because errors and short responses also return the holder with Samples Nothing.
    ''' </summary>
    Public Function FetchHistory(ByVal symbol As String, ByVal endDate As Date, ByVal startDate As Date, ByVal quiet As Boolean, ByVal adjustPrices As Boolean) As ImportRecord
        'http://ichart.yahoo.com/table.csv?s=CSCO&a=11&b=14&c=2010&d=11&e=18&f=2010&g=d&ignore=.csv
        Dim samples As Sample() = Nothing
        ' Cleared first so that a failure anywhere below leaves no samples from an earlier call on
        ' the holder, while its notes and IsLocked keep their old values.
        _resultHolder.Samples = Nothing
        Try
            If symbol = StringResources.LookupString(1014480685) OrElse symbol = StringResources.LookupString(1014448484) Then symbol = StringResources.LookupString(1014448495)
            ' Months are sent one lower than Date.Month, so December 14 goes out as month 11, day
            ' 14; the start date fills the first three date parameters and the end date the last
            ' three.
            Dim url As Object = StringResources.LookupString(1014448506) & symbol & StringResources.LookupString(1014448429) & (startDate.Month - 1) & StringResources.LookupString(1014448439) & startDate.Day & StringResources.LookupString(1014448321) & startDate.Year & StringResources.LookupString(1014448331) & (endDate.Month - 1) & StringResources.LookupString(1014448345) & endDate.Day & StringResources.LookupString(1014448355) & endDate.Year & StringResources.LookupString(1014448365)
            Dim request As Net.HttpWebRequest = Net.WebRequest.Create(url)
            request.Timeout = 15000
            request.AutomaticDecompression = Net.DecompressionMethods.GZip
            request.KeepAlive = True
            Dim content As String
            Using response As Net.HttpWebResponse = request.GetResponse, reader As New System.IO.StreamReader(response.GetResponseStream)
                content = reader.ReadToEnd
            End Using
            Dim lines As String() = Split(Replace(content, StringResources.LookupString(1014484588), String.Empty), StringResources.LookupString(1014484596))
            If lines.Length - 3 > 0 Then
                ReDim samples(lines.Length - 3)
                Dim lineIndex As Integer = 0
                Dim sampleCount As Integer = 0
                Dim ratio As Single = 0
                Dim lastLine As Integer = lines.Length - 2
                ' Invariant: before each row, samples.Length minus sampleCount equals the rows not
                ' yet handled, so after the loop the array length equals the number of kept
                ' samples.
                For lineIndex = 1 To lastLine
                    Dim cells As String() = Split(lines(lineIndex), StringResources.LookupString(1014484171))
                    If cells.Length < 7 Then
                        ' Returns Nothing rather than _resultHolder, leaving its Samples Nothing
                        ' from the clearing above.
                        Return Nothing
                    End If
                    Dim skip As Boolean = False
                    Dim rowDate As Date = ParseDate(cells(0))

                    ' Unlicensed runs drop rows after LastTradingDay; licensed runs drop rows on
                    ' or after CurrentDate for one license status, and only rows after CurrentDate
                    ' for the other status.
                    If Not My.Forms.MainForm._license.IsAvailable Then
                        If rowDate > My.Forms.MainForm.Config.LastTradingDay Then
                            skip = True
                        End If
                    Else
                        If rowDate >= My.Forms.MainForm.Config.CurrentDate.Date AndAlso My.Forms.MainForm._license.Status = StringResources.LookupString(1014497151) Then
                            skip = True
                        End If

                        If rowDate > My.Forms.MainForm.Config.CurrentDate.Date AndAlso My.Forms.MainForm._license.Status = StringResources.LookupString(1014494772) Then
                            skip = True
                        End If
                    End If
                    Dim isOlder As Boolean = False
                    ' Only rows dated at least two days before CurrentDate count as older, e.g.
                    ' with CurrentDate on the 10th a row for the 8th is older but one for the 9th
                    ' is not.
                    If My.Forms.MainForm.Config.CurrentDate.Date.AddDays(-1) > rowDate Then
                        isOlder = True
                    End If
                    If sampleCount > 0 Then
                        ' When this row has the same date as the last kept sample, that sample's
                        ' slot is reused so the later row replaces it; dropping one slot and one
                        ' count keeps the length invariant intact.
                        If rowDate = samples(sampleCount - 1).Timestamp Then
                            sampleCount -= 1
                            ReDim Preserve samples(samples.Length - 2)
                        End If
                    End If
                    If Not skip Then
                        If adjustPrices AndAlso isOlder Then
                            ' Scaling happens only when cells 4 and 6 differ as text. With
                            ' cells(4) = 50 and cells(6) = 25 the ratio is 0.5, so a cells(1) of
                            ' 52 becomes 26, and cells(6) is passed as the fifth argument; ratio
                            ' is a Single, so the products carry single precision.
                            If cells(6) <> cells(4) Then
                                ratio = Convert.ToDouble(cells(6)) / Convert.ToDouble(cells(4))
                                samples(sampleCount) = New Sample(ParseQuoteDate(cells(0)), cells(1) * ratio, cells(2) * ratio, cells(3) * ratio, cells(6), 0, cells(5))
                                If quiet = False Then
                                    _resultHolder.IsLocked = True
                                    ' The note and log entry are added only while the holder has
                                    ' no notes, so repeated adjusted rows, and later calls on the
                                    ' same instance, do not add them again; IsLocked is still set
                                    ' each time.
                                    If _resultHolder.Notes.Count = 0 Then
                                        _resultHolder.AddNote(StringResources.LookupString(1014467306) & symbol & StringResources.LookupString(1014448269))
                                        My.Forms.MainForm.AppendLog(StringResources.LookupString(1014467306) & symbol & StringResources.LookupString(1014448269))
                                    End If
                                End If
                            Else
                                samples(sampleCount) = New Sample(ParseQuoteDate(cells(0)), cells(1), cells(2), cells(3), cells(6), 0, cells(5))
                            End If
                        Else
                            samples(sampleCount) = New Sample(ParseQuoteDate(cells(0)), cells(1), cells(2), cells(3), cells(4), 0, cells(5))
                        End If
                        sampleCount += 1
                    Else
                        ' A skipped row gives up one slot instead of advancing sampleCount, which
                        ' keeps the array free of empty trailing entries.
                        ReDim Preserve samples(samples.Length - 2)
                    End If
                Next
            End If
            _resultHolder.Samples = samples
            Return _resultHolder
        Catch webEx As Net.WebException
            ' Both handlers log the symbol and message and return the holder, whose Samples is
            ' still Nothing.
            My.Forms.MainForm.AppendLog(StringResources.LookupString(1014448200) & symbol & StringResources.LookupString(1014492795) & webEx.Message)
            Return _resultHolder
        Catch ex As Exception
            My.Forms.MainForm.AppendLog(StringResources.LookupString(1014448214) & symbol & StringResources.LookupString(1014492795) & ex.Message)
            Return _resultHolder
        End Try
    End Function

    ''' <summary>
    ''' Splits on a separator and reads the pieces as year, month and day in that order; the strings
    ''' convert implicitly to the Date constructor's integers, so a non-numeric piece or fewer than
    ''' three pieces throws.
    ''' </summary>
    Public Function ParseDate(ByVal text As String) As Date
        Dim parts As String() = Split(text, StringResources.LookupString(1014485520))
        Dim result As New Date(parts(0), parts(1), parts(2))
        Return result
    End Function

    ''' <summary>
    ''' Fetches the latest quote for symbol and returns Nothing on any failed validation or
    ''' WebException; other exceptions, such as an unreadable date in ParseQuoteDate, reach the
    ''' caller.
    ''' </summary>
    Public Function FetchLatestQuote(ByVal symbol As String) As Sample
        If symbol = StringResources.LookupString(1014480685) Then symbol = StringResources.LookupString(1014448484)
        Try
            Dim request As Net.HttpWebRequest = Net.WebRequest.Create(StringResources.LookupString(1014495920) + symbol + StringResources.LookupString(1014495848))
            Dim content As String
            Using response As Net.HttpWebResponse = request.GetResponse, reader As New System.IO.StreamReader(response.GetResponseStream)
                content = reader.ReadToEnd
            End Using
            Dim lines As String() = Split(Replace(content, StringResources.LookupString(1014484588), String.Empty), StringResources.LookupString(1014484596))
            Dim fields As String() = Split(lines(0), StringResources.LookupString(1014484171))
            ' At least nine fields are required because indexes up to 8 are read below.
            If fields.Length < 9 Then Return Nothing
            If fields(2).IndexOf(StringResources.LookupString(1014495750)) >= 0 Then
                Return Nothing
            End If
            Try
                ' The value in fields(1) must read as a number of at least 0.01 after a substring
                ' is removed; a text that cannot be converted also yields Nothing.
                If Convert.ToDouble(Replace(fields(1), StringResources.LookupString(1014496032), String.Empty)) < 0.01 Then
                    Return Nothing
                End If
            Catch ex As Exception
                Return Nothing
            End Try
            Try
                ' fields(5) may hold the placeholder text; otherwise it too must be at least 0.01.
                If fields(5) <> StringResources.LookupString(1014495750) AndAlso CDbl(fields(5)) < 0.01 Then
                    Return Nothing
                End If
            Catch ex As Exception
                Return Nothing
            End Try
            ' The date field must be longer than five characters and split into exactly three
            ' numeric pieces no larger than 12, 31 and 2030 in order, and at most twelve
            ' characters long.
            If fields(2).Length > 5 Then
                Dim dateParts As String() = Split(Replace(fields(2), StringResources.LookupString(1014496032), String.Empty), StringResources.LookupString(1014484195))
                If dateParts.Length = 3 Then
                    Try
                        If CDbl(dateParts(0)) > 12 Then Return Nothing
                        If CDbl(dateParts(1)) > 31 Then Return Nothing
                        If CDbl(dateParts(2)) > 2030 Then Return Nothing
                    Catch ex As Exception
                        Return Nothing
                    End Try
                Else
                    Return Nothing
                End If
            Else
                Return Nothing
            End If
            If fields(2).Length > 12 Then Return Nothing
            If fields(4) = StringResources.LookupString(1014495750) Then
                fields(4) = StringResources.LookupString(1014487036)
            End If
            ' Runs before fields(6) and fields(7) are filled, so their comparisons never see the
            ' placeholder in fields(5).
            If fields(5) = StringResources.LookupString(1014495750) Then fields(5) = fields(1)
            ' A missing fields(6) takes the larger of fields(5) and fields(1), and a missing
            ' fields(7) the smaller: with 10.5 in fields(1) and 10.2 in fields(5), fields(6)
            ' becomes 10.5 and fields(7) 10.2.
            If fields(6) = StringResources.LookupString(1014495750) Then
                Try
                    If CDbl(fields(5)) > Convert.ToDouble(fields(1)) Then
                        fields(6) = fields(5)
                    Else
                        fields(6) = fields(1)
                    End If
                Catch ex As Exception
                    Return Nothing
                End Try
            End If
            If fields(7) = StringResources.LookupString(1014495750) Then
                Try
                    If CDbl(fields(5)) < Convert.ToDouble(fields(1)) Then
                        fields(7) = fields(5)
                    Else
                        fields(7) = fields(1)
                    End If
                Catch ex As Exception
                    Return Nothing
                End Try
            End If
            If fields(8) = StringResources.LookupString(1014495750) Then fields(8) = StringResources.LookupString(1014487036)
            Dim quote As New Sample(ParseQuoteDate(fields(2)), fields(5), fields(6), fields(7), fields(1), 0, fields(8))
            Return quote
        Catch ex As Net.WebException
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads a date in one of three layouts after removing a substring; text containing neither
    ''' separator at an index above 0 reaches the end of the function and returns the default Date
    ''' value.
    ''' </summary>
    Private Function ParseQuoteDate(ByVal text As String) As Date
        text = text.Replace(StringResources.LookupString(1014496032), String.Empty)
        If text.IndexOf(StringResources.LookupString(1014484195)) > 0 Then
            ' With the separator at index 4 the text is read year first, so "2010?12?14" gives
            ' December 14, 2010; otherwise the pieces are month, day, year, so "12?14?2010" gives
            ' the same date.
            If text.IndexOf(StringResources.LookupString(1014484195)) = 4 Then
                Dim parts As String() = Split(text, StringResources.LookupString(1014484195))
                Dim result As New Date(parts(0), parts(1), parts(2))
                Return result
            Else
                Dim parts As String() = Split(text, StringResources.LookupString(1014484195))
                Dim result As New Date(parts(2), parts(0), parts(1))
                Return result
            End If
        Else
            If text.IndexOf(StringResources.LookupString(1014485520)) > 0 Then
                ' These twelve replacements rewrite fixed substrings before the split, so the day,
                ' month and year pieces reach the Date constructor as numbers.
                text = Replace(text, StringResources.LookupString(1014495760), StringResources.LookupString(1014495770))
                text = Replace(text, StringResources.LookupString(1014495779), StringResources.LookupString(1014495789))
                text = Replace(text, StringResources.LookupString(1014495798), StringResources.LookupString(1014494656))
                text = Replace(text, StringResources.LookupString(1014494665), StringResources.LookupString(1014494675))
                text = Replace(text, StringResources.LookupString(1014494684), StringResources.LookupString(1014494694))
                text = Replace(text, StringResources.LookupString(1014494703), StringResources.LookupString(1014494713))
                text = Replace(text, StringResources.LookupString(1014494594), StringResources.LookupString(1014494604))
                text = Replace(text, StringResources.LookupString(1014494613), StringResources.LookupString(1014494623))
                text = Replace(text, StringResources.LookupString(1014494632), StringResources.LookupString(1014494642))
                text = Replace(text, StringResources.LookupString(1014494651), StringResources.LookupString(1014494533))
                text = Replace(text, StringResources.LookupString(1014494542), StringResources.LookupString(1014494552))
                text = Replace(text, StringResources.LookupString(1014494561), StringResources.LookupString(1014494571))

                Dim parts As String() = Split(text, StringResources.LookupString(1014485520))
                ' Two-digit years are widened only when all three pieces are at most two
                ' characters. The checks run in order: once the first one prefixes a year, its
                ' length is 4 and the second is skipped.
                If parts(0).Length <= 2 AndAlso parts(1).Length <= 2 AndAlso parts(2).Length <= 2 Then
                    If parts(2).Length = 2 Then
                        ' Both pieces are two digits, so the string comparison orders them like
                        ' numbers: if the current year ends in 25, a year of 30 becomes 1930 and
                        ' 20 becomes 2020.
                        If parts(2) > Now.Year.ToString.Substring(2) Then
                            parts(2) = Val(Now.Year.ToString.Substring(0, 2)) - 1 & parts(2)
                        End If
                    End If
                    If parts(2).Length = 2 Then
                        If parts(2) <= Now.Year.ToString.Substring(2) Then
                            parts(2) = Val(Now.Year.ToString.Substring(0, 2)) & parts(2)
                        End If
                    End If
                End If
                ' A four-character first piece is a year, so it is swapped into position 2, making
                ' year-first text read the same as day-first text.
                If parts(0).Length = 4 Then
                    Dim swap As String = parts(0)
                    parts(0) = parts(2)
                    parts(2) = swap
                End If

                ' The pieces are taken as day, month, year, so "14?12?10" gives December 14, 2010
                ' when the current year's last two digits are at least 10.
                Dim result As New Date(parts(2), parts(1), parts(0))
                Return result
            End If
        End If
    End Function

    Private Function GetDayPart(ByVal value As Date) As String
        ' Passing a Date to Split converts it to a string with the current culture, so which piece
        ' is the day depends on that culture's date order; this reads the second piece.
        Dim parts As String() = Split(value, StringResources.LookupString(1014484195))
        Dim dayText As String = parts(1)
        Return dayText
    End Function

    Private Function GetMonthIndexPart(ByVal value As Date) As String
        Dim parts As String() = Split(value, StringResources.LookupString(1014484195))
        ' The first piece is converted to a number and lowered by one, matching the shifted month
        ' numbers in the history request, e.g. "12" gives "11".
        Dim monthText As String = parts(0) - 1
        Return monthText
    End Function

    Private Function GetYearPart(ByVal value As Date) As String
        ' Returns the third piece of the culture-formatted date as the year text.
        Dim parts As String() = Split(value, StringResources.LookupString(1014484195))
        Dim yearText As String = parts(2)
        Return yearText
    End Function

End Class
