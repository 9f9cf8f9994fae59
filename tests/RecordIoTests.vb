Imports System.IO
Imports System.Threading

Public Class RecordIoTests
    ''' <summary>
    ''' xUnit makes a new class instance for each test, so each test gets its own RecordIo.
    ''' </summary>
    Private ReadOnly records As New RecordIo

    ' A folder as ConversionJob keeps it (its path ends with the separator), holding Table.xml.
    Private Shared Function TargetJob() As ConversionJob
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        ' Table.xml is made empty inside the folder with the looked-up suffix appended, while
        ' ConversionJob is given only the bare folder.
        Directory.CreateDirectory(folder & StringResources.LookupString(1014484744))
        File.WriteAllText(Path.Combine(folder & StringResources.LookupString(1014484744), "Table.xml"), String.Empty)
        Return New ConversionJob(folder, False, False)
    End Function

    <Fact>
    Public Sub ExportToALockedFileThrows()
        RunSta(Sub()
                   ' My.Forms is per thread, so Config is set on the main form of the STA thread
                   ' that RunSta starts.
                   My.Forms.MainForm.Config = New AppSettings()
                   Dim target As String = Path.GetTempFileName()
                   Dim history As New PriceHistory(target, New MasterRecord With {.DataRecordLength = 28}, New TrackRecord)
                   history.Bars = {New Sample(Date.Today, 1, 2, 3, 4, 5, 6)}
                   history.BarsLoaded = True
                   Try
                       ' FileShare.None makes every other open of target fail while the lock
                       ' lives, so each export must end in an IOException or a subtype.
                       Using lock As New FileStream(target, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
                           Assert.ThrowsAny(Of IOException)(Sub() records.ExportDelimited(history, target, ","c))
                           Assert.ThrowsAny(Of IOException)(Sub() records.ExportXml(history, target))
                       End Using
                   Finally
                       ' Runs after Using has released the lock, so the delete is not blocked by
                       ' it.
                       File.Delete(target)
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub ImportOfAShortRowThrows()
        Dim source As String = Path.GetTempFileName(), target As ConversionJob = TargetJob()
        Try
            ' The header names seven columns but the row holds only three values, so the import is
            ' expected to index past the split row's end.
            File.WriteAllText(source, "Date,Open,High,Low,Close,Adj_Close,Volume" & vbLf & CStr(Date.Today) & ",1,2" & vbLf)
            Assert.ThrowsAny(Of IndexOutOfRangeException)(Sub() records.ImportDelimited("S", "K", source, target, ","c))
        Finally
            File.Delete(source)
            ' Recursive, so the suffixed subfolder and its Table.xml go too.
            Directory.Delete(target.GetFolderPath(), True)
        End Try
    End Sub

    ' The exported yyyyMMdd date is read as it was written, whatever the culture's date order; the
    ' import then goes on to make the new history, which stops where the next file number is read
    ' from the header file under its shared name (GetNextFileNumber, after a box).
    <Fact>
    Public Sub ImportXmlReadsTheDateUnderMonthFirstCulture()
        RunSta(Sub()
                   My.Forms.MainForm.Config = New AppSettings()
                   Dim source As String = Path.GetTempFileName(), target As ConversionJob = TargetJob()
                   Try
                       File.WriteAllText(source, "<Reports><CollectionTable><Filekey>K</Filekey><Condition>S</Condition></CollectionTable>" &
                                                 "<Data ID=""1"" Date=""20150324"" Open=""1"" High=""1"" Low=""1"" Volume=""1"" AdjClose=""1"" /></Reports>")
                       ' Set after the file is written and only on this thread, giving a
                       ' month-first culture while the import reads the date.
                       Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
                       ' With no answers queued, Answers closes any dialog that opens, so the box
                       ' shown before the failure cannot hang the test.
                       Using answers As New Answers()
                           ' TargetSite names the method that threw, so the assert fixes where the
                           ' import stops rather than what it threw.
                           Assert.Equal("GetNextFileNumber", Record.Exception(Sub() records.ImportXml(source, target)).TargetSite.Name)
                       End Using
                   Finally
                       File.Delete(source)
                       Directory.Delete(target.GetFolderPath(), True)
                   End Try
               End Sub)
    End Sub
End Class
