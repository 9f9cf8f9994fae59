''' <summary>
''' Fetches a single quote, a quote with detail fields, or a price history over HTTP from addresses
''' built from looked-up fragments plus a symbol, and parses the delimited text replies into Sample
''' objects. GetQuote wraps any failure in a new Exception that carries a prefixed message.
''' GetHistory and GetQuoteDetails catch only WebException and return Nothing for it, so parsing
''' errors still reach the caller. ConvertToDateTime turns the date fields of these replies into
''' DateTime values, accepting several part orders and two-digit years.
''' </summary>
Friend NotInheritable Class QuoteDownloader3

#Region "變數"
    Public Sub New()
    End Sub
#End Region


#Region "Method"

    ''' <summary>
    ''' Removes three looked-up substrings and splits the first record into fields: field 0 is a
    ''' date whose first two parts are swapped before CDate reads it in the current culture, and
    ''' fields 1 to 5 go into the Sample.
    ''' </summary>
    Public Function GetQuote(e As String) As Sample
        Try
            Dim Data() As String, NewData As Sample

            Dim req As System.Net.WebRequest = System.Net.WebRequest.Create(StringResources.LookupString(1014496095) & e & StringResources.LookupString(1014496014))
            Dim rBuf As String
            Using res As System.Net.WebResponse = req.GetResponse(), strmRd As System.IO.StreamReader = New System.IO.StreamReader(res.GetResponseStream())
                rBuf = strmRd.ReadToEnd()
            End Using

            Data = Split(Replace(Replace(Replace(rBuf, StringResources.LookupString(1014496032), String.Empty), StringResources.LookupString(1014484588), String.Empty), StringResources.LookupString(1014484596), String.Empty), StringResources.LookupString(1014484171))
            Dim dt(2) As String
            dt = Split(Data(0), StringResources.LookupString(1014484195))
            Dim dtTime = dt(1) & StringResources.LookupString(1014484195) & dt(0) & StringResources.LookupString(1014484195) & dt(2)
            NewData = New Sample(CDate(dtTime), Data(1), Data(2), Data(3), Data(4), 0, Data(5))

            Return NewData
        Catch ex As Exception
            ' The original exception is kept as InnerException, so its stack trace survives the
            ' rewrap.
            Throw New Exception(StringResources.LookupString(1014496040) & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' The address holds each date as an abbreviated month name in the current culture, then the
    ''' day and the year, with the end date before the start date.
    ''' </summary>
    Public Function GetHistory(e As String, ds As Date, de As Date, isWeek As Boolean) As Sample()
        Dim Data() As String, RR() As String, tempData As Sample(), intRow As Integer, tempStr As String
        Dim IsHasData = False
        Dim tempCount As Integer

        Try
            Dim http As System.Net.HttpWebRequest
            Dim httpres As System.Net.HttpWebResponse
            Dim StrmRd As System.IO.StreamReader
            Dim rBuf As String
            http = System.Net.HttpWebRequest.Create(StringResources.LookupString(1014496053) & e & StringResources.LookupString(1014495979) & MonthName(de.Month, True) & StringResources.LookupString(1014495995) & de.Day & StringResources.LookupString(1014495995) & de.Year & StringResources.LookupString(1014495875) & MonthName(ds.Month, True) & StringResources.LookupString(1014495995) & ds.Day & StringResources.LookupString(1014495995) & ds.Year & StringResources.LookupString(1014495893))
            httpres = http.GetResponse()

            Try
                StrmRd = New System.IO.StreamReader(httpres.GetResponseStream())
                rBuf = StrmRd.ReadToEnd()
            Finally
                httpres.Close()
            End Try
            tempCount = 1
            ' Row 0 is skipped, so tempData gets Data.Length - 1 slots and tempCount - 1 is the
            ' next free slot. With fewer than four pieces, tempData is never allocated and the
            ' function returns Nothing.
            Data = Split(Replace(rBuf, StringResources.LookupString(1014484588), String.Empty), StringResources.LookupString(1014484596))


            If (Data.Length - 3) > 0 Then
                ReDim tempData(Data.Length - 2)
                For intRow = 1 To Data.Length - 1 Step 1
                    RR = Split(Data(intRow), StringResources.LookupString(1014484171))
                    ' Converts the field to a DateTime, back to text in the current culture, then
                    ' swaps one looked-up string for the separator, so CDate can compare it with
                    ' the start date.
                    tempStr = Replace(ConvertToDateTime(RR(0)), StringResources.LookupString(1014495911), StringResources.LookupString(1014484195))
                    If CDate(tempStr) <> ds Then
                        If isWeek = True Then
                            tempData(tempCount - 1) = New Sample(ConvertToDateTime(RR(0)), RR(1), RR(2), RR(3), RR(4), 0, RR(5))
                        Else
                            tempData(tempCount - 1) = New Sample(ConvertToDateTime(RR(0)), RR(1), RR(2), RR(3), RR(4), 0, RR(5))
                        End If
                        tempCount = tempCount + 1
                    Else
                        ' As with a stored row, shrinking by one slot keeps the array length equal
                        ' to the count of rows kept; a row on the start date is skipped.
                        If tempData.Length > 0 Then ReDim Preserve tempData(tempData.Length - 2)
                    End If
                Next
            End If

            Return tempData

        Catch ex As System.Net.WebException
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns Nothing when the date field contains the looked-up marker. When open, high or low
    ''' (fields 5 to 7) equal that marker, each falls back to field 1, which also fills the close
    ''' slot. The record needs at least nine fields.
    ''' </summary>
    Public Function GetQuoteDetails(e As String) As Sample
        Try
            Dim RR() As String, RD() As String

            Dim req As System.Net.HttpWebRequest = System.Net.WebRequest.Create(StringResources.LookupString(1014495920) & e & StringResources.LookupString(1014495848))
            Dim rBuf As String
            Using res As System.Net.HttpWebResponse = req.GetResponse(), strmRd As System.IO.StreamReader = New System.IO.StreamReader(res.GetResponseStream())
                rBuf = strmRd.ReadToEnd()
            End Using
            RR = Split(Replace(rBuf, StringResources.LookupString(1014484588), String.Empty), StringResources.LookupString(1014484596))
            RD = Split(RR(0), StringResources.LookupString(1014484171))
            If RD(2).IndexOf(StringResources.LookupString(1014495750)) >= 0 Then
                Return Nothing
            End If
            If RD(5) = StringResources.LookupString(1014495750) Then RD(5) = RD(1)
            If RD(6) = StringResources.LookupString(1014495750) Then RD(6) = RD(1)
            If RD(7) = StringResources.LookupString(1014495750) Then RD(7) = RD(1)
            Dim NewData = New Sample(ConvertToDateTime(RD(2)), RD(5), RD(6), RD(7), RD(1), 0, RD(8))

            Return NewData
        Catch ex As System.Net.WebException
            Return Nothing
        End Try
    End Function

