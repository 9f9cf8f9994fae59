Imports System.ComponentModel
Imports System.Windows.Forms.DataVisualization.Charting

' The views and links of the main window, each fired through its control's own event behind the check.
Public Class ViewTests

    Private Shared Function Id(n As Integer) As String
        Return StringResources.LookupString(n)
    End Function

    ' Adds daily closes from 4 March 2024 and returns the area's rectangle as the chart draws it.
    Private Shared Function Area(chart As Chart, name As Integer, ParamArray closes As Integer()) As RectangleF
        For i As Integer = 0 To closes.Length - 1
            chart.Series(Id(name)).Points.AddXY(#3/4/2024#.AddDays(i), 1, 2, 3, closes(i))
        Next
        Return CType(CallPrivate(chart, "AreaRect", chart.ChartAreas(Id(name))), RectangleF)
    End Function

    ' Runs body on the main form as the start behind the check leaves it.
    Private Shared Sub Run(body As Action(Of MainForm))
        RunSta(Sub() body(Open()))
    End Sub

    ' The tooltip text the form gives when the mouse rests at (x, y).
    Private Shared Function TipAt(chart As Chart, x As Single, y As Single) As String
        Dim text As String = Nothing
        Dim keep As EventHandler(Of ToolTipEventArgs) = Sub(s, e) text = e.Text
        AddHandler chart.GetToolTipText, keep
        CallPrivate(chart, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, CInt(x), CInt(y), 0))
        RemoveHandler chart.GetToolTipText, keep
        Return text
    End Function

    ' The start applies the saved chart type, flag and size and reads back the saved server.
    <Fact>
    Public Sub StartAppliesTheSavedView()
        RunSta(Sub()
            My.Settings.chartType = 1
            My.Settings.showCorpActions_flag = True
            My.Settings.SD_Form_maximized = False
            My.Settings.formResized = True
            My.Settings.SD_Form_width = 900
            My.Forms.MainForm.FooterText = Id(1014485036)
            Try
                Dim form As MainForm = Open()
                Dim chart As Chart = ChartView(form)
                Assert.Equal({Id(1014485551) & "|" & Id(1014467757)}, StartBoxes)
                Assert.Equal(0, form.DataGrid.RowCount + form.FooterGrid.RowCount + chart.Series(Id(1014489148)).Points.Count + chart.Series(Id(1014483352)).Points.Count)
                Assert.Equal(Id(1014469218), chart.Legends(Id(1014490082)).CustomItems(0).Cells(0).Text)
                Assert.NotNull(form.PictureBox03.Image)
                Assert.NotNull(form.PictureBox04.Image)
                Assert.Equal(SeriesChartType.Candlestick, chart.Series(Id(1014489148)).ChartType)
                Assert.True(form.CheckBox01.Checked)
                Assert.Equal(900, form.Width)
                Assert.Equal(Id(1014485036), form.FooterText)
            Finally
                My.Settings.Reload()
            End Try
        End Sub)
    End Sub

    ' Each item of the chart-type combo sets the price series' type.
    <Fact>
    Public Sub ChartTypeFollowsTheCombo()
        Run(Sub(form)
            Dim price As Series = ChartView(form).Series(Id(1014489148))
            FilterCombo(form).SelectedIndex = 1
            Assert.Equal(SeriesChartType.Candlestick, price.ChartType)
            FilterCombo(form).SelectedIndex = 0
            Assert.Equal(SeriesChartType.Stock, price.ChartType)
            Assert.Equal(Id(1014466128), ChartView(form).Series(Id(1014483352))(Id(1014466239)))
        End Sub)
    End Sub

    ' A saved chart type past the two items throws where MainForm_Load's comment says it does.
    <Fact>
    Public Sub SavedChartTypePastTheItemsThrows()
        RunSta(Sub()
            My.Settings.chartType = 2
            Try
                Assert.Throws(Of ArgumentOutOfRangeException)(Function() Open())
            Finally
                My.Settings.Reload()
            End Try
        End Sub)
    End Sub

    ' The tooltip on a rising point, a click without points (ignored), then a click on one.
    <Fact>
    Public Sub ChartReadOuts()
        Run(Sub(form)
            Dim chart As Chart = ChartView(form)
            Dim r As RectangleF = Area(chart, 1014489148)
            CallPrivate(chart, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, CInt(r.Left + r.Width / 4), CInt(r.Top + 1), 0))
            Assert.Equal("", form.xAxisLabel.Text & form.yAxisLabel.Text)
            Area(chart, 1014489148, 10, 20, 15, 12, 11)
            Assert.Contains(MessageText.Volume_Label_Text & Id(1014464593), TipAt(chart, r.Left + r.Width / 4, r.Top + 1))
            Dim moved As New List(Of CursorEventArgs)
            AddHandler chart.CursorPositionChanged, Sub(s, e) moved.Add(e)
            CallPrivate(chart, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, CInt(Math.Ceiling(r.Left + r.Width / 4)), CInt(r.Top + 1), 0))
            Assert.Equal(#3/5/2024#.ToShortDateString(), form.xAxisLabel.Text)
            Assert.Equal(form.xAxisLabel.Text, form.statusXAxisLabel.Text)
            Assert.Equal(moved(1).NewPosition.ToString(Id(1014497059)), form.yAxisLabel.Text)
            Assert.Equal(form.yAxisLabel.Text, form.statusYAxisLabel.Text)
            Using image As New Bitmap(100, 24), g As Graphics = Graphics.FromImage(image)
                CallPrivate(form.yAxisLabel, "OnPaint", New PaintEventArgs(g, New Rectangle(0, 0, 100, 24)))
                Assert.InRange(CInt(image.GetPixel(0, 0).R), 0, 15)
            End Using
        End Sub)
    End Sub

    ' ShowChartTooltip's other cases: a falling close, an axis, a one-value point, a first point.
    <Fact>
    Public Sub ChartTooltipCases()
        Run(Sub(form)
            Dim chart As Chart = ChartView(form)
            Dim r As RectangleF = Area(chart, 1014489148, 10, 20, 15, 12, 11)
            Assert.Contains(MessageText.Volume_Label_Text & Id(1014468162), TipAt(chart, r.Left + r.Width / 2, r.Top + r.Height / 2))
            Assert.Equal(AxisName.X.ToString(), TipAt(chart, r.Left + r.Width / 2, r.Bottom))
            Dim v As RectangleF = Area(chart, 1014483352)
            chart.Series(Id(1014483352)).Points.AddXY(#3/4/2024#, 100)
            Assert.Contains(MessageText.Price_Label_Text & Id(1014468162), TipAt(chart, v.Left + v.Width / 2, v.Top + v.Height / 2))
            chart.Series(Id(1014489148)).Points.Clear()
            Area(chart, 1014489148, 10)
            Assert.EndsWith(MessageText.Volume_Label_Text & Id(1014464602), TipAt(chart, r.Left + r.Width / 2, r.Top + r.Height / 2))
        End Sub)
    End Sub

    ' Ten values from 1 to 30 in a new line series; a second click gives that series new
    ' values and adds none.
    <Fact>
    Public Sub RandomSeries()
        Run(Sub(form)
            Dim chart As Chart = ChartView(form)
            form.TabControl01.SelectedTab = form.TabPage02
            form.Button01.PerformClick()
            Dim added As Series = chart.Series(Id(1014466190))
            Assert.Same(added, chart.Series(2))
            Assert.Equal(SeriesChartType.Line, added.ChartType)
            Assert.Equal(10, added.Points.Count)
            Assert.All(Enumerable.Range(0, 10), Sub(i) Assert.InRange(added.Points(i).YValues(0), 1, 30))
            form.Button01.PerformClick()
            Assert.Equal(3, chart.Series.Count)
            Assert.Same(added, chart.Series(2))
            Assert.Equal(10, added.Points.Count)
        End Sub)
    End Sub

    ' Copying an empty log leaves the clipboard; a log is copied line by line, then cleared.
    <Fact>
    Public Sub LogPanel()
        Run(Sub(form)
            form.TabControl01.SelectedTab = form.TabPage02
            Clipboard.SetText("kept")
            form.Button02.PerformClick()
            Assert.Equal("kept", Clipboard.GetText())
            form.AppendLog("a")
            form.AppendLog("b")
            Assert.Equal(1, form.ItemList.SelectedIndex)
            form.Button02.PerformClick()
            Assert.Equal("a" & Id(1014466297) & "b" & Id(1014466297), Clipboard.GetText())
            form.Button03.PerformClick()
            Assert.Equal(0, form.ItemList.Items.Count)
        End Sub)
    End Sub

    ' Help, about (menu and help-topic item) and the version box.
    <Fact>
    Public Sub HelpAboutAndVersion()
        Run(Sub(form)
            Dim ok As Action(Of Form) = Press(DialogResult.OK)
            Using answers As New Answers(ok, ok, ok, ok)
                form.MenuItemTwenty.PerformClick()
                form.MenuItemTwentyTwo.PerformClick()
                form.aboutAppItem.PerformClick()
                CallPrivate(form.Label03, "OnClick", EventArgs.Empty)
                Assert.Equal({"Help|", "About|", "About|", form.Config.ProductTitle & "|" & MessageText.Version_Info_Text}, answers.Seen)
            End Using
        End Sub)
    End Sub

    ' Help, website and support show their own box when the address (a number) cannot
    ' open; the help and home addresses (unset) and the fixed one fail out of the click.
    <Fact>
    Public Sub WebLinks()
        Run(Sub(form)
            Dim ok As Action(Of Form) = Press(DialogResult.OK)
            Using answers As New Answers(ok, ok, ok)
                form.SplitButton02.PerformButtonClick()
                CallPrivate(form.PictureBox05, "OnClick", EventArgs.Empty)
                form.MenuItem12.PerformClick()
                Dim boxes As Integer() = {1014465278, 1014494794, 1014480284}
                Assert.Equal(3, answers.Seen.Count)
                Assert.All(Enumerable.Range(0, 3), Sub(i) Assert.StartsWith("|" & Id(boxes(i)) & GetType(Win32Exception).FullName, answers.Seen(i)))
            End Using
            Assert.Throws(Of InvalidOperationException)(Sub() form.privacyPolicyItem.PerformClick())
            Assert.Throws(Of InvalidOperationException)(Sub() form.HomeLabel.PerformClick())
            Assert.Throws(Of Win32Exception)(Sub() form.yahooEodItem.PerformClick())
            form.Button05.PerformClick()
            Assert.False(form.Panel01.Visible)
        End Sub)
    End Sub

    ' A page without the marker takes the full-page layout and is recorded once, the other
    ' browser records with its prefix, Button04 undoes the layout, a marked page leaves it. Mono's
    ' WebBrowser navigates nowhere here, so Navigated is raised as a page would raise it.
    <Fact>
    Public Sub EmbeddedPages()
        Run(Sub(form)
            Dim page As New Uri("file:///tmp/page"), other As New Uri("file:///tmp/other")
            For Each browser As WebBrowser In {form.adWebBrowser, form.adWebBrowser, form.WebBrowser02}
                CallPrivate(browser, "OnNavigated", New WebBrowserNavigatedEventArgs(If(browser Is form.adWebBrowser, page, other)))
            Next
            Assert.False(form.MainTabs.Visible)
            Assert.True(form.DetailSplitter.Panel2Collapsed)
            Assert.Equal(DockStyle.Fill, form.adWebBrowser.Dock)
            Assert.Equal(Id(1014465024) & page.ToString() & Id(1014468196) & Id(1014465082) & other.ToString() & Id(1014468196), form.PendingText)
            form.Button04.PerformClick()
            Assert.True(form.MainTabs.Visible)
            Assert.False(form.adWebBrowser.Visible Or form.Button04.Visible Or form.DetailSplitter.Panel2Collapsed)
            CallPrivate(form.adWebBrowser, "OnNavigated", New WebBrowserNavigatedEventArgs(New Uri("file:///tmp/" & Id(1014465125))))
            Assert.True(form.MainTabs.Visible)
        End Sub)
    End Sub

    ' The licence dialog shows Config's title, prompt and value; the check still refuses.
    <Fact>
    Public Sub LicenceDialogShowsConfigTexts()
        Run(Sub(form)
            form.Config.DefaultDialogValue = "v"
            Dim shown As String = Nothing
            Using answers As New Answers(Sub(box)
                                             shown = CType(box, LicenseDialog).PromptLabel.Text & "|" & CType(box, LicenseDialog).ValueTextBox.Text
                                             Press(DialogResult.OK)(box)
                                         End Sub)
                form.ShowSetupDialog()
                Assert.Equal({Id(1014480334) & "|"}, answers.Seen)
            End Using
            Assert.Equal(Id(1014494987) & "|v", shown)
            Assert.True(form.Config.IsExpired Or Not form.Config.IsValid)
        End Sub)
    End Sub

    ' Corporate-action markers with the box on: the entries' request fails at its hidden server
    ' address, LoadEntries gets the fallback text and says so; the section then holds no entries,
    ' so marking reads none (Entries left Nothing made the loop throw).
    <Fact>
    Public Sub CorporateActionsWithoutAReplyMarkNothing()
        Run(Sub(form)
            form.CheckBox01.Checked = True
            Try
                Using answers As New Answers(Press(DialogResult.OK), Press(DialogResult.OK))
                    form.MarkPointsFrom("S", Id(1014483309), 0, ChartView(form).Series(Id(1014489148)).Points)
                    Assert.Equal("|Keine Echtzeitdaten!", answers.Seen.Last())
                End Using
                Assert.Empty(form.Catalog.Find("S").Entries)
            Finally
                My.Settings.Reload()
            End Try
        End Sub)
    End Sub
End Class
