Friend NotInheritable Class QuoteDownloader2

#Region "Function who get stock data"

    Public Function FetchQuote(ByVal e As String) As Sample
        Dim Request As System.Net.HttpWebRequest
        Dim Response As System.Net.HttpWebResponse
        Dim reader As System.IO.StreamReader
        Dim address As String
        Dim Link As String()
        Dim DataDay As String()
        Try
            Request = System.Net.WebRequest.Create(StringResources.LookupString(1014448134) & e & StringResources.LookupString(1014448179))
            Response = Request.GetResponse()
            Try
                reader = New System.IO.StreamReader(Response.GetResponseStream())
                'used stream to change the source of the page to a string
                address = reader.ReadToEnd()
            Finally
                Response.Close()
            End Try
            Link = Split(Replace(address, StringResources.LookupString(1014484588), String.Empty), StringResources.LookupString(1014484596))
            DataDay = Split(Link(0), StringResources.LookupString(1014484171))
            Dim MyDate As Date = BoundaryDate(DataDay(9))
            Dim NgayDt As Single = BoundaryTime(DataDay(10))
            Dim open As Single = DataDay(3)
            Dim LowD As Single = DataDay(4)
            Dim HighD As Single = DataDay(5)
            Dim close As Single = DataDay(0)
            Dim vol As Single = 0 'vol ngoại tệ
            Dim ValV As Single = DataDay(8)
            Dim ItemStock As New Sample(MyDate, NgayDt, open, LowD, HighD, close, vol, ValV)
            Return ItemStock
        Catch ex As Net.WebException
            Return Nothing
        End Try
    End Function

    Public Function FetchQuoteHistory(ByVal e As String) As Sample()
        Dim Request As System.Net.HttpWebRequest
        Dim Response As System.Net.HttpWebResponse = Nothing
        Dim reader As System.IO.StreamReader
        Dim address As String
        Dim Link As String()
        Dim DataDay As String()
        Dim ii As Integer
        Dim Restore As Boolean = False
        Dim dt() As Sample
        Dim ngay As Long
        Dim i As Integer
        Try
            Request = System.Net.WebRequest.Create(StringResources.LookupString(1014449107) & e & StringResources.LookupString(1014449035))
            ' get the stream for the URL
            Response = Request.GetResponse()
            '  stream is retrieved from the response
            reader = New System.IO.StreamReader(Response.GetResponseStream())
            'used stream to change the source of the page to a string
            address = reader.ReadToEnd()
            ii = 1
            Link = Split(Replace(address, StringResources.LookupString(1014484588), String.Empty), StringResources.LookupString(1014484596))
            ' This value comes from the fifth line of the response and is added to every record's
            ' timestamp in ConverTimetoTime.
            ngay = Split(Link(4), StringResources.LookupString(1014467414))(1)
            ' With 15 lines or fewer, dt is never allocated and the function returns Nothing.
            If Link.Length - 15 > 0 Then
                ' The array gets Link.Length - 16 slots, one for each line from 15 to Length - 2.
                ReDim dt(Link.Length - 17)
                For i = 15 To Link.Length - 2 '1 hàng trống cuối tep
                    DataDay = Split(Link(i), StringResources.LookupString(1014484171))
                    ' Lines are stored from the end of the array backwards, so the first record
                    ' line lands in the last slot.
                    dt(dt.Length - 1 - i + 15) = New Sample(UnixTimeToDate(DataDay(0)), ConverTimetoTime(DataDay(0), ngay), DataDay(1), DataDay(2), DataDay(3), DataDay(4), 0, DataDay(5))
                Next
            End If
            Return dt
        Catch ex As Net.WebException
            Return Nothing
        Finally
            If Response IsNot Nothing Then Response.Close()
        End Try
    End Function

