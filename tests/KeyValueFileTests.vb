Imports System.IO

Public Class KeyValueFileTests
    ''' <summary>
    ''' Longer is the first entry's text exactly as written to the file, so the asserts compare
    ''' GetEntries against it unchanged.
    ''' </summary>
    Private Shared ReadOnly Longer As String = "abcd" & StringResources.LookupString(1014483741) & "1"

    ' Key "abc" comes after the longer key "abcd", whose name holds it.
    Private Shared Function TwoEntries() As KeyValueFile
        Dim filePath As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        File.WriteAllText(filePath, Longer & StringResources.LookupString(1014484171) &
                                    "abc" & StringResources.LookupString(1014483741) & "2" & StringResources.LookupString(1014484171))
        Dim entries As New KeyValueFile(filePath)
        ' The file is deleted right after construction, so KeyValueFile must have read it in its
        ' constructor, and the tests work only on the loaded entries.
        File.Delete(filePath)
        Return entries
    End Function

    <Fact>
    Public Sub UpdateLeavesTheLongerKeyAlone()
        Dim file As KeyValueFile = TwoEntries()
        file.Update("abc", "9")
        ' If Update matched "abc" as a prefix of "abcd", entry 0 would change and this would fail.
        Assert.Equal(Longer, file.GetEntries()(0))
    End Sub

    <Fact>
    Public Sub RemoveKeyRemovesOnlyItsOwnEntry()
        Dim file As KeyValueFile = TwoEntries()
        file.RemoveKey("abc")
        Assert.Equal(Longer, file.GetEntries()(0))
        ' The test expects String.Empty, not Nothing, for a removed key.
        Assert.Equal(String.Empty, file.GetValue("abc"))
    End Sub
End Class
