''' <summary>
''' Holds one price bar: a timestamp, a bar time, the four prices, an amount and a volume. The
''' seven-argument constructor clamps the prices and leaves BarTime at 0, while the eight-argument
''' one copies every value as given. The text getters turn single fields into strings, and
''' GetTimestamp returns the date unchanged.
''' </summary>
Friend NotInheritable Class Sample
    Public Timestamp As Date
    Public BarTime As Single
    Public OpenPrice As Single
    Public HighPrice As Single
    Public LowPrice As Single
    Public ClosePrice As Single
    Public Amount As Single
    Public Volume As Single

    ''' <summary>
    ''' The four prices, if below 0.0001 (including zero and negatives), are raised to 0.0001;
    ''' NaN passes through. Because the parameters are ByRef, the caller's variables change too.
    ''' Values go to OpenPrice through Volume, and BarTime stays 0.
    ''' </summary>
    Public Sub New(ByRef time As Date, ByRef openPrice As Single, ByRef highPrice As Single, ByRef lowPrice As Single, ByRef closePrice As Single, ByRef amount As Single, ByRef volume As Single)
        If openPrice < 0.0001 Then openPrice = 0.0001F
        If highPrice < 0.0001 Then highPrice = 0.0001F
        If lowPrice < 0.0001 Then lowPrice = 0.0001F
        If closePrice < 0.0001 Then closePrice = 0.0001F
        Me.Timestamp = time
        Me.OpenPrice = openPrice
        Me.HighPrice = highPrice
        Me.LowPrice = lowPrice
        Me.ClosePrice = closePrice
        Me.Amount = amount
        Me.Volume = volume
    End Sub

    ''' <summary>
    ''' Unlike the seven-argument constructor, this one copies the values without clamping, so zero
    ''' or negative prices stay as they are, and the caller's variables are not changed.
    ''' </summary>
    Public Sub New(ByRef time As Date, ByRef barTime As Single, ByRef openPrice As Single, ByRef highPrice As Single, ByRef lowPrice As Single, ByRef closePrice As Single, ByRef amount As Single, ByRef volume As Single)
        Me.Timestamp = time
        Me.BarTime = barTime
        Me.OpenPrice = openPrice
        Me.HighPrice = highPrice
        Me.LowPrice = lowPrice
        Me.ClosePrice = closePrice
        Me.Amount = amount
        Me.Volume = volume
    End Sub

    Public Function GetTimestamp() As Date
        Return Me.Timestamp
    End Function

    ''' <summary>
    ''' CStr formats with the current culture, so the decimal separator follows system settings; the
    ''' other text getters below behave the same way.
    ''' </summary>
    Public Function GetBarTimeText() As String
        Return CStr(Me.BarTime)
    End Function

    Public Function GetOpenPriceText() As String
        Return CStr(Me.OpenPrice)
    End Function

    Public Function GetHighPriceText() As String
        Return CStr(Me.HighPrice)
    End Function

    Public Function GetLowPriceText() As String
        Return CStr(Me.LowPrice)
    End Function

    Public Function GetClosePriceText() As String
        Return CStr(Me.ClosePrice)
    End Function

    Public Function GetAmountText() As String
        Return CStr(Me.Amount)
    End Function

    Public Function GetVolumeText() As String
        Return CStr(Me.Volume)
    End Function
End Class
