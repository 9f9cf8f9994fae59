Imports System.Globalization
Imports System.IO
''' <summary>
''' The program's own settings (MainForm.Config). Load reads them from the settings file through
''' KeyValueFile, one key and value per entry, and Save writes them all back. A key missing
''' from the file keeps its default below.
''' </summary>
Friend NotInheritable Class AppSettings
    Friend FilePath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "settings.txt")

    ''' <summary>
    ''' The licence members. No licence server answers, so they hold the refused state; no key or
    ''' setting changes them.
    ''' </summary>
    Friend ReadOnly IsValid As Boolean = False
    Friend ReadOnly IsExpired As Boolean = True
    Friend ReadOnly IsRegistered As Boolean = False
    Friend ReadOnly LicenseState As String = String.Empty
    Friend ReadOnly ServerUrl As String = String.Empty
    Friend ReadOnly MachineId As String = Environment.MachineName
    Friend UserName As String = String.Empty
    Friend Password As String = String.Empty
    ''' <summary>
    ''' Counts the starts: Load adds one to the stored value, so the first run has 1.
    ''' </summary>
    Friend RunCount As Integer = 0

    ''' <summary>
    ''' The user's culture; Load reads its name, and the current culture stands when none is stored.
    ''' </summary>
    Friend Culture As CultureInfo = CultureInfo.CurrentCulture
    Friend AppTitle As String = Application.ProductName
    Friend ProductTitle As String = Application.ProductName
    ''' <summary>
    ''' The image names are appended directly, so the folder ends with the separator.
    ''' </summary>
    Friend ImageFolder As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
    Friend HistoryFolder As String = AppDomain.CurrentDomain.BaseDirectory
    Friend LogEnabled As Boolean = True
    Friend Notification As Boolean = False
    Friend SilentExit As Boolean = False
    Friend ForceUpdate As Boolean = False
    Friend ExitMode As Integer = 0
    Friend LastSymbol As String = String.Empty
    Friend PageId As String = String.Empty
    Friend Exchanges As String() = New String() {}
    Friend HistoricalSymbols As String() = New String() {}
    Friend CustomTypeName As String = String.Empty
    Friend DefaultFolder As String = String.Empty
    Friend CurrentKey As String = String.Empty
    Friend ChartMode As String = String.Empty
    Friend ChartStyle As String = String.Empty
    Friend HelpAddress As String = String.Empty
    Friend HomeAddress As String = String.Empty
    Friend ServerAddress As String = String.Empty
    Friend UserKey As String = String.Empty
    Friend AccountName As String = String.Empty
    Friend ProductCode As String = String.Empty
    Friend DataSource As String = String.Empty
    Friend DataProvider As String = String.Empty
    Friend HistoryText As String = String.Empty
    Friend sd_Security As String = String.Empty
    Friend sd_port As String = String.Empty
    ''' <summary>
    ''' Set by the caller before the setup dialog opens; not stored.
    ''' </summary>
    Friend DialogTitle As String = String.Empty
    Friend DialogPrompt As String = String.Empty
    Friend DialogValue As String = String.Empty
    Friend DefaultDialogValue As String = String.Empty
    ''' <summary>
    ''' hYahoo is the text of DataServerDialog's Yahoo item. A server disclaimer not yet accepted
    ''' holds the looked-up marker that DataServerDialog compares with, an accepted one its time.
    ''' </summary>
    Friend hYahoo As String = "Yahoo!"
    Friend hYahooDisclaimer As String = StringResources.LookupString(1014481644)
    Friend hFmpDisclaimer As String = StringResources.LookupString(1014481644)
    Friend hEdition As String = String.Empty
    ''' <summary>
    ''' DisclaimerForm treats "Not Clicked Yet" as not accepted and stores the acceptance time.
    ''' </summary>
    Friend DisclaimerClickedDateTime As String = "Not Clicked Yet"
    Friend SecondDisclaimerClickedDateTime As String = "Not Clicked Yet"
    Friend SecondMarketName As String = String.Empty
    Friend subTosInfoFile As String = String.Empty

    ''' <summary>
    ''' The market day read by ScheduleState and the downloads: today, and the last weekday before
    ''' it.
    ''' </summary>
    Friend CurrentDate As Date = Date.Today
    Friend LastTradingDay As Date
    ''' <summary>
    ''' ScheduleState counts today as a market day only while this holds its looked-up value.
    ''' </summary>
    Friend MarketStatus As String = String.Empty
    ''' <summary>
    ''' Market hours in market time; less ZoneHours and DaylightHours they give UTC hours. The zone
    ''' defaults to this machine's.
    ''' </summary>
    Friend OpenHour As Decimal = 9
    Friend CloseHour As Decimal = 17
    Friend ZoneHours As Decimal = CDec(TimeZoneInfo.Local.BaseUtcOffset.TotalHours)
    Friend DaylightHours As Decimal = If(TimeZoneInfo.Local.IsDaylightSavingTime(DateTime.Now), 1D, 0D)

    Public Sub New()
        LastTradingDay = CurrentDate.AddDays(-1)
        While LastTradingDay.DayOfWeek = DayOfWeek.Saturday OrElse LastTradingDay.DayOfWeek = DayOfWeek.Sunday
            LastTradingDay = LastTradingDay.AddDays(-1)
        End While
    End Sub

    ''' <summary>
    ''' A missing file is created empty and every default stays. A file that cannot be read, or a
    ''' stored value of the wrong form, returns False.
    ''' </summary>
    Friend Function Load() As Boolean
        Dim values As New Dictionary(Of String, String)
        Try
            Dim file As New KeyValueFile(FilePath)
            For Each entry As String In file.GetEntries()
                Dim pair() As String = Split(entry, StringResources.LookupString(1014483741), 2)
                If pair.Length = 2 Then
                    values(pair(0)) = pair(1)
                End If
            Next
            If values.ContainsKey("Culture") Then Culture = New CultureInfo(values("Culture"), False)
            If values.ContainsKey("RunCount") Then RunCount = CInt(values("RunCount"))
            If values.ContainsKey("LogEnabled") Then LogEnabled = CBool(values("LogEnabled"))
            If values.ContainsKey("Notification") Then Notification = CBool(values("Notification"))
            If values.ContainsKey("SilentExit") Then SilentExit = CBool(values("SilentExit"))
            If values.ContainsKey("ForceUpdate") Then ForceUpdate = CBool(values("ForceUpdate"))
            If values.ContainsKey("ExitMode") Then ExitMode = CInt(values("ExitMode"))
            If values.ContainsKey("Exchanges") Then Exchanges = Split(values("Exchanges"), ",")
            If values.ContainsKey("HistoricalSymbols") Then HistoricalSymbols = Split(values("HistoricalSymbols"), ",")
            If values.ContainsKey("OpenHour") Then OpenHour = Decimal.Parse(values("OpenHour"), CultureInfo.InvariantCulture)
            If values.ContainsKey("CloseHour") Then CloseHour = Decimal.Parse(values("CloseHour"), CultureInfo.InvariantCulture)
            If values.ContainsKey("ZoneHours") Then ZoneHours = Decimal.Parse(values("ZoneHours"), CultureInfo.InvariantCulture)
            If values.ContainsKey("DaylightHours") Then DaylightHours = Decimal.Parse(values("DaylightHours"), CultureInfo.InvariantCulture)
            ImageFolder = ReadText(values, "ImageFolder", ImageFolder)
            HistoryFolder = ReadText(values, "HistoryFolder", HistoryFolder)
            UserName = ReadText(values, "UserName", UserName)
            Password = ReadText(values, "Password", Password)
            LastSymbol = ReadText(values, "LastSymbol", LastSymbol)
            PageId = ReadText(values, "PageId", PageId)
            CustomTypeName = ReadText(values, "CustomTypeName", CustomTypeName)
            DefaultFolder = ReadText(values, "DefaultFolder", DefaultFolder)
            CurrentKey = ReadText(values, "CurrentKey", CurrentKey)
            ChartMode = ReadText(values, "ChartMode", ChartMode)
            ChartStyle = ReadText(values, "ChartStyle", ChartStyle)
            HelpAddress = ReadText(values, "HelpAddress", HelpAddress)
            HomeAddress = ReadText(values, "HomeAddress", HomeAddress)
            ServerAddress = ReadText(values, "ServerAddress", ServerAddress)
            UserKey = ReadText(values, "UserKey", UserKey)
            AccountName = ReadText(values, "AccountName", AccountName)
            ProductCode = ReadText(values, "ProductCode", ProductCode)
            DataSource = ReadText(values, "DataSource", DataSource)
            DataProvider = ReadText(values, "DataProvider", DataProvider)
            HistoryText = ReadText(values, "HistoryText", HistoryText)
            sd_Security = ReadText(values, "sd_Security", sd_Security)
            sd_port = ReadText(values, "sd_port", sd_port)
            DefaultDialogValue = ReadText(values, "DefaultDialogValue", DefaultDialogValue)
            hYahoo = ReadText(values, "hYahoo", hYahoo)
            hYahooDisclaimer = ReadText(values, "hYahooDisclaimer", hYahooDisclaimer)
            hFmpDisclaimer = ReadText(values, "hFmpDisclaimer", hFmpDisclaimer)
            hEdition = ReadText(values, "hEdition", hEdition)
            DisclaimerClickedDateTime = ReadText(values, "DisclaimerClickedDateTime", DisclaimerClickedDateTime)
            SecondDisclaimerClickedDateTime = ReadText(values, "SecondDisclaimerClickedDateTime", SecondDisclaimerClickedDateTime)
            SecondMarketName = ReadText(values, "SecondMarketName", SecondMarketName)
            subTosInfoFile = ReadText(values, "subTosInfoFile", subTosInfoFile)
            MarketStatus = ReadText(values, "MarketStatus", MarketStatus)
        Catch ex As Exception
            Return False
        End Try
        RunCount += 1
        Return True
    End Function

    Private Function ReadText(ByVal values As Dictionary(Of String, String), ByVal key As String, ByVal fallback As String) As String
        If values.ContainsKey(key) Then
            Return values(key)
        End If
        Return fallback
    End Function

    ''' <summary>
    ''' Replaces the settings file with one entry per stored setting, in the form Load reads.
    ''' </summary>
    Friend Sub Save()
        Dim file As New KeyValueFile(FilePath)
        file.Clear()
        WriteText(file, "Culture", Culture.Name)
        WriteText(file, "RunCount", CStr(RunCount))
        WriteText(file, "LogEnabled", CStr(LogEnabled))
        WriteText(file, "Notification", CStr(Notification))
        WriteText(file, "SilentExit", CStr(SilentExit))
        WriteText(file, "ForceUpdate", CStr(ForceUpdate))
        WriteText(file, "ExitMode", CStr(ExitMode))
        WriteText(file, "Exchanges", Join(Exchanges, ","))
        WriteText(file, "HistoricalSymbols", Join(HistoricalSymbols, ","))
        WriteText(file, "OpenHour", OpenHour.ToString(CultureInfo.InvariantCulture))
        WriteText(file, "CloseHour", CloseHour.ToString(CultureInfo.InvariantCulture))
        WriteText(file, "ZoneHours", ZoneHours.ToString(CultureInfo.InvariantCulture))
        WriteText(file, "DaylightHours", DaylightHours.ToString(CultureInfo.InvariantCulture))
        WriteText(file, "ImageFolder", ImageFolder)
        WriteText(file, "HistoryFolder", HistoryFolder)
        WriteText(file, "UserName", UserName)
        WriteText(file, "Password", Password)
        WriteText(file, "LastSymbol", LastSymbol)
        WriteText(file, "PageId", PageId)
        WriteText(file, "CustomTypeName", CustomTypeName)
        WriteText(file, "DefaultFolder", DefaultFolder)
        WriteText(file, "CurrentKey", CurrentKey)
        WriteText(file, "ChartMode", ChartMode)
        WriteText(file, "ChartStyle", ChartStyle)
        WriteText(file, "HelpAddress", HelpAddress)
        WriteText(file, "HomeAddress", HomeAddress)
        WriteText(file, "ServerAddress", ServerAddress)
        WriteText(file, "UserKey", UserKey)
        WriteText(file, "AccountName", AccountName)
        WriteText(file, "ProductCode", ProductCode)
        WriteText(file, "DataSource", DataSource)
        WriteText(file, "DataProvider", DataProvider)
        WriteText(file, "HistoryText", HistoryText)
        WriteText(file, "sd_Security", sd_Security)
        WriteText(file, "sd_port", sd_port)
        WriteText(file, "DefaultDialogValue", DefaultDialogValue)
        WriteText(file, "hYahoo", hYahoo)
        WriteText(file, "hYahooDisclaimer", hYahooDisclaimer)
        WriteText(file, "hFmpDisclaimer", hFmpDisclaimer)
        WriteText(file, "hEdition", hEdition)
        WriteText(file, "DisclaimerClickedDateTime", DisclaimerClickedDateTime)
        WriteText(file, "SecondDisclaimerClickedDateTime", SecondDisclaimerClickedDateTime)
        WriteText(file, "SecondMarketName", SecondMarketName)
        WriteText(file, "subTosInfoFile", subTosInfoFile)
        WriteText(file, "MarketStatus", MarketStatus)
        file.Save()
    End Sub

    ''' <summary>
    ''' Appends one whole entry; Save has emptied the file first.
    ''' </summary>
    Private Sub WriteText(ByVal file As KeyValueFile, ByVal key As String, ByVal value As String)
        file.Append(key & StringResources.LookupString(1014483741) & value & StringResources.LookupString(1014484171))
    End Sub
End Class
