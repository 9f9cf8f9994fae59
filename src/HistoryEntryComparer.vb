''' <summary>
''' compares history entries by date, oldest first
''' </summary>
Friend NotInheritable Class HistoryEntryComparer
    Implements System.Collections.IComparer

    Public Function Compare(ByVal o1 As Object, ByVal o2 As Object) As Integer Implements IComparer.Compare
        Dim e1 As HistoryEntry = o1
        Dim e2 As HistoryEntry = o2
        Return DateTime.Compare(e1.EntryDate, e2.EntryDate)
    End Function
End Class
