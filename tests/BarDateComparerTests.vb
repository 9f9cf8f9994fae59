''' <summary>
''' Checks BarDateComparer on samples that differ only in day and value. With an empty key it
''' compares dates alone, so two bars on the same day compare equal. With the value key, same-date
''' ties go by value, giving 1 before 5.
''' </summary>
Public Class BarDateComparerTests

    Private Shared Function At(day As Integer, value As Single) As Sample
        ' Only the day and the value vary; every other field is fixed at 1.
        Return New Sample(New Date(2020, 1, day), value, 1, 1, 1, 1, 1, 1)
    End Function

    <Fact>
    Public Sub OrdersByDateAndOnlyTheValueKeyBreaksTies()
        Dim early = At(1, 9), lateLow = At(2, 1), lateHigh = At(2, 5)
        Dim byValue As New BarDateComparer(StringResources.LookupString(1014497004))
        Dim byDate As New BarDateComparer(String.Empty)
        Assert.True(byDate.Compare(early, lateLow) < 0)
        Assert.Equal(0, byDate.Compare(lateHigh, lateLow))
        Assert.True(byValue.Compare(lateHigh, lateLow) > 0)
        Dim samples As Sample() = {lateHigh, early, lateLow}
        Array.Sort(samples, byValue)
        Assert.Equal(New Sample() {early, lateLow, lateHigh}, samples)
    End Sub
End Class
