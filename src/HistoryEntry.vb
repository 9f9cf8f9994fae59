''' <summary>
''' One dated record of the history text that HistoryParser splits. extra is the part kept apart
''' when a four-field record joins its last two fields into text.
''' </summary>
Friend NotInheritable Class HistoryEntry
    Public EntryDate As Date
    Public Kind As String
    Public Text As String
    Public Extra As String = String.Empty

    Public Sub New(ByVal entryDate As Date, ByVal kind As String, ByVal text As String, ByVal extra As String)
        Me.New(entryDate, kind, text)
        Me.Extra = extra
    End Sub

    Public Sub New(ByVal entryDate As Date, ByVal kind As String, ByVal text As String)
        Me.EntryDate = entryDate
        Me.Kind = kind
        Me.Text = text
    End Sub
End Class
