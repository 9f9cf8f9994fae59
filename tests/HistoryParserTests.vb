Public Class HistoryParserTests

    ' HistoryParser reads its text from the main form's settings; its last step is taken here as it
    ' takes it: Array.Sort with HistoryEntryComparer.
    <Fact>
    Public Sub EntriesSortOldestFirstWhateverTheirForm()
        Dim late As New HistoryEntry(New Date(2021, 5, 3), "B", "joined text", "extra")
        Dim early As New HistoryEntry(New Date(2019, 1, 2), "A", "text")
        Dim middle As New HistoryEntry(New Date(2020, 7, 1), "A", "text")
        Dim entries As HistoryEntry() = {late, early, middle}
        Array.Sort(entries, New HistoryEntryComparer)
        Assert.Equal(New HistoryEntry() {early, middle, late}, entries)
    End Sub
End Class
