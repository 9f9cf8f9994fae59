''' <summary>
''' Turns the configured history text into a sorted array of HistoryEntry objects: the text is split
''' into records, each record into fields, with the date parsed from the second field, and the
''' filled array is ordered by HistoryEntryComparer.
''' </summary>
Friend NotInheritable Class HistoryParser
    Friend _entries() As HistoryEntry
    Friend Sub New()
        Dim p() As String = Split(My.Forms.MainForm.Config.HistoryText, StringResources.LookupString(1014485702))
        ' The piece after the last record separator is dropped, so only separator-terminated
        ' records are parsed.
        ReDim Preserve p(0 To UBound(p) - 1)
        If p.Length = 0 Then Exit Sub
        Dim ad As Short = 0
        For Each str As String In p
            Dim t() As String = Split(str, StringResources.LookupString(1014483179))
            If _entries Is Nothing Then
                ReDim _entries(0 To p.Length - 1)
            End If
            Dim aa As HistoryEntry
            If t.Length = 4 AndAlso t(0) = StringResources.LookupString(1014478544) Then
                ' Four-field records marked by the first field join fields three and four into the
                ' entry text.
                aa = New HistoryEntry(CDate(t(1)), t(0), t(2) & StringResources.LookupString(1014478556) & t(3), t(2))
            Else
                aa = New HistoryEntry(CDate(t(1)), t(0), t(2))
            End If
            _entries(ad) = aa
            ad += 1S
        Next
        Dim agr As New HistoryEntryComparer
        Array.Sort(_entries, agr)
    End Sub
End Class
