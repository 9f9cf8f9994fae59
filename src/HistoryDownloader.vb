' Downloads a delimited text price history for a symbol between two dates and turns it into an
' array of Sample objects. The request address is built from looked-up string fragments, the
' symbol, and the end and start dates, each split into three parts taken from the FixedCulture
' short date text. The body is split into rows and then fields. Rows dated on the start date are
' dropped, and the remaining rows come back in the reverse of their order in the response. When no
' rows are stored, or any step throws, the function ends without a Return and so yields Nothing.
Imports System.Net

Friend NotInheritable Class HistoryDownloader

#Region "變數"
    Public Sub New()
    End Sub
#End Region

#Region "Method"

    ''' <summary>
    ''' Skips the first two split pieces, so dtData gets Data.Length - 2 slots; tempCount starts at
    ''' 2, which makes tempCount - 2 the next free slot.
    ''' </summary>
    Public Function GetHistory(e As String, ds As Date, de As Date, isWeek As Boolean) As Sample()
        Dim Data() As String, RR() As String, intRow As Integer
        Dim dtData() As Sample, tempCount As Integer

        Try
            Dim http As System.Net.WebRequest
            Dim httpres As System.Net.WebResponse
            Dim StrmRd As System.IO.StreamReader
            Dim rBuf As String
            ' Dates are written in the app culture's short date format, whatever the thread's
            ' culture.
            Dim endText As String = de.ToString("d", My.Forms.MainForm.FixedCulture)
            Dim startText As String = ds.ToString("d", My.Forms.MainForm.FixedCulture)
            ' The end date comes before the start date, and each date's parts are ordered second,
            ' first, third, joined by the same looked-up separator.
            http =
                System.Net.WebRequest.Create(StringResources.LookupString(1014484410) & e &
                                             StringResources.LookupString(1014484346) &
                                             GetSecondDatePart(endText) & StringResources.LookupString(1014485520) & GetFirstDatePart(endText) &
                                             StringResources.LookupString(1014485520) & GetThirdDatePart(endText) & StringResources.LookupString(1014484246) &
                                             GetSecondDatePart(startText) & StringResources.LookupString(1014485520) & GetFirstDatePart(startText) &
                                             StringResources.LookupString(1014485520) & GetThirdDatePart(startText) & StringResources.LookupString(1014484264))
            httpres = http.GetResponse()

            StrmRd = New System.IO.StreamReader(httpres.GetResponseStream())
            ' Finally closes the response even when reading the body throws.
            Try
                rBuf = StrmRd.ReadToEnd()
            Finally
                httpres.Close()
            End Try
            tempCount = 2
            ' Drops the final character before splitting; an empty body gives Left a negative
            ' length, which throws and ends in the Catch.
            rBuf = Left(rBuf, Len(rBuf) - 1)
            Data = Split(rBuf, StringResources.LookupString(1014484283))

            If (Data.Length - 2) > 0 Then
                ReDim dtData(Data.Length - 3)
                For intRow = 2 To Data.Length - 1 Step 1
                    RR = Split(Data(intRow), StringResources.LookupString(1014484171))
                    ' A row on the start date is not stored; instead the array loses its last
                    ' slot, so its length keeps matching the rows stored. With 5 pieces and one
                    ' such row, 3 slots shrink to 2.
                    If ParseDate(RR(0)) <> ds Then
                        ' Each row needs at least six fields; a shorter row throws
                        ' IndexOutOfRangeException into the Catch.
                        dtData(tempCount - 2) = New Sample(ParseDate(RR(0)), RR(1), RR(2), RR(3), RR(4), 0, RR(5))
                        tempCount = tempCount + 1
                    Else
                        If dtData.Length > 0 Then ReDim Preserve dtData(dtData.Length - 2)
                    End If
                Next
            End If

            ' Copies the rows back to front, so the last stored row becomes element 0.
            If dtData.Length > 0 Then
                Dim dTemp(dtData.Length - 1) As Sample
                For intRow = 0 To dtData.Length - 1 Step 1
                    dTemp(intRow) = dtData(dtData.Length - 1 - intRow)
                Next
                Return dTemp
            End If
        Catch ex As System.Exception
            If InStr(1, ex.ToString, StringResources.LookupString(1014484179)) > 0 Then

            End If
        End Try
    End Function

    Public Function GetQuote(e As String) As Sample

        Return Nothing
    End Function
#End Region

#Region "補助函數"
    ''' <summary>
    ''' Swaps the first two date parts and passes each through Convert.ToInt16, which strips leading
    ''' zeros: parts "03", "07", "2020" become "7", "3", "2020" before FixedCulture parsing.
    ''' </summary>
    Private Function ParseDate(dt As String) As DateTime
        Dim ss() As String

        ss = Split(dt, StringResources.LookupString(1014484195))
        Dim stT(4) As String
        stT(0) = CType(Convert.ToInt16(ss(1)), Integer)
        stT(1) = StringResources.LookupString(1014484195)
        stT(2) = CType(Convert.ToInt16(ss(0)), Integer)
        stT(3) = StringResources.LookupString(1014484195)
        stT(4) = ss(2)
        ParseDate = Date.Parse(String.Concat(stT), My.Forms.MainForm.FixedCulture)
    End Function

    ''' <summary>
    ''' These three helpers return one part of the split text and throw when it has fewer parts than
    ''' the index they read.
    ''' </summary>
    Private Function GetFirstDatePart(dt As String) As String
        Dim ss() As String

        ss = Split(dt, StringResources.LookupString(1014484195))
        GetFirstDatePart = ss(0)
    End Function

    Private Function GetSecondDatePart(dt As String) As String
        Dim ss() As String

        ss = Split(dt, StringResources.LookupString(1014484195))
        GetSecondDatePart = ss(1)
    End Function

    Private Function GetThirdDatePart(dt As String) As String
        Dim ss() As String

        ss = Split(dt, StringResources.LookupString(1014484195))
        GetThirdDatePart = ss(2)
    End Function

#End Region
End Class
