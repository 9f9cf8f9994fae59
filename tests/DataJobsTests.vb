Imports System.IO

''' <summary>
''' The data jobs of the main window, each fired through its own control, on data folders that the
''' program's own classes make and that LoadData enters from the folder index.
''' </summary>
Public Class DataJobsTests
    Private Shared ReadOnly Sep As String = StringResources.LookupString(1014484744)
    Private Shared ReadOnly Stock As String = StringResources.LookupString(1014485036)

    ''' <summary>
    ''' Enters count new folders as CreateIndex does (F and F plus separator, where ConversionJob
    ''' looks), opens the main window behind the licence check and runs body on it.
    ''' </summary>
    Private Shared Sub WithFolders(count As Integer, body As Action(Of MainForm, List(Of String)))
        Dim folders As New List(Of String)
        Dim index As String = StringResources.LookupString(1014467512) & Sep & "folders.txt"
        Try
            RunSta(Sub()
                       For i As Integer = 1 To count
                           Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
                           Directory.CreateDirectory(folder & Sep)
                           Directory.CreateDirectory(folder)
                           FileHelper.CreateIndex(folder, Stock, False)
                           folders.Add(folder)
                       Next
                       body(Open(), folders)
                   End Sub)
        Finally
            File.Delete(index)
            For Each made As String In folders.SelectMany(Function(f) Directory.GetFileSystemEntries(Path.GetTempPath(), Path.GetFileName(f) & "*"))
                If File.Exists(made) Then File.Delete(made) Else Directory.Delete(made, True)
            Next
        End Try
    End Sub

    ''' <summary>Types text into the dialog's text box and presses its OK button.</summary>
    Private Shared Function Type(text As String) As Action(Of Form)
        Return Sub(dialog)
                   For Each box As TextBox In dialog.Controls.OfType(Of TextBox)()
                       box.Text = text
                   Next
                   Press(DialogResult.OK)(dialog)
               End Sub
    End Function

    ' Add a security: the code is asked with the program's title; AddItem writes the folder's first
    ' header and track blocks, then the new history stops where the next file number is read from
    ' the header file under its shared name (BinaryFileCodec.2.vb:354), so no child node is added.
    <Fact>
    Public Sub AddSecurityAsksTheCodeAndWritesTheFirstBlocks()
        WithFolders(1, Sub(form, folders)
                           Dim folder As TreeNode = form.NavigationTree.Nodes(0)
                           form.NavigationTree.SelectedNode = folder
                           Using answers As New Answers(Type("ABC"), Press(DialogResult.OK), Press(DialogResult.OK))
                               form.ToolButtonFour.PerformClick()
                               Assert.Equal(form.Config.AppTitle & "|", answers.Seen(0))
                               Assert.Contains("sto.dbc", answers.Seen(1))
                               Assert.Equal(form.Config.AppTitle & "|" & New NullReferenceException().Message.TrimEnd("."c), answers.Seen(2))
                           End Using
                           Assert.Equal(53, New FileInfo(Path.Combine(folders(0) & Sep, StringResources.LookupString(1014484709))).Length)
                           Assert.Empty(folder.Nodes)
                       End Sub)
    End Sub

    ' Update all: the controls are disabled and the stop button enabled while it runs, and the
    ' other way round after; a stop pressed while it runs ends it before the next folder, and the
    ' next run clears the request and runs every folder in order.
    <Fact>
    Public Sub UpdateAllRunsEachFolderUntilStopped()
        WithFolders(2, Sub(form, folders)
                           Dim states As New List(Of String)
                           Dim pressStop As Boolean = True
                           AddHandler form.ToolButtonOne.EnabledChanged,
                               Sub()
                                   states.Add(form.ToolButtonOne.Enabled & "/" & form.ToolButtonSix.Enabled)
                                   If pressStop AndAlso Not form.ToolButtonOne.Enabled Then form.ToolButtonSix.PerformClick()
                               End Sub
                           Dim current = Field(form, "_currentIndex")
                           current.SetValue(form, -1)
                           form.SplitButton01.PerformButtonClick()
                           Assert.Equal(-1, current.GetValue(form))
                           Assert.True(form.CancelRequested)
                           pressStop = False
                           form.SplitButton01.PerformButtonClick()
                           Assert.Equal(1, current.GetValue(form))
                           Assert.False(form.CancelRequested)
                           Assert.False(form.RefreshTimer.Enabled)
                           Assert.Equal({"False/True", "True/False", "False/True", "True/False"}, states)
                       End Sub)
    End Sub

    ' Export all: with every folder done the stop button is disabled again, so a close passes.
    <Fact>
    Public Sub ExportAllLeavesTheFormFreeToClose()
        WithFolders(1, Sub(form, folders)
                           form.ToolButtonSeven.PerformClick()
                           Assert.False(form.ToolButtonSix.Enabled)
                           Assert.True(form.ToolButtonOne.Enabled)
                           Using answers As New Answers()
                               form.Close()
                               Assert.Empty(answers.Seen)
                           End Using
                           Assert.True(form.IsDisposed)
                       End Sub)
    End Sub

    ' New folder: the type is asked, the folder made and its node added; the job stops in
    ' ConversionJob's constructor, which adds the separator a second time (ConversionJob.vb:59).
    <Fact>
    Public Sub NewFolderIsMadeAndItsJobStopsAtTheSeparator()
        WithFolders(0, Sub(form, folders)
                           Directory.CreateDirectory(StringResources.LookupString(1014467512))
                           Dim before As String() = Directory.GetDirectories(StringResources.LookupString(1014467512))
                           Using answers As New Answers(Press(DialogResult.OK), Press(DialogResult.OK))
                               form.ToolButtonOne.PerformClick()
                               Assert.Equal(My.Forms.NewFolderForm.Text & "|", answers.Seen(0))
                               Assert.Contains(StringResources.LookupString(1014493050), answers.Seen(1))
                           End Using
                           Dim made = Directory.GetDirectories(StringResources.LookupString(1014467512)).Except(before).Single()
                           Directory.Delete(made)
                           Assert.Equal(made, form.NavigationTree.Nodes(0).Text)
                       End Sub)
    End Sub

    ' Search: Return selects the node whose text is the trimmed entry (any case) and shows the
    ' entry upper-cased; entering the box selects its text.
    <Fact>
    Public Sub SearchSelectsTheNodeAndEnterSelectsTheText()
        WithFolders(2, Sub(form, folders)
                           Dim folder As TreeNode = form.NavigationTree.Nodes(1)
                           form.ToolTextBox.Text = " " & folder.Text.ToLower() & " "
                           CallPrivate(form.ToolTextBox, "OnKeyDown", New KeyEventArgs(Keys.Return))
                           Assert.Same(folder, form.NavigationTree.SelectedNode)
                           Assert.Equal(folder.Text.ToUpper(), form.ToolTextBox.Text)
                           CallPrivate(form.ToolTextBox, "OnEnter", EventArgs.Empty)
                           Application.DoEvents()
                           Assert.Equal(folder.Text.Length, form.ToolTextBox.SelectionLength)
                       End Sub)
    End Sub

    ' The jobs of one security (show, zoom, export one, update selected) all read the
    ' folder node's Tag; its fields split on 1014484171 put the flag where the index is read
    ' (MainForm.5.vb:41, MainForm.7.vb:157, MainForm.5.vb:284, MainForm.6.vb:22). No security
    ' can be made here (see the first test), so the node is the one AddFolderNode would add.
    <Fact>
    Public Sub SecurityJobsStopAtTheFolderTag()
        WithFolders(1, Sub(form, folders)
                           Dim folder As TreeNode = form.NavigationTree.Nodes(0)
                           form.NavigationTree.SelectedNode = folder
                           Dim logged As Integer = form.ItemList.Items.Count
                           form.MenuItemTen.PerformClick()
                           Assert.Equal(logged, form.ItemList.Items.Count)
                           Dim security As New TreeNode("ABC")
                           folder.Nodes.Add(security)
                           Assert.Throws(Of FormatException)(Sub() form.NavigationTree.SelectedNode = security)
                           Assert.Equal(StringResources.LookupString(1014465108), ChartView(form).Legends(StringResources.LookupString(1014490082)).CustomItems(0).Cells(0).Text)
                           Assert.Throws(Of FormatException)(Sub() form.ActionButtonTwo.PerformClick())
                           form.CheckBox01.Checked = Not form.CheckBox01.Checked
                           Assert.Equal(form.CheckBox01.Checked, SettingsAccess.AppSettings().showCorpActions_flag)
                           Assert.Throws(Of FormatException)(Sub() form.MenuItemNine.PerformClick())
                           Using answers As New Answers(Press(DialogResult.OK))
                               form.MenuItemTen.PerformClick()
                               Assert.Contains(StringResources.LookupString(1014465615), answers.Seen.Single())
                           End Using
                           Assert.Equal(StringResources.LookupString(1014467135), form.ItemList.Items(form.ItemList.Items.Count - 1))
                       End Sub)
    End Sub
End Class
