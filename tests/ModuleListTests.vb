Public Class ModuleListTests

    ' ProcessNode keeps one ConfigSection per security; a section from no server source loads no
    ' entries and needs no main form.
    <Fact>
    Public Sub KeysStayUniqueIgnoringCaseAndFindReturnsTheFirst()
        Dim sections As New ModuleList
        Assert.False(sections.Contains("abc"))
        Assert.Null(sections.Find("abc"))
        Dim first As New ConfigSection("ABC", "local")
        sections.Add(first)
        sections.Add(New ConfigSection("abc", "local"))
        sections.Add(New ConfigSection("XYZ", "local"))
        Assert.Equal(2, sections.Items.Length)
        Assert.Same(first, sections.Find("aBc"))
        Assert.Empty(first.Entries)
        Assert.Equal("XYZ", sections.Items(1).Key)
    End Sub
End Class
