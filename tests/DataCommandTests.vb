Imports System.IO

''' <summary>
''' The data commands of the main window, each fired through its own control, on data folders that the
''' program's own classes make and that LoadData enters from the folder index.
''' </summary>
Public Class DataCommandTests
    Private Shared ReadOnly Sep As String = StringResources.LookupString(1014484744)

    ''' <summary>
    ''' Enters count new folders of the type id as CreateIndex does (F and F plus separator, where
    ''' ConversionJob looks), each holding securities named S, folder number, k, written through the
    ''' program's codec as ConversionJob reads them (header and track record k - 1 behind one empty
    ''' block), ending today, security k with k - 1 bars; opens the main window and runs body on it.
    ''' </summary>
    Private Shared Sub WithFolders(count As Integer, body As Action(Of MainForm, List(Of String)), Optional securities As Integer = 0, Optional type As Integer = 1014485036)
        Dim folders As New List(Of String)
        Dim index As String = StringResources.LookupString(1014467512) & Sep & "folders.txt"
        Try
            RunSta(Sub()
                       For i As Integer = 1 To count
                           Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
                           Directory.CreateDirectory(folder & Sep)
                           Directory.CreateDirectory(folder)
                           Dim header As New List(Of Byte)(New Byte(52) {}), track As New List(Of Byte)(New Byte(191) {})
                           For k As Integer = 1 To securities
                               Dim meta As New MasterRecord With {.FileNumber = CShort(k), .Title = "25856", .DataRecordLength = 28, .ColumnCount = 7, .SecurityName = "S" & i & k,
                                   .StartDate = Date.Today, .EndDate = Date.Today, .Period = "D", .Symbol = "S" & i & k}
                               header.AddRange(BinaryFileCodec.BuildMasterRecord(meta))
                               track.AddRange(BinaryFileCodec.BuildTrackRecord(New TrackRecord With {.Number = 66, .FileNumber = CShort(k), .ColumnCount = 7,
                                   .Symbol = meta.Symbol, .SecurityName = meta.Symbol, .Period = "D", .StartDate = Date.Today, .EndDate = Date.Today}))
                               Dim bars As Sample() = Enumerable.Repeat(New Sample(Date.Today, 1, 2, 3, 4, 5, 6), k - 1).ToArray()
                               File.WriteAllBytes(folder & Sep & meta.Describe(), New Byte(27) {}.Concat(BinaryFileCodec.BuildTableBytes(bars, 7, New ByteFlags(127))).ToArray())
                           Next
                           ' AddFolderNode looks for them at the entry, ConversionJob's constructor after
                           ' adding the separator again: both get them.
                           For Each at As String In {folder, folder & Sep}
                               File.WriteAllBytes(at & StringResources.LookupString(1014484709), header.ToArray())
                               File.WriteAllBytes(at & StringResources.LookupString(1014497031), track.ToArray())
                           Next
                           FileHelper.CreateIndex(folder, StringResources.LookupString(type), False)
                           folders.Add(folder)
                       Next
                       body(Open(), folders)
                   End Sub)
        Finally
            File.Delete(index)
            folders.ForEach(AddressOf DeleteMadeBeside)
        End Try
    End Sub

    ''' <summary>Removes the folder and every file and folder made beside it under its name.</summary>
    Private Shared Sub DeleteMadeBeside(folder As String)
        For Each made As String In Directory.GetFileSystemEntries(Path.GetTempPath(), Path.GetFileName(folder) & "*")
            If File.Exists(made) Then File.Delete(made) Else Directory.Delete(made, True)
        Next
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
    ' the header file under its shared name (GetNextFileNumber), so no child node is added.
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

    ' Update all, on index folders whose securities are up to date: LoadData shows each folder's
    ' securities by name; the controls are disabled and the stop button enabled while it runs, and
    ' the other way round after; each security shows its progress and name and logs its line, the
    ' clock ticks; a stop pressed at the first security ends the run there, before folder 2, and
    ' the next run clears the request and runs every security of every folder in order.
    <Fact>
    Public Sub UpdateAllShowsProgressAndRunsEachFolderUntilStopped()
        WithFolders(2, Sub(form, folders)
                           Assert.Equal({"S11", "S12", "S21", "S22"}, form.NavigationTree.Nodes.Cast(Of TreeNode).SelectMany(Function(f) f.Nodes.Cast(Of TreeNode)).Select(Function(n) n.Text))
                           Dim states As New List(Of String), shown As New List(Of String)
                           Dim pressStop As Boolean = True
                           AddHandler form.ToolButtonOne.EnabledChanged, Sub() states.Add(form.ToolButtonOne.Enabled & "/" & form.ToolButtonSix.Enabled)
                           AddHandler form.Label39.TextChanged,
                               Sub()
                                   shown.Add(form.Label39.Text & "/" & form.ProgressBar01.Value)
                                   If pressStop Then form.ToolButtonSix.PerformClick()
                                   Threading.Thread.Sleep(150)
                                   Application.DoEvents()
                               End Sub
                           Dim logged = Function() form.ItemList.Items.Cast(Of String)().Where(Function(line) line.EndsWith(StringResources.LookupString(1014492705))).ToList()
                           Dim current = Field(form, "_currentIndex")
                           form.Label20.Text = String.Empty
                           form.SplitButton01.PerformButtonClick()
                           Assert.Equal(0, current.GetValue(form))
                           Assert.True(form.CancelRequested)
                           Assert.Equal({"S11/50"}, shown)
                           Assert.Equal({"S11" & StringResources.LookupString(1014492795) & "S11" & StringResources.LookupString(1014492705)}, logged())
                           Assert.StartsWith("0" & StringResources.LookupString(1014465555), form.Label23.Text)
                           Assert.Equal("0", form.Label20.Text)
                           pressStop = False
                           form.Label39.Text = String.Empty
                           shown.Clear()
                           form.SplitButton01.PerformButtonClick()
                           Assert.Equal(1, current.GetValue(form))
                           Assert.False(form.CancelRequested)
                           Assert.False(form.RefreshTimer.Enabled)
                           Assert.Equal({"S11/50", "S12/100", "S21/50", "S22/100"}, shown)
                           Assert.Equal({"S11", "S11", "S12", "S21", "S22"}, logged().Select(Function(line) line.Substring(0, 3)))
                           Assert.Equal({"False/True", "True/False", "False/True", "True/False"}, states)
                       End Sub, 2, 1014468323)
    End Sub

    ' Update all on a stock folder: each security is refreshed, but Refresh downloads nothing, as
    ' the period code 1014497151 is compared with the one byte the record keeps (Refresh); the line
    ' is logged, then Save looks for the master file under its shared name beside the folder
    ' (FindIndex, a box) and throws at the same period code (Save's period checks),
    ' which ends the run with the controls still disabled.
    <Fact>
    Public Sub UpdateAllRefreshesAndStopsWhereTheSecurityIsSaved()
        WithFolders(1, Sub(form, folders)
                           Using answers As New Answers(Press(DialogResult.OK))
                               Dim stopped = Assert.Throws(Of Exception)(Sub() form.SplitButton01.PerformButtonClick())
                               Assert.Equal(StringResources.LookupString(1014496194) & "S11", stopped.Message)
                               Assert.StartsWith("|" & StringResources.LookupString(1014496161), answers.Seen.Single())
                               Assert.Contains(StringResources.LookupString(1014496899), answers.Seen.Single())
                           End Using
                           Assert.Equal("S11" & StringResources.LookupString(1014492795) & "S11" & StringResources.LookupString(1014492677) & "0" & StringResources.LookupString(1014495500), form.ItemList.Items(form.ItemList.Items.Count - 1))
                           Assert.True(form.ToolButtonSix.Enabled And Not form.ToolButtonOne.Enabled)
                       End Sub, 1)
    End Sub

    ' Export all: SaveRecords writes each security's file beside the folder it makes for them
    ' (both names are the node text plus a hidden one, SaveRecords): the one without bars
    ' gets the heading line, the one with a bar stops at its first bar, which LoadAllBars left
    ' unread for the period code (LoadAllBars, SaveRecords), and is logged as failed.
    ' With every folder done the stop button is disabled again, so a close passes.
    <Fact>
    Public Sub ExportAllWritesEachSecurityAndLeavesTheFormFreeToClose()
        WithFolders(1, Sub(form, folders)
                           Using answers As New Answers()
                               form.ToolButtonSeven.PerformClick()
                               Dim written = Function(name As String) File.ReadAllText(folders(0) & StringResources.LookupString(1014467560) & name & StringResources.LookupString(1014467575))
                               Assert.Equal(StringResources.LookupString(1014467458) & StringResources.LookupString(1014484596), written("S11"))
                               Assert.Empty(written("S12"))
                               Assert.True(Directory.Exists(folders(0) & StringResources.LookupString(1014467546)))
                               Assert.Equal({"S11" & StringResources.LookupString(1014466742), "S12" & StringResources.LookupString(1014466637)}, form.ItemList.Items.Cast(Of String)().Skip(form.ItemList.Items.Count - 2))
                               Assert.False(form.ToolButtonSix.Enabled)
                               Assert.True(form.ToolButtonOne.Enabled)
                               form.Close()
                               Assert.Empty(answers.Seen)
                           End Using
                           Assert.True(form.IsDisposed)
                       End Sub, 2)
    End Sub

    ' Export all stopped at the first folder's security writes nothing of the next folder.
    <Fact>
    Public Sub ExportAllStoppedWritesNoLaterFolder()
        WithFolders(2, Sub(form, folders)
                           AddHandler form.ItemList.SelectedIndexChanged, Sub() If CStr(form.ItemList.Text).StartsWith("S11") Then form.ToolButtonSix.PerformClick()
                           form.ToolButtonSeven.PerformClick()
                           Assert.True(form.CancelRequested)
                           Assert.False(File.Exists(folders(1) & StringResources.LookupString(1014467560) & "S21" & StringResources.LookupString(1014467575)))
                       End Sub, 1)
    End Sub

    ' New folder: the type is asked, the folder made and its node added; the job stops in
    ' ConversionJob's constructor, which adds the separator a second time.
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

    ''' <summary>
    ''' Answers Mono's folder dialog: expands My Computer, the root and each folder down to folder,
    ''' selects it and presses OK, or Cancel when the selected node is not folder (OK would give "").
    ''' </summary>
    Private Shared Function Pick(folder As String) As Action(Of Form)
        Return Sub(dialog)
                   Dim tree As TreeView = dialog.Controls.OfType(Of TreeView)().Single(), node As TreeNode = tree.Nodes(0)
                   Dim real = Function(n As TreeNode) If(n Is Nothing, Nothing, CStr(n.GetType().GetProperty("RealPath").GetValue(n)))
                   Dim down As New List(Of String)({"MyComputer://", "/"}), at As New DirectoryInfo(folder)
                   While at.Parent IsNot Nothing
                       down.Insert(2, at.FullName)
                       at = at.Parent
                   End While
                   For Each folderStep As String In down
                       node?.Expand()
                       node = node?.Nodes.Cast(Of TreeNode)().FirstOrDefault(Function(n) real(n) = folderStep)
                   Next
                   tree.SelectedNode = node
                   Press(If(real(tree.SelectedNode) = folder, DialogResult.OK, DialogResult.Cancel))(dialog)
               End Sub
    End Function

    ' Add an existing folder: it is picked and its type asked; the index enters it with the
    ' separator appended (AddFolder), CreateIndex and ConversionJob's constructor append it again
    ' (each compares a character with the hidden separator), so
    ' the empty files go beside it and the job looks there (the test makes that folder); the
    ' node is added and selected, named as the settings say (the short name is split on the
    ' separator by GetShortName, so it is the path as chosen). Adding it again asks no
    ' FolderAlreadyInUse, as the jobs' paths carry the separator twice (AddFolder).
    <Fact>
    Public Sub AddFolderEntersItAndAddsItsNodeTwice()
        WithFolders(0, Sub(form, folders)
                           Dim chosen As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
                           folders.Add(chosen)
                           Directory.CreateDirectory(chosen & Sep & Sep)
                           Directory.CreateDirectory(chosen)
                           Dim kind = Sub(dialog As Form)
                                          CType(dialog, NewFolderForm).TypeComboBox.SelectedIndex = 1
                                          Press(DialogResult.OK)(dialog)
                                      End Sub
                           ' The form shown again is the same one, which an Answers answers once.
                           Dim add = Function()
                                         Using answers As New Answers(Pick(chosen), kind)
                                             form.ToolButtonTwo.PerformClick()
                                             Return answers.Seen.Skip(1)
                                         End Using
                                     End Function
                           Assert.Equal({My.Forms.NewFolderForm.Text & "|"}, add())
                           Assert.Equal(chosen, form.NavigationTree.SelectedNode.Text)
                           My.Forms.SettingsForm.ShowFullPathCheckBox.Checked = True
                           Assert.Equal({My.Forms.NewFolderForm.Text & "|"}, add())
                           Assert.Equal(chosen & Sep, form.NavigationTree.SelectedNode.Text)
                           Assert.Same(form.NavigationTree.Nodes(1), form.NavigationTree.SelectedNode)
                           Assert.Equal({chosen & Sep, StringResources.LookupString(1014468323), "False"}, FileHelper.ReadIndex().Single())
                           Assert.True(File.Exists(chosen & Sep & Sep & StringResources.LookupString(1014484709)) And File.Exists(chosen & Sep & Sep & StringResources.LookupString(1014497031)))
                           Assert.Empty(Directory.GetFileSystemEntries(chosen))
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

    ' The commands of one security (show, zoom, export one, update selected) all read the
    ' folder node's Tag; its fields split on 1014484171 put the flag where the index is read
    ' (RefreshNodeView, LoadNodeByIndex, OnExportSelectedClick, ProcessNode). Update selected
    ' gives the controls and the cursor back when it stops, so a close then passes.
    <Fact>
    Public Sub SecurityCommandsStopAtTheFolderTag()
        WithFolders(1, Sub(form, folders)
                           Dim folder As TreeNode = form.NavigationTree.Nodes(0)
                           form.NavigationTree.SelectedNode = folder
                           Dim logged As Integer = form.ItemList.Items.Count
                           form.MenuItemTen.PerformClick()
                           Assert.Equal(logged, form.ItemList.Items.Count)
                           Dim security As TreeNode = folder.Nodes(0)
                           Assert.Throws(Of FormatException)(Sub() form.NavigationTree.SelectedNode = security)
                           Assert.Equal(StringResources.LookupString(1014465108), ChartView(form).Legends(StringResources.LookupString(1014490082)).CustomItems(0).Cells(0).Text)
                           Assert.Throws(Of FormatException)(Sub() form.ActionButtonTwo.PerformClick())
                           form.CheckBox01.Checked = Not form.CheckBox01.Checked
                           Assert.Equal(form.CheckBox01.Checked, My.Settings.showCorpActions_flag)
                           Assert.Throws(Of FormatException)(Sub() form.MenuItemNine.PerformClick())
                           Using answers As New Answers(Press(DialogResult.OK))
                               form.MenuItemTen.PerformClick()
                               Assert.Contains(StringResources.LookupString(1014465615), answers.Seen.Single())
                           End Using
                           Assert.Equal(StringResources.LookupString(1014467135), form.ItemList.Items(form.ItemList.Items.Count - 1))
                           Assert.True(form.SplitButton01.Enabled And form.ToolButtonOne.Enabled)
                           Assert.Equal(Cursors.Default, form.Cursor)
                           form.Close()
                           Assert.True(form.IsDisposed)
                       End Sub, 1)
    End Sub

    ''' <summary>
    ''' Opens the main window (a PriceHistory reads its settings) and runs body on a new folder and
    ''' its data file, which holds count bars, one a day back from today, behind its 28-byte header,
    ''' written through the program's codec; removes the folder and all made beside it.
    ''' </summary>
    Private Shared Sub WithDataFile(count As Integer, body As Action(Of String, String))
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Try
            RunSta(Sub()
                       Open()
                       Directory.CreateDirectory(folder & Sep)
                       Directory.CreateDirectory(folder)
                       Dim bars As Sample() = Enumerable.Range(0, count).Select(Function(k) New Sample(Date.Today.AddDays(-k), 1, 2, 3, 4, 5, 6)).ToArray()
                       File.WriteAllBytes(Path.Combine(folder, "x"), New Byte(27) {}.Concat(BinaryFileCodec.BuildTableBytes(bars, 7, New ByteFlags(127))).ToArray())
                       body(folder, Path.Combine(folder, "x"))
                   End Sub)
        Finally
            DeleteMadeBeside(folder)
        End Try
    End Sub

    ''' <summary>A security of the seven-value period (the code the program gives a new one) on file.</summary>
    Private Shared Function Security(data As String) As PriceHistory
        Return New PriceHistory(data, New MasterRecord With {.DataRecordLength = 28, .ColumnCount = 7, .Period = StringResources.LookupString(1014497151)}, New TrackRecord With {.ColumnFlags = New ByteFlags(127)})
    End Function

    ''' <summary>
    ''' An extended index as the program writes it: the header with the count at Slot01 and Slot03
    ''' and the next id at Slot05, then one entry per name, with ids 1, 2, ...
    ''' </summary>
    Private Shared Function ExtendedIndex(ParamArray names As String()) As Byte()
        Dim layout As New ExtendedRecordLayout(), header As Byte() = New Byte(149) {}
        header(layout.Slot01) = CByte(names.Length)
        header(layout.Slot03) = CByte(names.Length)
        header(layout.Slot05) = CByte(names.Length + 1)
        Return header.Concat(names.SelectMany(Function(name, k) BinaryFileCodec.BuildExtendedRecord(New ExtendedRecord With {
            .FileNumber = CShort(k + 1), .Symbol = name, .SecurityName = name, .Period = "D", .CreatedOn = Date.Today, .ModifiedOn = Date.Today}))).ToArray()
    End Function

    ' SortBars after LoadBars, which reads only the last two bars for the change text, sorts the
    ' whole history.
    <Fact>
    Public Sub SortBarsAfterTheChangeTextTakesEveryBar()
        WithDataFile(3, Sub(folder, data)
                            Dim history As PriceHistory = Security(data)
                            history.LoadBars()
                            history.SortBars(False)
                            Assert.Equal({Date.Today.AddDays(-2), Date.Today.AddDays(-1), Date.Today}, history.Bars.Select(Function(bar) bar.Timestamp))
                        End Sub)
    End Sub

    ' The change text of a security with one bar is the fallback text: LoadBars reads no header
    ' record as the bar before it.
    <Fact>
    Public Sub ChangeTextOfASecurityWithOneBarIsTheFallback()
        WithDataFile(1, Sub(folder, data)
                            Dim history As PriceHistory = Security(data)
                            history.LoadBars()
                            Assert.Equal(StringResources.LookupString(1014487036), history.BuildChangeText())
                        End Sub)
    End Sub

    ' SortBars on a security whose data file holds only its header leaves it without bars.
    <Fact>
    Public Sub SortBarsOfASecurityWithoutBarsLeavesItEmpty()
        WithDataFile(0, Sub(folder, data)
                            Dim history As PriceHistory = Security(data)
                            history.SortBars(True)
                            Assert.Null(history.Bars)
                        End Sub)
    End Sub

    ' Save of an extended security that its index (FindIndex reads it beside the folder) does not
    ' hold is refused, and the index it would date is left as it was.
    <Fact>
    Public Sub SaveOfAnExtendedSecurityMissingFromItsIndexLeavesTheHeader()
        WithDataFile(0, Sub(folder, data)
                            File.WriteAllBytes(folder & StringResources.LookupString(1014497012), ExtendedIndex("B"))
                            File.WriteAllBytes(Path.Combine(folder, StringResources.LookupString(1014497045)), ExtendedIndex("B"))
                            File.WriteAllBytes(Path.Combine(folder, "sto.dbc"), {})
                            File.WriteAllBytes(Path.Combine(folder, "tpl.dbc"), {})
                            Dim history As New PriceHistory(data, New ExtendedRecord With {.DataRecordLength = 28, .ColumnCount = 7, .Symbol = "A", .Period = StringResources.LookupString(1014497151)})
                            Assert.Throws(Of Exception)(Sub() history.Save(True, String.Empty))
                            Assert.Equal(ExtendedIndex("B"), File.ReadAllBytes(Path.Combine(folder, StringResources.LookupString(1014497045))))
                        End Sub)
    End Sub

    ' Removing an extended security rebuilds the index read beside its folder into the folder
    ' the separator names: the other entry is kept and counted, and the next id stays.
    <Fact>
    Public Sub RebuildOfTheExtendedIndexKeepsTheOtherEntriesAndTheNextId()
        WithDataFile(0, Sub(folder, data)
                            File.WriteAllBytes(folder & Sep & StringResources.LookupString(1014497045), ExtendedIndex("A", "B"))
                            Dim history As New PriceHistory(data, New ExtendedRecord With {.FileNumber = 1, .DataRecordLength = 28, .Symbol = "A", .Period = "D"})
                            history.Rebuild()
                            Dim layout As New ExtendedRecordLayout(), kept As New ExtendedRecord()
                            Dim written As Byte() = File.ReadAllBytes(Path.Combine(folder & Sep, StringResources.LookupString(1014497045)))
                            kept.ReadRecord(written, 0)
                            Assert.Equal({300, 2, 1, 1, 3}, {written.Length, kept.FileNumber, written(layout.Slot01), written(layout.Slot03), written(layout.Slot05)})
                        End Sub)
    End Sub
End Class
