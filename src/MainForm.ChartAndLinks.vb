' Handles MainForm's chart tooltips and cursor readouts, the range buttons, the link and help
' commands, the welcome and setup dialogs, the embedded browsers and an update routine. Chart
' events feed the hit point or cursor position into tooltip and axis-label text. The range buttons
' and tree or tab changes reload the selected NavigationTree node through LoadNodeByIndex or
' RefreshNodeView. Browser navigation swaps the tab area for a full-size browser and records each
' new URL once in PendingText, and OnCloseAdClick reverses that layout. CheckRequiredFiles calls
' ApplyUpdate for a missing file, which starts a process and closes the form.
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.DataVisualization.Charting

Partial Friend Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the chart's hover text from the element under the mouse, and any exception here
    ''' becomes a message box instead of escaping the chart event.
    ''' </summary>
    Private Sub ShowChartTooltip(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataVisualization.Charting.ToolTipEventArgs) Handles ChartView.GetToolTipText
        Try
            With e
                Select Case .HitTestResult.ChartElementType
                    Case ChartElementType.Axis
                        .Text = .HitTestResult.Axis.Name
                    Case ChartElementType.DataPoint
                        ' A point with four Y values gets the multi-value text below, and any
                        ' other point gets only its date and first Y value. The DataPoint branches
                        ' append with += to the incoming text, while the other cases replace it.
                        If (.HitTestResult.Series.Points(.HitTestResult.PointIndex).YValues.Length = 4) Then
                            ' X values are OLE Automation dates, so FromOADate turns them back
                            ' into DateTime before formatting.
                            .Text += DateTime.FromOADate(.HitTestResult.Series.Points(.HitTestResult.PointIndex).XValue).ToString(StringResources.LookupString(1014487600)) & StringResources.LookupString(1014484596)
                            ' The labels do not follow index order: Color_C shows YValues(2),
                            ' Color_O shows YValues(0), Color_H shows YValues(1) and Color_L shows
                            ' YValues(3).
                            .Text += MessageText.Color_C_Text() & StringResources.LookupString(1014468162) & .HitTestResult.Series.Points(.HitTestResult.PointIndex).YValues(2).ToString(StringResources.LookupString(1014466888)) & StringResources.LookupString(1014484596)
                            .Text += MessageText.Color_O_Text() & StringResources.LookupString(1014468162) & .HitTestResult.Series.Points(.HitTestResult.PointIndex).YValues(0).ToString(StringResources.LookupString(1014466888)) & StringResources.LookupString(1014484596)
                            .Text += MessageText.Color_H_Text() & StringResources.LookupString(1014468162) & .HitTestResult.Series.Points(.HitTestResult.PointIndex).YValues(1).ToString(StringResources.LookupString(1014466888)) & StringResources.LookupString(1014484596)
                            .Text += MessageText.Color_L_Text() & StringResources.LookupString(1014468162) & .HitTestResult.Series.Points(.HitTestResult.PointIndex).YValues(3).ToString(StringResources.LookupString(1014466888)) & StringResources.LookupString(1014484596)
                            ' The first point has no predecessor, so the percent change is only
                            ' computed from index 1 on.
                            If (.HitTestResult.PointIndex > 0) Then
                                ' Percent change of YValues(3) against the previous point. For
                                ' example, 50 before and 55 now gives (55 - 50) / 50 * 100 = 10.
                                ' The Double result is narrowed to Single.
                                Dim dy As Single =
                                    (.HitTestResult.Series.Points(.HitTestResult.PointIndex).YValues(3) -
                                    .HitTestResult.Series.Points(.HitTestResult.PointIndex - 1).YValues(3)) /
                                    .HitTestResult.Series.Points(.HitTestResult.PointIndex - 1).YValues(3) * 100.0R
                                ' Positive changes use a different separator string than zero or
                                ' negative ones. Both use the same number format and suffix.
                                If (dy > 0) Then
                                    .Text += MessageText.Volume_Label_Text() & StringResources.LookupString(1014464593) & dy.ToString(StringResources.LookupString(1014497083)) & StringResources.LookupString(1014466968)
                                Else
                                    .Text += MessageText.Volume_Label_Text() & StringResources.LookupString(1014468162) & dy.ToString(StringResources.LookupString(1014497083)) & StringResources.LookupString(1014466968)
                                End If
                            Else
                                ' Index 0 gets a fixed text in place of a percentage.
                                .Text += MessageText.Volume_Label_Text() & StringResources.LookupString(1014464602)
                            End If
                        Else
                            .Text += DateTime.FromOADate(.HitTestResult.Series.Points(.HitTestResult.PointIndex).XValue).ToString(StringResources.LookupString(1014487600)) & StringResources.LookupString(1014484596)
                            .Text += MessageText.Price_Label_Text() & StringResources.LookupString(1014468162) & .HitTestResult.Series.Points(.HitTestResult.PointIndex).YValues(0).ToString(StringResources.LookupString(1014489749))
                        End If
                    Case ChartElementType.LegendArea
                        .Text = StringResources.LookupString(1014464613)
                    Case ChartElementType.LegendItem
                        .Text = StringResources.LookupString(1014464631)
                    Case ChartElementType.StripLines
                        .Text = StringResources.LookupString(1014464521)
                    Case ChartElementType.TickMarks
                        .Text = StringResources.LookupString(1014464539)
                    Case ChartElementType.Title
                        .Text = StringResources.LookupString(1014464556)
                End Select
            End With
        Catch ex As Exception
            MessageBox.Show(StringResources.LookupString(1014464568))
        End Try
    End Sub

    ''' <summary>
    ''' Stores the flag in user settings, and clears Catalog.Items when the box is checked.
    ''' </summary>
    Private Sub OnShowCorpActionsClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox01.CheckedChanged
        If CheckBox01.Checked Then
            My.Settings.showCorpActions_flag = True
            Catalog.Items = Nothing
        Else
            My.Settings.showCorpActions_flag = False
        End If
        ' In one view mode the chart is reloaded by replaying a range button. ActionButtonEight is
        ' the 500 handler and ActionButtonSeven the 0 handler.
        If GetViewMode() = StringResources.LookupString(1014484531) Then
            If Config.ChartStyle = StringResources.LookupString(1014481548) Then
                ActionButtonEight.PerformClick()
            Else
                ActionButtonSeven.PerformClick()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The eight range handlers differ only in the integer passed to LoadNodeByIndex with the
    ''' tree's current selection. Button numbers do not follow the integer order.
    ''' </summary>
    Private Sub OnRange10Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActionButtonSix.Click
        Dim node As TreeNode = NavigationTree.SelectedNode
        LoadNodeByIndex(node, 10)
    End Sub

    Private Sub OnRange23Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActionButtonFive.Click
        Dim node As TreeNode = NavigationTree.SelectedNode
        LoadNodeByIndex(node, 23)
    End Sub

    Private Sub OnRange68Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActionButtonFour.Click
        Dim node As TreeNode = NavigationTree.SelectedNode
        LoadNodeByIndex(node, 68)
    End Sub

    Private Sub OnRange138Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActionButtonThree.Click
        Dim node As TreeNode = NavigationTree.SelectedNode
        LoadNodeByIndex(node, 138)
    End Sub

    Private Sub OnRange250Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActionButtonTwo.Click
        Dim node As TreeNode = NavigationTree.SelectedNode
        LoadNodeByIndex(node, 250)
    End Sub

    Private Sub OnRange500Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActionButtonEight.Click
        Dim node As TreeNode = NavigationTree.SelectedNode
        LoadNodeByIndex(node, 500)
    End Sub

    Private Sub OnRange1250Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActionButtonOne.Click
        Dim node As TreeNode = NavigationTree.SelectedNode
        LoadNodeByIndex(node, 1250)
    End Sub

    Private Sub OnRange0Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActionButtonSeven.Click
        Dim node As TreeNode = NavigationTree.SelectedNode
        LoadNodeByIndex(node, 0)
    End Sub

    Private Sub OnAboutClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemTwentyTwo.Click, aboutAppItem.Click
        ' ShowDialog does not dispose the form on close, so it is disposed explicitly after the
        ' modal call returns.
        Dim about As New AboutForm
        about.ShowDialog()
        about.Dispose()
    End Sub

    Private Sub OnVersionInfoClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label03.Click
        MessageBox.Show(MessageText.Version_Info_Text(), Config.ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Each link command is told apart by comparing sender by reference.
    ''' </summary>
    Private Sub OnLinkClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles privacyPolicyItem.Click, termsOfServiceItem.Click, userAccountItem.Click, yahooEodItem.Click, appWebsiteItem.Click, HomeLabel.Click
        ' The privacy, terms and account items all open Config.HelpAddress.
        If sender Is privacyPolicyItem Then
            Process.Start(Config.HelpAddress)
        ElseIf sender Is termsOfServiceItem Then
            Process.Start(Config.HelpAddress)
        ElseIf sender Is userAccountItem Then
            Process.Start(Config.HelpAddress)
        ElseIf sender Is yahooEodItem Then
            Process.Start(StringResources.LookupString(1014465491))
        Else
            Process.Start(Config.HomeAddress)
        End If
    End Sub

    Private Sub MainForm_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The splash form is hidden first so the welcome dialog is not covered by it.
        My.Forms.SplashForm.Hide()
        ' The welcome dialog only appears on startup when HasChanges is set. Setting
        ' _closeRequested in it makes ToolButtonOne's click handler run before the dialog is
        ' disposed.
        If HasChanges Then
            Dim welcome As New WelcomeForm
            welcome.ShowDialog()
            If welcome._closeRequested Then
                ToolButtonOne.PerformClick()
            End If
            welcome.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the startup welcome, but without the HasChanges gate.
    ''' </summary>
    Private Sub OnShowWelcomeClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles showWelcomeItem.Click
        Dim welcome As New WelcomeForm
        welcome.ShowDialog()
        If welcome._closeRequested Then
            ToolButtonOne.PerformClick()
        End If
        welcome.Dispose()
    End Sub

    Private Sub OnDataServerClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eodServerItem.Click
        ' Uses the My.Forms default instance, so it is shown modally and not disposed here.
        My.Forms.DataServerDialog.ShowDialog()
    End Sub

    Private Sub OnChartCursorPositionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataVisualization.Charting.CursorEventArgs) Handles ChartView.CursorPositionChanged
        UpdateAxisLabels(e.Axis, e.NewPosition)
    End Sub

    Private Sub UpdateAxisLabels(ByVal e As System.Windows.Forms.DataVisualization.Charting.Axis, ByVal NewPosition As Double)
        ' The chart reports NaN when the cursor has no position, and that must not reach
        ' FromOADate or the labels.
        If Double.IsNaN(NewPosition) Then Exit Sub 'Ignore invalid value
        ' X positions are OLE Automation dates. Any other axis is treated as a value axis, and its
        ' text goes to both the overlay label and the status bar label.
        If e.AxisName = AxisName.X Then
            'Update date
            Dim myDate As Date = Date.FromOADate(NewPosition)
            xAxisLabel.Text = myDate.ToShortDateString
            statusXAxisLabel.Text = myDate.ToShortDateString
        Else
            yAxisLabel.Text = NewPosition.ToString(StringResources.LookupString(1014497059))
            statusYAxisLabel.Text = NewPosition.ToString(StringResources.LookupString(1014497059))
        End If

    End Sub

    ''' <summary>
    ''' Path.Combine with an empty first part returns the file name unchanged, so each name is
    ''' checked relative to the current working directory. It returns True in every path. A missing
    ''' file leads to ApplyUpdate, which closes the form.
    ''' </summary>
    Friend Function CheckRequiredFiles() As Boolean
        Dim sysFolder As String = String.Empty
        Dim temps As String() = {StringResources.LookupString(1014465522)}
        Dim tempitem As String
        For Each tempitem In temps
            If Not File.Exists(Path.Combine(sysFolder, tempitem)) Then
                MessageBox.Show(StringResources.LookupString(1014497265) & tempitem & StringResources.LookupString(1014465419), StringResources.LookupString(1014485551), MessageBoxButtons.OK, MessageBoxIcon.Error)
                ApplyUpdate()
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' The steps below run in order: patch a file if present, move the version folder aside, delete
    ''' and write marker files, start myPath, then close the form. It returns True in every path.
    ''' </summary>
    Friend Function ApplyUpdate() As Boolean
        Dim batchName As String = StringResources.LookupString(1014494840)
        Dim myPath As String = StringResources.LookupString(1014494728) & batchName & StringResources.LookupString(1014494738)
        Dim batchFile As String = myPath & StringResources.LookupString(1014494749)

        ' The file is rewritten only when it exists and the Replace result is not Nothing.
        ' Otherwise the user gets a message and the remaining steps still run.
        If File.Exists(batchFile) Then
            Dim myText As String = FileHelper.ReadFile(batchFile, True, True)
            myText = Replace(myText, StringResources.LookupString(1014465469), StringResources.LookupString(1014465365))
            If Not (myText Is Nothing) Then FileHelper.WriteFile(batchFile, myText)
        Else
            MessageBox.Show(StringResources.LookupString(1014465388))
        End If

        If Directory.Exists(StringResources.LookupString(1014494728) & Application.ProductVersion) Then
            ' Counts up from 0 until no directory exists for the probed name, then uses that
            ' number in the rename target.
            Dim mysubdirectoryversion As Byte = 0
            While Directory.Exists(StringResources.LookupString(1014465303) & mysubdirectoryversion)
                mysubdirectoryversion = mysubdirectoryversion + 1
            End While
            FileIO.FileSystem.RenameDirectory(StringResources.LookupString(1014494728) & Application.ProductVersion, StringResources.LookupString(1014465319) & mysubdirectoryversion)
        End If

        ' File.Delete does not throw when the file is absent, so this step needs no existence
        ' check.
        File.Delete(StringResources.LookupString(1014465332))

        FileHelper.WriteFile(StringResources.LookupString(1014465233), StringResources.LookupString(1014465259))

        ' The process is started before the form closes. IsInitialized is set just before Close.
        Process.Start(myPath)

        IsInitialized = True
        Close()

        Return True
    End Function

    Private Sub OnHelpCenterClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SplitButton02.ButtonClick, MenuItem13.Click, helpCenterTopItem.Click
        Try
            ' Process.Start with an address opens it through the shell. A failure is shown with
            ' the full exception text instead of propagating.
            Process.Start(StringResources.LookupString(1014487244))
        Catch ex As Exception
            MessageBox.Show(StringResources.LookupString(1014465278) & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Loads adWebBrowser with a query built from path, the server address, the encrypted UserKey,
    ''' name and QIDS, in that fixed order.
    ''' </summary>
    Private Sub NavigateToHtml(ByVal path As String, ByVal name As String, ByVal QIDS As String)
        Dim cipher As New RijndaelCipher(16)
        adWebBrowser.Navigate(path & StringResources.LookupString(1014485711) & Config.ServerAddress & StringResources.LookupString(1014465196) & cipher.Encrypt(Config.UserKey) & StringResources.LookupString(1014465208) & name & StringResources.LookupString(1014465095) & QIDS)
    End Sub

    Private Sub OnSelectionOrTabChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NavigationTree.AfterSelect, MainTabs.SelectedIndexChanged
        ' AndAlso binds tighter than OrElse, so this runs on tab 0 always, and on tab 1 only while
        ' DataGrid has no rows.
        If MainTabs.SelectedIndex = 0 OrElse MainTabs.SelectedIndex = 1 AndAlso DataGrid.RowCount = 0 Then
            Dim cursorChanged As Boolean = False
            ' The wait cursor is only set over the default cursor, but the cursor is reset to
            ' Default at the end in every case.
            If Me.Cursor = Cursors.Default Then
                Me.Cursor = Cursors.WaitCursor
                cursorChanged = True
            End If
            ' On the chart tab in one view mode, the legend's custom items are rebuilt as a single
            ' red item with one text cell. Clearing them first stops items from piling up on
            ' repeated selections.
            If MainTabs.SelectedIndex = 0 AndAlso GetViewMode() = StringResources.LookupString(1014484531) Then
                ChartView.Legends(StringResources.LookupString(1014490082)).CustomItems.Clear()
                ChartView.Legends(StringResources.LookupString(1014490082)).CustomItems.Add(New LegendItem(StringResources.LookupString(1014468179), Color.Red, String.Empty))
                ChartView.Legends(StringResources.LookupString(1014490082)).CustomItems(0).Cells.Add(New LegendCell(LegendCellType.Text, StringResources.LookupString(1014465108), ContentAlignment.MiddleLeft))
            End If
            ' DoEvents lets the wait cursor and legend repaint before the possibly slow
            ' RefreshNodeView call.
            Application.DoEvents()
            Dim node As TreeNode = NavigationTree.SelectedNode
            RefreshNodeView(node)
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Shared painter for both axis labels: a vertical black-to-gray gradient, then the label text
    ''' drawn right-aligned.
    ''' </summary>
    Private Sub OnAxisLabelPaint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles yAxisLabel.Paint, xAxisLabel.Paint

        Dim rect As Rectangle
        Dim label As System.Windows.Forms.Control
        Dim tBrush As SolidBrush
        Dim g As Graphics
        Dim LabelPosition As RectangleF
        Dim stringFormat As StringFormat
        Dim gradientBrush As LinearGradientBrush

        ' The gradient spans the whole label, whatever part of it is repainted, with 18 extra
        ' pixels of height.
        label = CType(sender, Control)
        rect = New Rectangle(0, 0, label.Width, label.Height + 18)

        g = e.Graphics
        gradientBrush = New LinearGradientBrush(rect, Color.Black, Color.Gray, LinearGradientMode.Vertical)
        g.FillRectangle(gradientBrush, rect)

        tBrush = New SolidBrush(label.ForeColor)
        stringFormat = New StringFormat

        stringFormat.Alignment = StringAlignment.Far

        ' Vertical centring uses the form's Font.Height. For example, a label 20 high with a font
        ' height of 12 starts the text at 10 - 6 = 4.
        LabelPosition = New RectangleF(0, label.Height / 2 - Font.Height / 2, label.Width, label.Height)
        g.DrawString(label.Text, label.Font, tBrush, LabelPosition, stringFormat)

        ' The brushes and StringFormat are created on every paint, so they are disposed before
        ' returning.
        gradientBrush.Dispose() 'cleanup gui resources
        tBrush.Dispose()
        stringFormat.Dispose()

    End Sub

    ''' <summary>
    ''' Undoes OnBrowserNavigated's layout switch: the tabs come back, the browser and its close
    ''' button are hidden, and the detail panel expands. Dock is left as it was set.
    ''' </summary>
    Private Sub OnCloseAdClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button04.Click
        MainTabs.Visible = True
        adWebBrowser.Visible = False
        Button04.Visible = False

        adWebBrowser.ScrollBarsEnabled = False
        DetailSplitter.Panel2Collapsed = False
    End Sub

    Private Sub OnSearchKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ToolTextBox.KeyDown
        ' Only Return runs the search. Other keys leave the box and tree alone.
        If (e.KeyCode = Keys.Return) Then
            Dim myStr As String
            myStr = Trim(ToolTextBox.Text)
            ' When the separator string is present, the search key is the text through the
            ' separator's first character. For example, with the separator at index 4 the key is
            ' the first 5 characters, and the box keeps everything from index 7 on after the
            ' uppercased key and separator.
            If ToolTextBox.Text.IndexOf(StringResources.LookupString(1014492795)) >= 0 Then
                myStr = Trim(ToolTextBox.Text.Substring(0, ToolTextBox.Text.IndexOf(StringResources.LookupString(1014492795)) + 1))
                ToolTextBox.Text = myStr.ToUpper & StringResources.LookupString(1014492795) & ToolTextBox.Text.Substring(ToolTextBox.Text.IndexOf(StringResources.LookupString(1014492795)) + 3, ToolTextBox.Text.Length - ToolTextBox.Text.IndexOf(StringResources.LookupString(1014492795)) - 3)
            Else
                ToolTextBox.Text = myStr.ToUpper
            End If
            ' FindNode gets myStr before uppercasing; ToUpper only changes what the box shows. A
            ' changed selection raises AfterSelect, which runs OnSelectionOrTabChanged.
            NavigationTree.SelectedNode = FileHelper.FindNode(myStr, NavigationTree.Nodes)

            NavigationTree.Select()
        End If
    End Sub

    Private Sub OnSearchBoxEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolTextBox.Enter
        ' SelectAll is queued with BeginInvoke so it runs after the focus change has finished.
        ' Otherwise a mouse click could reset the selection right after it.
        Me.BeginInvoke(New Action(Sub() ToolTextBox.SelectAll()))
    End Sub

    Private Sub OnBrowserNavigated(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles adWebBrowser.Navigated
        ' Pages whose URL lacks the marker take over the window: the tabs are hidden, the browser
        ' fills the form and the detail panel collapses.
        If e.Url.ToString.IndexOf(StringResources.LookupString(1014465125)) = -1 Then
            MainTabs.Visible = False
            adWebBrowser.Dock = DockStyle.Fill
            Button04.Visible = True
            adWebBrowser.ScrollBarsEnabled = True
            DetailSplitter.Panel2Collapsed = True
            ' The IndexOf check keeps each URL from being appended to PendingText more than once.
            If PendingText.IndexOf(e.Url.ToString) = -1 Then
                PendingText = PendingText & StringResources.LookupString(1014465024) & e.Url.ToString & StringResources.LookupString(1014468196)
            End If
        End If
    End Sub

    Private Sub OnBrowserNavigatedRecordUrl(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles WebBrowser02.Navigated
        ' Same recording rule as OnBrowserNavigated, but for WebBrowser02 and with its own marker
        ' and prefix.
        If e.Url.ToString.IndexOf(StringResources.LookupString(1014465044)) = -1 AndAlso PendingText.IndexOf(e.Url.ToString) = -1 Then
            PendingText = PendingText & StringResources.LookupString(1014465082) & e.Url.ToString & StringResources.LookupString(1014468196)
        End If
    End Sub

    Private Sub OnOpenWebsiteClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox05.Click
        Try
            ' The account name and product code are placed into the address between fixed pieces.
            ' The support handler below uses the same middle piece.
            Process.Start(StringResources.LookupString(1014494954) & Config.AccountName & StringResources.LookupString(1014494893) & Config.ProductCode)
        Catch ex As Exception
            MessageBox.Show(StringResources.LookupString(1014494794) & ex.ToString)
        End Try
    End Sub

    Friend Sub ShowSetupDialog()
        ' Config's dialog fields are filled before LicenseDialog is created. DialogValue is reset
        ' to DefaultDialogValue on every call.
        Config.DialogTitle = StringResources.LookupString(1014480334)
        Config.DialogPrompt = StringResources.LookupString(1014494987)
        Config.DialogValue = Config.DefaultDialogValue
        Dim dialog As New LicenseDialog
        dialog.ShowDialog()
        dialog.Dispose()
    End Sub

    Private Sub OnOpenSupportClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click, contactUsItem.Click
        Try
            ' A failure to open the address is shown with the full exception text instead of
            ' propagating.
            Process.Start(StringResources.LookupString(1014480344) & Config.AccountName & StringResources.LookupString(1014494893) & Config.ProductCode)
        Catch ex As Exception
            MessageBox.Show(StringResources.LookupString(1014480284) & ex.ToString)
        End Try
    End Sub

    Private Sub OnCloseBasicChartAdClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button05.Click
        ' WebBrowser03 is sent to a fixed address before Panel01 is hidden.
        WebBrowser03.Navigate(StringResources.LookupString(1014480201))
        Panel01.Visible = False
    End Sub

End Class