#End Region
#Region "Function handle date time"
    Private Function UnixTimeToDate(ByVal e As String) As Date
        ' Adding 2209161600 seconds (25569 days) turns seconds since 1/1/1970 into a day serial
        ' where 1/1/1970 is day 25569. Example: e = 0 gives 25569, minus 2 gives 25567 days after
        ' 1/1/1900, which is 1/1/1970.
        Dim Ngay As Double = (CDbl(e) + 2209161600) / 24 / 60 / 60
        Dim MyDt As Date = DateAdd(DateInterval.Day, Ngay - 2, #1/1/1900#)
        ' The time of day is dropped here. ConverTimetoTime supplies it separately.
        UnixTimeToDate = New Date(MyDt.Year, MyDt.Month, MyDt.Day)
    End Function
    ''' <summary>
    ''' Convert data input of quote for day to Date Time of data return
    ''' </summary>
    ''' <param name="e">Giá trị cần convert</param>
    ''' <param name="as">Giá trị để kết hợp với trị cần convert để có thời gian phiên cuối cùng như Byte giá trị phiên đóng cửa</param>
    ''' <returns>giá trị Time của 1 ngày theo phiên đóng cửa</returns>
    Private Function ConverTimetoTime(ByVal e As String, ByVal [as] As String) As Single
        Dim Ngay As Long = CLng(e) + CLng([as])
        ' Counting starts from the default Date, but only hour and minute are read, so the day
        ' part does not matter. The 60 seconds shift the stamp back one minute before the HHMM00
        ' value is built.
        Dim DateTime As Date = DateAdd(DateInterval.Second, Ngay - 60, Nothing)
        ConverTimetoTime = DateTime.Hour * 10000 + DateTime.Minute * 100
    End Function
    ''' <summary>
    ''' thay đổi kiểu dữ liệu  ngày tháng của dữ liệu trên mạng - Chỉ cho online
    ''' </summary>
    ''' <param name="e">Thời gian cần biến đổi</param>
    ''' <returns>Thời gian dạng số cho xữ lý điểm</returns>
    Private Function BoundaryTime(ByVal e As String) As Single
        Dim T1 As Date = Date.Parse(StringResources.LookupString(1014449077) & Replace(e, StringResources.LookupString(1014496032), String.Empty))
        ' Seconds are dropped. Example: 9:15:40 gives 91500.
        BoundaryTime = T1.Hour * 10000 + T1.Minute * 100
    End Function
    ''' <summary>
    ''' change string data to Date
    ''' </summary>
    ''' <param name="e">string, date</param>
    ''' <returns>Date</returns>
    Private Function BoundaryDate(ByVal e As String) As Date
        e = e.Replace(StringResources.LookupString(1014496032), String.Empty)
        If e.IndexOf(StringResources.LookupString(1014484195)) > 0 Then
            ' A separator at index 4 means the year comes first. Otherwise the order is month,
            ' day, year.
            If e.IndexOf(StringResources.LookupString(1014484195)) = 4 Then
                Dim MyDay() As String = Split(e, StringResources.LookupString(1014484195))
                Return New Date(MyDay(0), MyDay(1), MyDay(2))
            Else
                Dim MyDay() As String = Split(e, StringResources.LookupString(1014484195))
                Return New Date(MyDay(2), MyDay(0), MyDay(1))
            End If

        ElseIf e.IndexOf(StringResources.LookupString(1014485520)) > 0 Then
            e = Replace(e, StringResources.LookupString(1014495760), StringResources.LookupString(1014495770))
            e = Replace(e, StringResources.LookupString(1014495779), StringResources.LookupString(1014495789))
            e = Replace(e, StringResources.LookupString(1014495798), StringResources.LookupString(1014494656))
            e = Replace(e, StringResources.LookupString(1014494665), StringResources.LookupString(1014494675))
            e = Replace(e, StringResources.LookupString(1014494684), StringResources.LookupString(1014494694))
            e = Replace(e, StringResources.LookupString(1014494703), StringResources.LookupString(1014494713))
            e = Replace(e, StringResources.LookupString(1014494594), StringResources.LookupString(1014494604))
            e = Replace(e, StringResources.LookupString(1014494613), StringResources.LookupString(1014494623))
            e = Replace(e, StringResources.LookupString(1014494632), StringResources.LookupString(1014494642))
            e = Replace(e, StringResources.LookupString(1014494651), StringResources.LookupString(1014494533))
            e = Replace(e, StringResources.LookupString(1014494542), StringResources.LookupString(1014494552))
            e = Replace(e, StringResources.LookupString(1014494561), StringResources.LookupString(1014494571))
            Dim HienThiChu As String() = Split(e, StringResources.LookupString(1014485520))
            ' A two-digit year above the current one gets the previous century. Otherwise it gets
            ' the current one. Example: in 2024, "99" becomes "1999" and "23" becomes "2023". The
            ' first block makes the year four characters long, so the second block skips it.
            If HienThiChu(0).Length <= 2 AndAlso HienThiChu(1).Length <= 2 AndAlso HienThiChu(2).Length <= 2 Then
                If HienThiChu(2).Length = 2 Then
                    If HienThiChu(2) > Now.Year.ToString.Substring(2) Then
                        'so duoi cuar now cao hon so duoi cuar noi dung -> thieu thang
                        HienThiChu(2) = Val(Now.Year.ToString.Substring(0, 2)) - 1 & HienThiChu(2)
                    End If
                End If
                If HienThiChu(2).Length = 2 Then
                    If HienThiChu(2) <= Now.Year.ToString.Substring(2) Then
                        HienThiChu(2) = Val(Now.Year.ToString.Substring(0, 2)) & HienThiChu(2)
                    End If
                End If
            End If
            ' A four-character first part is the year, so it is swapped into the last position
            ' before building the date.
            If HienThiChu(0).Length = 4 Then
                Dim bbb As String = HienThiChu(0)
                HienThiChu(0) = HienThiChu(2)
                HienThiChu(2) = bbb
            End If
            ' If neither separator is found, the function ends without a Return and yields the
            ' default Date.
            Return New Date(HienThiChu(2), HienThiChu(1), HienThiChu(0))
        End If
    End Function

#End Region


End Class
