Imports System.IO

''' <summary>
''' Tests AppSettings against its settings file. A missing file loads defaults with a run count of
''' 1. Save writes back the values the user changed, and a second instance loads them with the run
''' count one higher. A stored value of the wrong form makes Load return False. The licence members
''' ignore the file. Each file test works on its own temporary path and deletes it in Finally, so an
''' assert failing midway still leaves nothing behind.
''' </summary>
Public Class AppSettingsTests

    ''' <summary>
    ''' A fresh GUID name on each call keeps tests from sharing a file, so one test's leftovers
    ''' cannot feed another's Load.
    ''' </summary>
    Private Shared Function TempSettingsPath() As String
        Return Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".txt")
    End Function

    ' The settings file as AppSettings writes it: key, separator, value, terminator.
    Private Shared Sub WriteSettings(filePath As String, ParamArray pairs As String())
        Dim text As String = String.Empty
        ' Arguments are taken two at a time as key then value, so callers must pass an even count
        ' or pairs(i + 1) runs past the end.
        For i As Integer = 0 To pairs.Length - 1 Step 2
            text &= pairs(i) & StringResources.LookupString(1014483741) & pairs(i + 1) & StringResources.LookupString(1014484171)
        Next
        File.WriteAllText(filePath, text)
    End Sub

    <Fact>
    Public Sub MissingFileLoadsDefaultsAndSaveKeepsWhatTheUserChanged()
        Dim filePath As String = TempSettingsPath()
        Try
            Dim first As New AppSettings With {.FilePath = filePath}
            ' Load succeeds even though nothing exists at the path yet, and this first run counts
            ' as 1.
            Assert.True(first.Load())
            Assert.Equal(1, first.RunCount)
            Assert.Equal("Not Clicked Yet", first.DisclaimerClickedDateTime)
            Assert.Equal(StringResources.LookupString(1014481644), first.hYahooDisclaimer)
            first.DisclaimerClickedDateTime = "2024-05-06 07:08:09"
            first.Culture = New Globalization.CultureInfo("pt-BR")
            first.Exchanges = New String() {"NYSE", "NASDAQ"}
            first.OpenHour = 9.5D
            first.HistoryText = "A" & StringResources.LookupString(1014485702)
            first.Save()

            Dim second As New AppSettings With {.FilePath = filePath}
            Assert.True(second.Load())
            ' The second instance reads what first saved, and its count is one more than the
            ' first's.
            Assert.Equal(2, second.RunCount)
            Assert.Equal("2024-05-06 07:08:09", second.DisclaimerClickedDateTime)
            ' This value was never set, so it keeps its default through the save and load.
            Assert.Equal("Not Clicked Yet", second.SecondDisclaimerClickedDateTime)
            Assert.Equal("pt-BR", second.Culture.Name)
            ' Assert.Equal compares the arrays element by element, so the order of the exchanges
            ' must survive too.
            Assert.Equal(New String() {"NYSE", "NASDAQ"}, second.Exchanges)
            Assert.Equal(9.5D, second.OpenHour)
            Assert.Equal(first.HistoryText, second.HistoryText)
        Finally
            File.Delete(filePath)
        End Try
    End Sub

    <Fact>
    Public Sub StoredValueOfTheWrongFormFailsTheLoad()
        Dim filePath As String = TempSettingsPath()
        Try
            ' Each WriteSettings call replaces the whole file, so each Load below sees only its
            ' one bad entry.
            WriteSettings(filePath, "RunCount", "three")
            ' A value that does not parse is reported by Load returning False, not by an
            ' exception, which would fail the test.
            Assert.False(New AppSettings With {.FilePath = filePath}.Load())
            WriteSettings(filePath, "Culture", "no-such-culture-name")
            Assert.False(New AppSettings With {.FilePath = filePath}.Load())
        Finally
            File.Delete(filePath)
        End Try
    End Sub

    <Fact>
    Public Sub LicenceMembersRefuseWhateverTheFileSays()
        Dim filePath As String = TempSettingsPath()
        Try
            ' The file claims a valid, unexpired, registered licence and a server, which the
            ' getters below must ignore.
            WriteSettings(filePath, "IsValid", "True", "IsExpired", "False", "IsRegistered", "True", "ServerUrl", "http://licence.example/")
            Dim settings As New AppSettings With {.FilePath = filePath}
            Assert.True(settings.Load())
            Assert.False(settings.IsValid)
            Assert.True(settings.IsExpired)
            Assert.False(settings.IsRegistered)
            Assert.Equal(String.Empty, settings.ServerUrl)
            settings.Save()
            ' Save does not write the licence members, so what Load read cannot be carried
            ' forward.
            Assert.DoesNotContain("IsValid", File.ReadAllText(filePath))
        Finally
            File.Delete(filePath)
        End Try
    End Sub

    <Fact>
    Public Sub LastTradingDayIsTheWeekdayBeforeToday()
        ' No FilePath and no Load: both dates are ready on a new instance.
        Dim settings As New AppSettings
        Assert.Equal(Date.Today, settings.CurrentDate)
        Assert.True(settings.LastTradingDay < settings.CurrentDate)
        Assert.NotEqual(DayOfWeek.Saturday, settings.LastTradingDay.DayOfWeek)
        Assert.NotEqual(DayOfWeek.Sunday, settings.LastTradingDay.DayOfWeek)
        ' Three days covers a Monday, whose last weekday before it is the Friday three days back.
        Assert.True((settings.CurrentDate - settings.LastTradingDay).TotalDays <= 3)
    End Sub
End Class
