''' <summary>
''' Holds one security's descriptive fields, filled by SD_SecurityList from pipe-separated config
''' text. Sector, industry, segment, website and yahooSymbol start as empty strings rather than
''' Nothing.
''' </summary>
Public Class SD_Security
    Public symbol As String
    Public name As String
    Public description As String
    Public type As String
    Public exchange As String
    Public ISIN As String
    Public currency As String
    Public startDate As Date
    Public marketType As String
    Public server As String  'server where security intraday’s data is stored
    Public sector As String = String.Empty
    Public industry As String = String.Empty
    Public segment As String = String.Empty
    Public website As String = String.Empty
    Public yahooSymbol As String = String.Empty


End Class
