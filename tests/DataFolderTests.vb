Imports System.IO

Public Class DataFolderTests

    Private Shared ReadOnly Separator As String = StringResources.LookupString(1014484744)

    ' OnCreatePortfolioClick makes a folder and has CreateIndex give it its files; AddFolderNode then
    ' loads it with ConversionJob, and LoadData finds it again through the folder index. The
    ' folder is where ConversionJob's constructor looks once it has added the separator.
    <Fact>
    Public Sub NewFolderLoadsAsAnEmptyJobAndIsIndexedOnce()
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder & Separator)
        Dim index As String = StringResources.LookupString(1014467512) & Separator & "folders.txt"
        Try
            FileHelper.CreateIndex(folder, StringResources.LookupString(1014485036), True)
            FileHelper.CreateIndex(folder, StringResources.LookupString(1014485036), True)
            Dim job As New ConversionJob(folder, True, True)
            Assert.Equal(0, job.GetItemCount())
            Dim entries = FileHelper.ReadIndex().FindAll(Function(entry) entry(0) = folder)
            Assert.Single(entries)
            Assert.Equal(StringResources.LookupString(1014485036), entries(0)(1))
            Assert.True(CBool(entries(0)(2)))
        Finally
            File.Delete(index)
        End Try
    End Sub

    ' Adding a folder that already holds securities enters it without touching its files.
    <Fact>
    Public Sub ExistingFolderKeepsItsFiles()
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder & Separator)
        Dim header As String = folder & Separator & StringResources.LookupString(1014484709)
        File.WriteAllBytes(header, New Byte(105) {})
        Dim index As String = StringResources.LookupString(1014467512) & Separator & "folders.txt"
        Try
            FileHelper.CreateIndex(folder, StringResources.LookupString(1014468323), False)
            Assert.Equal(106, New FileInfo(header).Length)
        Finally
            File.Delete(index)
        End Try
    End Sub
End Class
