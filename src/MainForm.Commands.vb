' Runs the main form's commands: refreshing one security or every folder, adding a security, the
' options dialog, closing the form, the log list, and chart and tab drawing. ProcessNode reads a
' tab index and an active flag from the parent node's Tag, refreshes that history in _cacheStore
' with a chart kind picked from the same Tag, then logs, saves and shows it through
' ShowNodeHistory. DisableControls and EnableControls wrap long work on the UI thread and pump
' messages, so the stop button can set CancelRequested, which OnUpdateAllClick checks between
' folders while RefreshTimer shows elapsed time. OnFormClosing uses the enabled state of
' ToolButtonSix and SplitButton01 to decide whether a close may go ahead, then saves settings and
' builds a summary in SearchText. The chart members reset zoom, series types and the legend for
' the selected security.
Imports System.Windows.Forms.DataVisualization.Charting
Imports CompareMethod = Microsoft.VisualBasic.CompareMethod

Partial Friend NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refreshes the security shown by node e. The node must be a child node, because its parent's
    ''' Tag supplies the job index, the active flag and the marker that picks the chart kind.
    ''' </summary>
    Private Sub ProcessNode(ByVal e As TreeNode)

        Me.Cursor = Cursors.AppStarting
        DisableControls(StringResources.LookupString(1014467135))

        Dim active As Boolean
        Dim parentText As String = e.Parent.Text
        ' Display is reset before the refresh, and Display.Items is sorted and written to the log
        ' after it.
        Display.Reset()

        Try
            ' The parent Tag is split on a separator from the resources: field 2 is the index of
            ' the job in _cacheStore and field 3 the active flag. For example, a third field of 3
            ' and a fourth of True refresh job 3 as active. A missing field or a bad number
            ' throws, and the Catch below wraps the error.
            Dim idxTab As Integer = Convert.ToInt16(Split(e.Parent.Tag, StringResources.LookupString(1014484171))(2))
            active = Convert.ToBoolean(Split(e.Parent.Tag, StringResources.LookupString(1014484171))(3))
            Dim scanResult As Long

            Label39.Text = e.Text
            ' InStr > 1 needs the marker after the first character of the Tag, so a Tag that
            ' starts with it, or lacks it (InStr gives 0), falls through. The branches are tried
            ' in order and the first match wins. If none matches, scanResult stays 0, and the
            ' history is still logged, saved and shown.
            If InStr(e.Parent.Tag, StringResources.LookupString(1014485036), CompareMethod.Binary) > 1 Then
                ' For the Trend, Volume and Price kinds, the job's paused state is set from the
                ' options checkbox before the refresh.
                _cacheStore.GetItemAt(idxTab).SetPaused(My.Forms.OptionsDialog.OptionCheckBox.Checked)
                scanResult = _cacheStore.GetItemAt(idxTab).FindItemByName(e.Text).Refresh(ChartKind.Trend, active, My.Forms.OptionsDialog.OptionCheckBox.Checked)
            ElseIf InStr(e.Parent.Tag, StringResources.LookupString(1014468323), CompareMethod.Binary) > 1 Then
                ' MoneyFlow passes the checkbox to Refresh but does not call SetPaused first.
                scanResult = _cacheStore.GetItemAt(idxTab).FindItemByName(e.Text).Refresh(ChartKind.MoneyFlow, active, My.Forms.OptionsDialog.OptionCheckBox.Checked)
            ElseIf InStr(e.Parent.Tag, StringResources.LookupString(1014468337), CompareMethod.Binary) > 1 Then
                ' Only this kind ignores the option checkbox, skips SetPaused and sorts the bars
                ' after refreshing.
                scanResult = _cacheStore.GetItemAt(idxTab).FindItemByName(e.Text).Refresh(ChartKind.Macd, active, False)
                _cacheStore.GetItemAt(idxTab).FindItemByName(e.Text).SortBars(True)
            ElseIf InStr(e.Parent.Tag, StringResources.LookupString(1014467436), CompareMethod.Binary) > 1 Then
                _cacheStore.GetItemAt(idxTab).SetPaused(My.Forms.OptionsDialog.OptionCheckBox.Checked)
                scanResult = _cacheStore.GetItemAt(idxTab).FindItemByName(e.Text).Refresh(ChartKind.Volume, active, My.Forms.OptionsDialog.OptionCheckBox.Checked)
            ElseIf InStr(e.Parent.Tag, Config.CurrentKey, CompareMethod.Binary) > 1 Then
                _cacheStore.GetItemAt(idxTab).SetPaused(My.Forms.OptionsDialog.OptionCheckBox.Checked)
                scanResult = _cacheStore.GetItemAt(idxTab).FindItemByName(e.Text).Refresh(ChartKind.Price, active, My.Forms.OptionsDialog.OptionCheckBox.Checked)
            End If

            Display.Items.Sort()
            For Each child As String In Display.Items
                AppendLog(child)
            Next

            ' The log line holds the node text, the security name and the count that Refresh
            ' returned.
            AppendLog(e.Text & StringResources.LookupString(1014492795) & _cacheStore.GetItemAt(idxTab).FindItemByName(e.Text).SecurityName & StringResources.LookupString(1014492677) & scanResult & StringResources.LookupString(1014495500))

            ' The save comes before ShowNodeHistory, because that method redraws the selected
            ' security from the saved file.
            _cacheStore.GetItemAt(idxTab).FindItemByName(e.Text).Save(True, String.Empty)
            ShowNodeHistory(_cacheStore.GetItemAt(idxTab).FindItemByName(e.Text), e)
            ' Controls and the cursor are restored here and, before an exception is rethrown
            ' wrapped, in the Catch, so a failed refresh leaves the form free to close.
            EnableControls()

            Me.Cursor = Cursors.Default

        Catch ex As Exception
            EnableControls()
            Me.Cursor = Cursors.Default
            ' The original exception is kept as InnerException. OnUpdateSelectedClick shows
            ' ex.ToString(), which includes it.
            Throw New Exception(StringResources.LookupString(1014465615), ex)
        End Try

    End Sub

    ''' <summary>
    ''' Shows a history in its tree node after a refresh: the tooltip names it and gives its last
    ''' date and, while the refreshed bars are still loaded, its last change. The selected security
    ''' is drawn again from the saved file.
    ''' </summary>
    Friend Sub ShowNodeHistory(ByVal history As PriceHistory, ByVal node As TreeNode)
        ' The date format string is the same resource that UpdateChartForSelection uses for the
        ' chart axis labels.
        node.ToolTipText = history.GetName() & StringResources.LookupString(1014492795) & history.GetSecurityName() & StringResources.LookupString(1014484596) & history.LastDate.ToString(StringResources.LookupString(1014487600)) & StringResources.LookupString(1014484596) & history.BuildChangeText()
        ' Only the node the user has selected is redrawn. Other refreshed nodes get just their
        ' tooltip.
        If node Is NavigationTree.SelectedNode Then
            RefreshNodeView(node)
        End If
    End Sub
    ''' <summary>
    ''' Stop button handler. It disables itself, logs, and raises CancelRequested. OnUpdateAllClick
    ''' checks the flag only between folders, so the folder that is running finishes its Run first.
    ''' </summary>
    Private Sub OnStopClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolButtonSix.Click

        ToolButtonSix.Enabled = False
        AppendLog(StringResources.LookupString(1014465645))
        CancelRequested = True

        ' DoEvents lets the disabled button and the log entry paint while the update loop is still
        ' busy on this thread.
        My.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Adds a security to the selected folder, or to the folder of the selected security: root node
    ''' i is job i of _cacheStore. The new history gets a child node as AddFolderNode makes them.
    ''' </summary>
    Private Sub OnAddSecurityClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolButtonFour.Click, MenuItemSix.Click, MenuItemSixteen.Click
        Dim folderNode As TreeNode = NavigationTree.SelectedNode
        If folderNode Is Nothing Then Exit Sub
        ' A selected security is swapped for its parent folder, so the tree is read as folders
        ' with securities under them.
        If folderNode.Parent IsNot Nothing Then folderNode = folderNode.Parent
        Dim code As String = Trim(InputBox(MessageText.SymbolText, Config.AppTitle))
        ' InputBox returns an empty string on Cancel, so Cancel and blank input both leave without
        ' adding anything.
        If code = String.Empty Then Exit Sub
        Try
            ' The folder's position among the root nodes is used as the job index. The code is
            ' passed as both of the first two arguments, with today's date.
            Dim history As PriceHistory = _cacheStore.GetItemAt(folderNode.Index).AddItem(code, code, DateTime.Today)
            Dim child As New TreeNode(history.Name)
            ' The tooltip is set before the node joins the tree. At that point the node cannot be
            ' the selected node, so no redraw happens here.
            ShowNodeHistory(history, child)
            folderNode.Nodes.Add(child)
            NavigationTree.SelectedNode = child
        Catch ex As Exception
            MessageBox.Show(ex.Message, Config.AppTitle)
        End Try
    End Sub

    ''' <summary>
    ''' Updates the selected security; GetViewMode tells when one is selected.
    ''' </summary>
    Private Sub OnUpdateSelectedClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemTen.Click, MenuItem02.Click, MenuItem09.Click
        If GetViewMode() = String.Empty Then Exit Sub
        Try
            ProcessNode(NavigationTree.SelectedNode)
        Catch ex As Exception
            ' ex.ToString() shows the stack trace and the inner exception that ProcessNode
            ' wrapped.
            MessageBox.Show(ex.ToString(), Config.AppTitle)
        End Try
    End Sub

    ''' <summary>
    ''' Updates every folder in tree order on this thread, with RefreshTimer showing the time and
    ''' progress, until the stop button sets CancelRequested.
    ''' </summary>
    Private Sub OnUpdateAllClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SplitButton01.ButtonClick, MenuItem01.Click, MenuItem05.Click, MenuItem08.Click
        ' The flag is cleared first, so a stop from an earlier run does not end this one at once.
        CancelRequested = False
        ' The stop button stays enabled during the run. While it is enabled, OnFormClosing will
        ' not let the form close.
        ToolButtonSix.Enabled = True
        DisableControls(StringResources.LookupString(1014467135))
        SelectAllNodes()
        ' The start time is read by UpdateClockTick to show elapsed time.
        _lastUpdateTime = DateTime.Now
        For i As Integer = 0 To _cacheStore.GetCount() - 1
            If CancelRequested Then Exit For
            ' _currentIndex tells UpdateClockTick which job to report on.
            _currentIndex = i
            ' The timer is switched on again for each folder, because UpdateClockTick switches it
            ' off when a job's progress reaches 1. Its ticks run on the UI thread, so they are
            ' only handled while messages are pumped during Run.
            RefreshTimer.Enabled = True
            _cacheStore.GetItemAt(i).Run(CShort(i), False)
        Next
        ' Whether the loop ends normally or by cancel, ToolButtonSix ends disabled and
        ' SplitButton01 enabled, which lets the form close again.
        RefreshTimer.Enabled = False
        ToolButtonSix.Enabled = False
        EnableControls()
    End Sub

    Private Sub OpenOptionsClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemNineteen.Click, optionsTopItem.Click

        Dim tempNotificationBinary As Boolean
        ' The notification setting is kept from before the dialog, so a change can be detected
        ' after OK.
        tempNotificationBinary = Config.Notification

        My.Forms.OptionsDialog.ShowDialog()
        If My.Forms.OptionsDialog.DialogResult = Windows.Forms.DialogResult.OK Then

            FileHelper.ClearFile(String.Empty)

            ' DefaultPath and Config.DefaultFolder are changed only when the chosen path differs
            ' from the current folder.
            If My.Forms.OptionsDialog.SelectedPath <> Config.DefaultFolder.ToString Then
                DefaultPath = My.Forms.OptionsDialog.SelectedPath
                Config.DefaultFolder = DefaultPath
            End If
            Config.Notification = My.Forms.OptionsDialog.NotificationCheckBox.Checked

            'Notification and language changes need a restart
            If tempNotificationBinary <> My.Forms.OptionsDialog.NotificationCheckBox.Checked OrElse DefaultPath <> StringResources.LookupString(1014481644) Then
                If MessageBox.Show(MessageText.RestartNotice(), Config.AppTitle, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                    ' IsLocked is set before Application.Restart, which closes the form.
                    ' OnFormClosing then takes its locked path.
                    IsLocked = True
                    Application.Restart()
                End If
            End If

        End If

    End Sub
    ''' <summary>
    ''' Sets the normal and selected icon of every second-level node to Icons.Pending, so
    ''' OnUpdateAllClick starts with all securities shown as pending. Root folders and deeper levels
    ''' keep their icons.
    ''' </summary>
    Private Function SelectAllNodes() As Boolean

        Dim j As Integer = 0
        Dim i As Integer = 0

        NavigationTree.Focus()

        Dim TreeNodeCollection1 As TreeNodeCollection
        With NavigationTree.Nodes
            For i = 0 To .Count - 1
                TreeNodeCollection1 = .Item(i).Nodes
                With TreeNodeCollection1
                    For j = 0 To .Count - 1
                        .Item(j).SelectedImageIndex = Icons.Pending
                        .Item(j).ImageIndex = Icons.Pending
                        ' DoEvents after each node lets the icons repaint one by one during a long
                        ' tree walk.
                        My.Application.DoEvents()
                    Next
                End With
            Next
        End With
    End Function
    Private Sub ShowHelpClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemTwenty.Click
        My.Forms.HelpDialog.ShowDialog()

    End Sub

    Private Sub ExitClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemTwentyOne.Click, exitTopItem.Click
        Me.Close()
    End Sub

    Private Sub UpdateClockTick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshTimer.Tick

        ' Elapsed time is split into whole minutes and the remaining seconds. For example, 125
        ' seconds since _lastUpdateTime gives minutes 2 and seconds 5.
        Dim minutes As Integer = CInt(DateDiff(DateInterval.Minute, _lastUpdateTime, DateTime.Now))
        Dim seconds As Integer = CInt(DateDiff(DateInterval.Second, _lastUpdateTime, DateTime.Now) - minutes * 60)
        ' The two branches differ only in the separator resource placed between minutes and
        ' seconds, chosen by whether seconds is below 10.
        If seconds < 10 Then
            Label23.Text = minutes & StringResources.LookupString(1014465555) & seconds
        Else
            Label23.Text = minutes & StringResources.LookupString(1014467414) & seconds
        End If
        Label20.Text = CStr(_cacheStore.GetItemAt(_currentIndex).GetBytesProcessed())
        ' The timer stops when the current job reports progress of exactly 1. OnUpdateAllClick
        ' starts it again for the next folder.
        If _cacheStore.GetItemAt(_currentIndex).GetProgress() = 1 Then
            RefreshTimer.Enabled = False
        End If

    End Sub

    Private Sub OnTreeContextMenuClosed(ByVal sender As Object, ByVal e As ToolStripDropDownClosedEventArgs) Handles ContextMenu.Closed
        ' Item 7 is enabled again each time the menu closes, so it starts out enabled the next
        ' time the menu opens.
        ContextMenu.Items(7).Enabled = True
    End Sub

    Private Sub ResizeLayout(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize

        Dim baseHeight As Short
        Dim extraHeight As Short
        Try
            ' Minimizing stores the tree width in settings, and any other state puts it back, so
            ' the tree keeps its width across a minimize.
            If WindowState = FormWindowState.Minimized Then
                My.Settings.treeviewWidth = MainSplitter.SplitterDistance
            Else
                MainSplitter.SplitterDistance = My.Settings.treeviewWidth
                If Not IsClosing Then
                    baseHeight = 732
                    ' Below a form height of 732 the lower splitter is left alone. For example, a
                    ' height of 900 gives extraHeight 168, and the distance becomes 552 + 168 =
                    ' 720.
                    extraHeight = CShort(Size.Height - baseHeight)
                    If extraHeight > 0 Then
                        DetailSplitter.SplitterDistance = 552 + Size.Height - baseHeight
                    End If
                Else
                    ' While the form is closing, the lower splitter is set to a fixed 400.
                    DetailSplitter.SplitterDistance = 400
                End If
            End If
        Catch ex As Exception
            ' Errors from setting a splitter distance, or from the Short conversion above, are
            ' shown in a message box instead of being passed on.
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Public Function GetScreenResolution() As String
        Dim screenWidth As Integer = Screen.PrimaryScreen.Bounds.Width
        Dim screenHeight As Integer = Screen.PrimaryScreen.Bounds.Height
        ' Only the primary screen is measured, whatever monitor the form is on.
        Return screenWidth & StringResources.LookupString(1014465564) & screenHeight
    End Function

    ''' <summary>
    ''' Turns back on the same controls that DisableControls turns off, then pumps messages so the
    ''' change paints at once.
    ''' </summary>
    Private Sub EnableControls()
        ToolButtonOne.Enabled = True
        ToolButtonTwo.Enabled = True
        ToolButtonThree.Enabled = True
        ToolButtonFour.Enabled = True
        ToolButtonFive.Enabled = True
        SplitButton01.Enabled = True
        ToolSplitButton.Enabled = True
        MenuItemEight.Enabled = True
        MenuItemNine.Enabled = True
        ToolButtonSeven.Enabled = True
        Button02.Enabled = True
        Button03.Enabled = True
        portfolioArrowItem.Enabled = True
        securityArrowItem.Enabled = True
        updateHeaderItem.Enabled = True
        dataServerHeaderItem.Enabled = True
        optionsHeaderItem.Enabled = True
        showWelcomeItem.Enabled = True
        ContextMenu.Enabled = True
        My.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' This must cover the same controls as EnableControls. ToolButtonSix is left out because its
    ''' state, together with SplitButton01, decides whether the form may close.
    ''' </summary>
    Private Sub DisableControls(ByVal message As String)
        ' The message is logged before the controls are disabled.
        AppendLog(message)
        ToolButtonOne.Enabled = False
        ToolButtonTwo.Enabled = False
        ToolButtonThree.Enabled = False
        ToolButtonFour.Enabled = False
        ToolButtonFive.Enabled = False
        SplitButton01.Enabled = False
        ToolButtonSeven.Enabled = False
        ToolSplitButton.Enabled = False
        MenuItemEight.Enabled = False
        MenuItemNine.Enabled = False
        Button02.Enabled = False
        Button03.Enabled = False
        portfolioArrowItem.Enabled = False
        securityArrowItem.Enabled = False
        updateHeaderItem.Enabled = False
        dataServerHeaderItem.Enabled = False
        optionsHeaderItem.Enabled = False
        showWelcomeItem.Enabled = False
        ContextMenu.Enabled = False
        ' The disabled state is painted here, because the work that follows blocks the UI thread.
        My.Application.DoEvents()
    End Sub

    Private Sub OnFormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' IsLocked is set just before Application.Restart. The tree and cache are dropped here
        ' only when the close goes ahead (the test below), and the summary below is replaced by
        ' fixed text, so _cacheStore is never read after being cleared.
        If IsLocked And Not ToolButtonSix.Enabled And SplitButton01.Enabled Then
            'Clear the tree view
            NavigationTree.Nodes.Clear()

            _cacheStore = Nothing
        End If

        ' Closing goes ahead only when ToolButtonSix is disabled and SplitButton01 is enabled.
        ' In every other combination the user is asked about the running scan and this close
        ' attempt is cancelled.
        If Not (Not ToolButtonSix.Enabled And SplitButton01.Enabled) Then
            ' The default note is used while ToolButtonSix is enabled, meaning an update is
            ' running. When both buttons are disabled, a stop has been asked for but the update
            ' loop has not ended yet.
            Dim formCloseHelp As String = MessageText.ScanBusyNote()
            If Not ToolButtonSix.Enabled And Not SplitButton01.Enabled Then
                formCloseHelp = MessageText.StopPendingNote()
            End If

            formCloseHelp = formCloseHelp & StringResources.LookupString(1014465574) & MessageText.CloseHelpNote()

            If MessageBox.Show(MessageText.CloseQuestion() & StringResources.LookupString(1014484588) & formCloseHelp, Config.AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then

                ' Yes clicks the stop button, which asks the update loop to stop through
                ' OnStopClick.
                ToolButtonSix.PerformClick()
                SplitButton01.Enabled = True

            End If
            ' The close is cancelled whatever the answer. After Yes, the cancel button is clicked
            ' and SplitButton01 is enabled, so a later close can pass the check above once
            ' ToolButtonSix is disabled.
            e.Cancel = True

        End If

        If e.Cancel <> True Then


            Me.Cursor = Cursors.WaitCursor

            DisableControls(StringResources.LookupString(1014465585))

            AppendLog(StringResources.LookupString(1014466510))

            ' The history folder is opened only when ExitMode is above 1 and SilentExit is off. A
            ' failure is shown, but the close still goes ahead.
            If Config.ExitMode > 1 AndAlso Not Config.SilentExit Then
                Try
                    Process.Start(StringResources.LookupString(1014466547) & Config.HistoryFolder)
                Catch ex As Exception
                    MessageBox.Show(StringResources.LookupString(1014466478) & ex.ToString())
                End Try

            End If
            SplitButton02.Enabled = False

            'Save the user Settings
            My.Settings.chartType = FilterCombo.SelectedIndex
            My.Settings.treeviewWidth = MainSplitter.SplitterDistance

            'Save the Dimensions of the window
            My.Settings.SD_Form_width = Me.Width
            My.Settings.SD_Form_height = Me.Height
            My.Settings.SD_Form_top = Me.Top
            My.Settings.SD_Form_left = Me.Left
            My.Settings.formResized = True
            If Me.WindowState = FormWindowState.Maximized Then
                My.Settings.SD_Form_maximized = True
            Else
                My.Settings.SD_Form_maximized = False
            End If

            ' Selects the last log entry. An empty list gives -1, which only clears the selection.
            ItemList.SelectedIndex = ItemList.Items.Count - 1

            Application.DoEvents()
            Dim i As Int16 = 0
            Dim j As Int16 = 0


            Try

                If Not IsLocked Then
                    SearchText = String.Empty
                    ' When State converts to True, the summary starts with a prefix from the
                    ' resources.
                    If CBool(State) Then
                        SearchText = StringResources.LookupString(1014466396)
                    End If

                    Dim totalStocks As Integer = 0

                    For i = 0 To _cacheStore.GetCount() - 1
                        SearchText = SearchText & FileHelper.FormatName(_cacheStore.GetItemAt(i).GetFolderPath()) & StringResources.LookupString(1014468196)

                        Dim firstStock As Integer = 0
                        ' stocksOfList is the index of the last item. For example, 3 items give 2,
                        ' so the count written is 3, and items 0 and 2 name the range. An empty
                        ' folder gives -1: it writes a count of 0 and skips the names.
                        Dim stocksOfList As Integer = _cacheStore.GetItemAt(i).GetItemCount() - 1
                        SearchText = SearchText & StringResources.LookupString(1014466421) & (stocksOfList + 1) & StringResources.LookupString(1014468196)
                        totalStocks = totalStocks + (stocksOfList + 1)

                        If stocksOfList >= 0 Then
                            SearchText = SearchText & _cacheStore.GetItemAt(i).GetItem(firstStock).Name & StringResources.LookupString(1014466307)
                            SearchText = SearchText & _cacheStore.GetItemAt(i).GetItem(stocksOfList).Name & StringResources.LookupString(1014468196)
                        End If

                        SearchText &= StringResources.LookupString(1014485702)
                    Next

                    ' The grand total is placed before the text built for each folder.
                    SearchText = StringResources.LookupString(1014466319) & totalStocks & StringResources.LookupString(1014466335) & SearchText

                    ' The cache is released only after the summary has read every job.
                    _cacheStore = Nothing
                Else
                    SearchText = StringResources.LookupString(1014466345)
                End If

                If Config.LogEnabled Then
                    ' Settings are saved only when logging is enabled.
                    Config.Save()
                End If

            Catch ex As Exception
                ' Any failure while building the summary shows one fixed message. The close has
                ' already gone ahead, so it is not cancelled, and the Finally restores the cursor.
                MessageBox.Show(StringResources.LookupString(1014466359))
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If

    End Sub
    Private Sub OnCopyLogClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button02.Click

        'Copy all the Step information to ClipBoard
        If ItemList.Items.Count > 0 Then
            Dim i As Integer = 0
            Dim copiedresults As String
            copiedresults = String.Empty

            With ItemList

                ' Each entry is selected in turn, because the list's Text returns the selected
                ' item. The loop leaves the last entry selected, and each entry is followed by a
                ' separator from the resources.
                For i = 0 To .Items.Count - 1
                    ItemList.SelectedIndex = i
                    copiedresults = copiedresults & ItemList.Text & StringResources.LookupString(1014466297)
                Next
            End With

            ' An empty list leaves the clipboard untouched.
            Clipboard.SetText(copiedresults)
        End If

    End Sub
    Private Sub OnClearLogClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button03.Click

        'Clean all the status items
        ItemList.Items.Clear()

    End Sub

#Region "Chart"

    Private Sub GenerateRandomSeries(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button01.Click

        Dim s As Series
        Dim a As New ArrayList
        Dim b As New ArrayList
        Dim r As New Random
        ' r.Next(1, 31) gives whole numbers from 1 to 30, because the upper bound is exclusive.
        ' Only list b is bound to the chart.
        For i As Integer = 1 To 10
            a.Add(r.Next(1, 31))
            b.Add(r.Next(1, 31))
        Next

        s = New Series
        ' The random series is added on the first click only, as index 2 after the two series of
        ' SetupCharts; a later click gives it new values.
        If ChartView.Series.Count = 2 Then ChartView.Series.Add(StringResources.LookupString(1014466178))
        ChartView.Series(2).Name = StringResources.LookupString(1014466190)
        ChartView.Series(2).ChartType = SeriesChartType.Line
        ' DataBindY replaces the series points, so each click shows ten new values.
        ChartView.Series(2).Points.DataBindY(b)


    End Sub
    Private Sub OnCellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles DataGrid.CellFormatting

        ' Only the column named by the resource is colored, and only when it has a value. For
        ' example, 1.5 gets HighlightColor, -0.2 gets red, and 0 keeps the default color.
        If e.ColumnIndex = DataGrid.Columns.Item(StringResources.LookupString(1014489677)).Index AndAlso Not e.Value Is Nothing Then
            If e.Value > 0 Then
                e.CellStyle.ForeColor = HighlightColor
            Else
                If e.Value < 0 Then
                    e.CellStyle.ForeColor = Color.Red

                End If
            End If

        End If


    End Sub

    ''' <summary>
    ''' Paint the TabHeader en Ownerdraw
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub DrawTabItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles MainTabs.DrawItem

        Dim g As Graphics = e.Graphics
        Dim tp As TabPage = MainTabs.TabPages(e.Index)
        Dim br As Brush
        Dim r As Rectangle
        r = MainTabs.GetTabRect(e.Index)

        ' Only a state equal to Selected alone gets the gray fill and red text. Any other mix of
        ' flags draws the default background with the item's fore color.
        If (e.State = DrawItemState.Selected) Then
            br = New SolidBrush(Color.Red)
            g.FillRectangle(Brushes.Gray, e.Bounds)

        Else
            br = New SolidBrush(e.ForeColor)
            e.DrawBackground()

        End If

        ' The text is drawn in a 10-pixel bold font, centred in the tab rectangle from GetTabRect
        ' rather than e.Bounds. The font, brush and format are disposed after drawing.
        Dim f As New Font(StringResources.LookupString(1014466204), 10, FontStyle.Bold, GraphicsUnit.Pixel)

        Dim sf As New StringFormat
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        g.DrawString(tp.Text, f, br, r, sf)
        f.Dispose()
        br.Dispose()
        sf.Dispose()

    End Sub
    ''' <summary>
    ''' Fills SubTabPage with a gradient sized to the whole form. It draws through CreateGraphics,
    ''' so nothing is kept, and the next repaint of the page covers it.
    ''' </summary>
    Private Sub PaintGradient(ByVal startColor As Color, ByVal endcolor As Color, ByVal gradientMode As Drawing2D.LinearGradientMode)

        Dim area As New RectangleF(0, 0, Me.Width, Me.Height)
        Dim linearBrush As New Drawing2D.LinearGradientBrush(area, startColor, endcolor, gradientMode)
        Dim linearGraphic As Graphics
        linearGraphic = SubTabPage.CreateGraphics()
        linearGraphic.FillRectangle(linearBrush, New RectangleF(0, 0, Me.Width, Me.Height))
        linearGraphic.Dispose()
        linearBrush.Dispose()

    End Sub
    Private Sub OnSecurityInfoTabPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SubTabPage.Paint

    End Sub
    Private Sub PaintHeaderBar(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles HeaderLabel.Paint
        Dim x As Integer = 0
        Dim y As Integer = 0
        Dim c As Control = CType(sender, Control)
        Dim w As Integer = c.Width
        ' The gradient spans the whole control, whatever part of it is repainted. The extra 18
        ' pixels push it past the bottom, which shifts the gradient colors.
        ' The text is centred using the form's font height but drawn with the control's font.
        Dim rect As New Rectangle(x, y, w, c.Height + 18)

        Dim g As Graphics = e.Graphics
        ' The gradient runs from black at the top to gray at the bottom of the enlarged rectangle.
        Dim gb As New Drawing.Drawing2D.LinearGradientBrush(rect, Color.Black, Color.Gray, Drawing.Drawing2D.LinearGradientMode.Vertical)
        g.FillRectangle(gb, rect)

        Dim sb As New SolidBrush(c.ForeColor)
        Dim sf As New StringFormat
        sf.Alignment = StringAlignment.Near
        Dim rf As RectangleF
        ' For example, a control 30 pixels high with a form font 13 pixels high puts the text top
        ' at 15 - 6.5 = 8.5.
        rf = New RectangleF(0, (c.Height / 2) - (Me.Font.Height / 2), c.Width, c.Height)
        g.DrawString(c.Text, c.Font, sb, rf, sf)
        gb.Dispose()
        sb.Dispose()
        sf.Dispose()

    End Sub

    ''' <summary>
    ''' Prepares the chart for the selected security. It clears the points of both series, resets
    ''' zoom, sets which action buttons and notes show for currentDate and m_symbol, and rebuilds
    ''' the legend.
    ''' </summary>
    Friend Sub UpdateChartForSelection(ByVal currentDate As String, ByVal m_symbol As String)

        ChartView.Series(StringResources.LookupString(1014489148)).Points.Clear()
        ChartView.Series(StringResources.LookupString(1014483352)).Points.Clear()
        If FilterCombo.SelectedIndex < 0 Then
            ' With no chart type picked, index 0 is selected. Setting the index raises
            ' SelectedIndexChanged, which runs ApplyChartType.
            FilterCombo.SelectedIndex = 0
        End If

        ChartView.ChartAreas(StringResources.LookupString(1014489148)).AxisX.ScaleView.Zoomable = True
        ChartView.ChartAreas(StringResources.LookupString(1014489148)).AxisY.ScaleView.Zoomable = True
        ' ZoomReset(0) undoes every zoom level on both axes of both chart areas. Only the first
        ' area is made zoomable here.
        ChartView.ChartAreas(StringResources.LookupString(1014489148)).AxisX.ScaleView.ZoomReset(0)
        ChartView.ChartAreas(StringResources.LookupString(1014489148)).AxisY.ScaleView.ZoomReset(0)
        ChartView.ChartAreas(StringResources.LookupString(1014483352)).AxisX.ScaleView.ZoomReset(0)
        ChartView.ChartAreas(StringResources.LookupString(1014483352)).AxisY.ScaleView.ZoomReset(0)

        ' The vertical cursor moves in steps of 0.01.
        ChartView.ChartAreas(StringResources.LookupString(1014489148)).CursorY.Interval = 0.01

        ' For the current key, the two action buttons are enabled only when ChartMode equals the
        ' resource value or m_symbol is listed in Config.HistoricalSymbols. Label04 and Label51
        ' are shown exactly when the buttons are disabled. Any other date enables the buttons and
        ' hides the notes and the markers panel.
        If currentDate = Config.CurrentKey Then
            If Config.ChartMode = StringResources.LookupString(1014467629) Or System.Array.IndexOf(Config.HistoricalSymbols, m_symbol) >= 0 Then
                Me.ActionButtonOne.Enabled = True
                Me.ActionButtonSeven.Enabled = True
                Me.Label04.Visible = False
                Me.Label51.Visible = False
            Else
                Me.ActionButtonOne.Enabled = False
                Me.ActionButtonSeven.Enabled = False
                Me.Label04.Visible = True
                Me.Label51.Visible = True
            End If

            Me.showMarkersPanel.Visible = True

        Else
            Me.ActionButtonOne.Enabled = True
            Me.ActionButtonSeven.Enabled = True
            Me.Label04.Visible = False
            Me.Label51.Visible = False
            Me.showMarkersPanel.Visible = False
        End If

        ' Both chart areas use the same date format as the node tooltips.
        ChartView.ChartAreas(StringResources.LookupString(1014489148)).AxisX.LabelStyle.Format = StringResources.LookupString(1014487600)
        ChartView.ChartAreas(StringResources.LookupString(1014483352)).AxisX.LabelStyle.Format = StringResources.LookupString(1014487600)
        ResetLegend()


    End Sub

    Private Sub ChartTypeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilterCombo.SelectedIndexChanged
        ApplyChartType()


    End Sub

    Private Sub ApplyChartType()

        'Set the chart type of the primary series.
        ChartView.BeginInit()
        ' Two resource strings pick Stock and Candlestick for the primary series. Any other combo
        ' text, empty text included, gives a Line chart.
        If FilterCombo.Text = StringResources.LookupString(1014466216) Then
            ChartView.Series(StringResources.LookupString(1014489148)).ChartType = SeriesChartType.Stock
        Else
            If FilterCombo.Text = StringResources.LookupString(1014466226) Then
                ChartView.Series(StringResources.LookupString(1014489148)).ChartType = SeriesChartType.Candlestick
            Else
                ChartView.Series(StringResources.LookupString(1014489148)).ChartType = SeriesChartType.Line
            End If


        End If

        ' Sets one named custom property on the second series to a value from the resources.
        ChartView.Series(StringResources.LookupString(1014483352))(StringResources.LookupString(1014466239)) = StringResources.LookupString(1014466128)

        ' EndInit ends the BeginInit above, so the chart applies the changed type and property
        ' together.
        ChartView.EndInit()
    End Sub

    Private Sub ResetLegend()
        ' The custom items are cleared first, so repeated calls do not add extra legend entries,
        ' and index 0 below is always the red item added next.
        ChartView.Legends(StringResources.LookupString(1014490082)).CustomItems.Clear()
        ChartView.Legends(StringResources.LookupString(1014490082)).CustomItems.Add(New LegendItem(StringResources.LookupString(1014468179), Color.Red, String.Empty))

        'Adding legend items
        ChartView.Legends(StringResources.LookupString(1014490082)).CustomItems(0).Cells.Add(New LegendCell(LegendCellType.Text, StringResources.LookupString(1014469218), System.Drawing.ContentAlignment.MiddleLeft))
        ' The red item gets five cells: a text cell from the resources, an empty text cell, an
        ' image cell aligned right, and two more empty text cells.
        ChartView.Legends(StringResources.LookupString(1014490082)).CustomItems(0).Cells.Add(New LegendCell(LegendCellType.Text, String.Empty, System.Drawing.ContentAlignment.MiddleLeft))
        ChartView.Legends(StringResources.LookupString(1014490082)).CustomItems(0).Cells.Add(New LegendCell(LegendCellType.Image, String.Empty, System.Drawing.ContentAlignment.MiddleRight))
        ChartView.Legends(StringResources.LookupString(1014490082)).CustomItems(0).Cells.Add(New LegendCell(LegendCellType.Text, String.Empty, System.Drawing.ContentAlignment.MiddleRight))
        ChartView.Legends(StringResources.LookupString(1014490082)).CustomItems(0).Cells.Add(New LegendCell(LegendCellType.Text, String.Empty, System.Drawing.ContentAlignment.MiddleLeft))

    End Sub

#End Region
End Class
