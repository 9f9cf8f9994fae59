Imports System.Globalization
''' <summary>
''' The program's own settings (MainForm.Config).
''' </summary>
Friend NotInheritable Class AppSettings
    Friend Culture As CultureInfo = CultureInfo.CurrentCulture
    Friend IsExpired As Boolean = True
    Friend IsValid As Boolean = False
    Friend IsRegistered As Boolean = False
    Friend LicenseState As String = String.Empty
    Friend RunCount As Integer = 0
    Friend UserName As String = String.Empty
    Friend Password As String = String.Empty
    Friend ServerUrl As String = String.Empty
    Friend MachineId As String = String.Empty
    Friend LogEnabled As Boolean = False
    Friend SilentExit As Boolean = False
    Friend ForceUpdate As Boolean = False
    Friend ExitMode As Integer = 0
    Friend LastSymbol As String = String.Empty
    Friend ImageFolder As String = String.Empty
    Friend PageId As String = String.Empty
    Friend Exchanges As String() = New String() {}
    Friend CustomTypeName As String = String.Empty
    Friend DefaultFolder As String = String.Empty
    Friend AppTitle As String = String.Empty
    Friend ProductTitle As String = String.Empty
    Friend HistoryFolder As String = String.Empty
    Friend CurrentKey As String = String.Empty
    Friend ChartMode As String = String.Empty
    Friend ChartStyle As String = String.Empty
    Friend HistoricalSymbols As String() = New String() {}
    Friend HelpAddress As String = String.Empty
    Friend HomeAddress As String = String.Empty
    Friend ServerAddress As String = String.Empty
    Friend UserKey As String = String.Empty
    Friend AccountName As String = String.Empty
    Friend ProductCode As String = String.Empty
    Friend DialogTitle As String = String.Empty
    Friend DialogPrompt As String = String.Empty
    Friend DialogValue As String = String.Empty
    Friend DefaultDialogValue As String = String.Empty
    Friend hYahoo As String = String.Empty
    Friend hYahooDisclaimer As String = String.Empty
    Friend hFmpDisclaimer As String = String.Empty
    Friend hEdition As String = String.Empty
    Friend DisclaimerClickedDateTime As String = String.Empty
    Friend SecondDisclaimerClickedDateTime As String = String.Empty
    Friend SecondMarketName As String = String.Empty

    Friend Function Load() As Boolean
        Return False
    End Function

    Friend Sub WriteLog()
    End Sub
End Class
