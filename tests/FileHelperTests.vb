Imports System.IO

Public Class FileHelperTests

    Private Shared ReadOnly Separator As String = StringResources.LookupString(1014484744)

    Private Shared Function NewTempDir() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(dir)
        Return dir
    End Function

    ' DataServerDialog and WelcomeForm store the data-server choice; MainForm_Load reads it back
    ' and compares it with the known values. ApplyUpdate reads a file that may not be readable.
    <Fact>
    Public Sub StoredChoiceReadsBackAndMissingFileFollowsTheFlag()
        Dim file As String = Path.Combine(NewTempDir(), "choice")
        FileHelper.WriteProfileConfiguration(file, StringResources.LookupString(1014485036))
        Assert.Equal(StringResources.LookupString(1014485036), FileHelper.ReadText(file, False, False))
        FileHelper.WriteFile(file, "a" & vbCrLf & "b")
        Assert.Equal("a" & vbCrLf & "b", FileHelper.ReadFile(file, True, True))
        Assert.Equal("ab", FileHelper.ReadText(file, False, False))
        Assert.Null(FileHelper.ReadFile(file & "x", True, True))
        Assert.ThrowsAny(Of IOException)(Function() FileHelper.ReadText(file & "x", False, False))
    End Sub

    ' A folder node shows the folder's own name, and the search box finds a security node by its
    ' text below the folder nodes.
    <Fact>
    Public Sub FolderNodesAreNamedAndFoundByText()
        Dim folder As String = "data" & Separator & "Folder1" & Separator
        Assert.Equal("Folder1", FileHelper.GetShortName(folder))
        Assert.Equal("Folder1", FileHelper.FormatName(folder))
        Dim tree As New TreeNode()
        tree.Nodes.Add("Folder1").Nodes.Add("ABC")
        tree.Nodes.Add("Folder2").Nodes.Add("XYZ")
        Assert.Same(tree.Nodes(1).Nodes(0), FileHelper.FindNode("xyz", tree.Nodes))
        Assert.Null(FileHelper.FindNode("QQQ", tree.Nodes))
    End Sub
End Class