#End Region

#Region "補助函數"

    ''' <summary>
    ''' Returns the default DateTime when neither separator occurs past index 0. With the first
    ''' separator, a separator at index 4, as after a four-digit year, means year-month-day order;
    ''' anything else means month-day-year.
    ''' </summary>
    Private Function ConvertToDateTime(dt As String) As DateTime
        Dim ss() As String
        Dim strTemp As String
        ConvertToDateTime = Nothing

        dt = dt.Replace(StringResources.LookupString(1014496032), String.Empty)
        If dt.IndexOf(StringResources.LookupString(1014484195)) > 0 Then
            If dt.IndexOf(StringResources.LookupString(1014484195)) = 4 Then
                ss = Split(dt, StringResources.LookupString(1014484195))
                ConvertToDateTime = New DateTime(ss(0), ss(1), ss(2))
            Else
                ss = Split(dt, StringResources.LookupString(1014484195))
                ConvertToDateTime = New DateTime(ss(2), ss(0), ss(1))
            End If
        ElseIf dt.IndexOf(StringResources.LookupString(1014485520)) > 0 Then
            ' Twelve looked-up replacements rewrite the text before it is split on the second
            ' separator.
            dt = Replace(dt, StringResources.LookupString(1014495760), StringResources.LookupString(1014495770))
            dt = Replace(dt, StringResources.LookupString(1014495779), StringResources.LookupString(1014495789))
            dt = Replace(dt, StringResources.LookupString(1014495798), StringResources.LookupString(1014494656))
            dt = Replace(dt, StringResources.LookupString(1014494665), StringResources.LookupString(1014494675))
            dt = Replace(dt, StringResources.LookupString(1014494684), StringResources.LookupString(1014494694))
            dt = Replace(dt, StringResources.LookupString(1014494703), StringResources.LookupString(1014494713))
            dt = Replace(dt, StringResources.LookupString(1014494594), StringResources.LookupString(1014494604))
            dt = Replace(dt, StringResources.LookupString(1014494613), StringResources.LookupString(1014494623))
            dt = Replace(dt, StringResources.LookupString(1014494632), StringResources.LookupString(1014494642))
            dt = Replace(dt, StringResources.LookupString(1014494651), StringResources.LookupString(1014494533))
            dt = Replace(dt, StringResources.LookupString(1014494542), StringResources.LookupString(1014494552))
            dt = Replace(dt, StringResources.LookupString(1014494561), StringResources.LookupString(1014494571))

            ss = Split(dt, StringResources.LookupString(1014485520))

            ' Two-digit years get a century. When the current year starts with 20 and ends with
            ' 25, "30" becomes "1930" and "07" becomes "2007". The string comparison matches
            ' numeric order only because both sides have two digits.
            If ss(0).Length <= 2 AndAlso ss(1).Length <= 2 AndAlso ss(2).Length <= 2 Then
                If ss(2).Length = 2 Then
                    If ss(2) > Now.Year.ToString.Substring(2) Then
                        ss(2) = Val(Now.Year.ToString.Substring(0, 2)) - 1 & ss(2)
                        GoTo NonExit
                    End If
                End If
                If ss(2).Length = 2 Then
                    If ss(2) <= Now.Year.ToString.Substring(2) Then
                        ss(2) = Val(Now.Year.ToString.Substring(0, 2)) & ss(2)
                    End If
                End If
            End If

NonExit:
            ' A four-digit first part is taken as the year and swapped to the end, so the
            ' constructor below always reads year, month, day from parts 2, 1, 0.
            If ss(0).Length = 4 Then
                strTemp = ss(0)
                ss(0) = ss(2)
                ss(2) = strTemp
            End If

            ConvertToDateTime = New DateTime(ss(2), ss(1), ss(0))
        End If

    End Function

    ''' <summary>
    ''' Split on a Date first converts it to text in the current culture. This helper returns the
    ''' second part, the next one the first part minus one, and the last one the third part.
    ''' </summary>
    Private Function GetDateTimeYear(dt As Date) As String
        Dim ss() As String

        ss = Split(dt, StringResources.LookupString(1014484195))
        GetDateTimeYear = ss(1)
    End Function

    Private Function GetDateTimeMonth(dt As Date) As String
        Dim ss() As String

        ss = Split(dt, StringResources.LookupString(1014484195))
        GetDateTimeMonth = ss(0) - 1
    End Function

    Private Function GetDateTimeDay(dt As Date) As String
        Dim ss() As String

        ss = Split(dt, StringResources.LookupString(1014484195))
        GetDateTimeDay = ss(2)
    End Function
#End Region

End Class
