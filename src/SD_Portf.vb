''' <summary>
''' One portfolio of SD_PortfList: its fields, then the symbols it holds.
''' </summary>
Public Class SD_Portf
    Public symbol As String
    Public name As String
    Public description As String
    Public server As String  'server where the portfolio's data is stored
    Public items As New ArrayList
End Class
