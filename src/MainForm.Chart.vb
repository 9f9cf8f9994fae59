' Draws the selected tree node's price history into ChartView and decorates it. LoadNodeByIndex
' and LoadNodeByDate both pick the history from _cacheStore through the parent node's tag and load
' its bars. Each adds one point per kept bar to two series in step: high/low/open/close go to the
' first series and volume to the second. Each then calls MarkPointsFrom, which marks points whose
' day matches a Catalog entry, and UpdateLegendTrend, which fills the legend's first custom item
' from the last two points. Each finally clears the bars. The index-based marking relies on both
' series holding points at matching indexes.
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Drawing2D


Partial Friend NotInheritable Class MainForm
    Inherits Form

    ''' <summary>
    ''' Fills the legend's first custom item from the last two points of the price series: cell 0
    ''' holds the symbol and last date, cell 1 the last close, cell 2 a trend image, cell 3 the
    ''' change and cell 4 the percent change.
    ''' </summary>
    Private Sub UpdateLegendTrend(ByVal symbol As String)

        Dim previousClose, change As Decimal
        Dim lowValue, highValue, openValue As Single
        Dim lastDate As DateTime
        Dim lastClose, changePercent As Decimal
        Dim pointCount As Integer = CInt(ChartView.Series(StringResources.LookupString(1014489148)).Points.Count)
        ' With fewer than two points there is no previous close to compare against, so the legend
        ' is left unchanged.
        If pointCount < 2 Then Exit Sub
        ' YValues(3) holds the close and YValues(0..2) hold high, low and open, matching the order
        ' in which the loaders fill each point.
        previousClose = CDec(ChartView.Series(StringResources.LookupString(1014489148)).Points(pointCount - 2).YValues(3))
        lastClose = CDec(ChartView.Series(StringResources.LookupString(1014489148)).Points(pointCount - 1).YValues(3))

        openValue = CSng(ChartView.Series(StringResources.LookupString(1014489148)).Points(pointCount - 1).YValues(2))
        highValue = CSng(ChartView.Series(StringResources.LookupString(1014489148)).Points(pointCount - 1).YValues(0))
        lowValue = CSng(ChartView.Series(StringResources.LookupString(1014489148)).Points(pointCount - 1).YValues(1))
        ' Example: a previous close of 50 and a last close of 52 give a change of 2 and a percent
        ' of 2 / 50 * 100 = 4, which takes the positive branch below. A previous close of zero
        ' makes the Decimal division throw.
        change = lastClose - previousClose
        changePercent = change / previousClose * 100.0

        ' Stays empty for falling or flat values, because a negative number's own minus sign comes
        ' from ToString; only a rise gets the looked-up prefix.
        Dim sign As String = String.Empty


        ' Red, green or dark orange colours both change cells, and a matching trend image is
        ' chosen for cell 2, so all three cells always agree on direction.
        If changePercent < 0 Then
            ChartView.Legends(StringResources.LookupString(1014490082)).CustomItems(0).Cells(3).ForeColor = Color.Red
            ChartView.Legends(StringResources.LookupString(1014490082)).CustomItems(0).Cells(2).Image = Config.ImageFolder & StringResources.LookupString(1014466138)
            ChartView.Legends(StringResources.LookupString(1014490082)).CustomItems(0).Cells(4).ForeColor = Color.Red
        ElseIf changePercent > 0 Then
            sign = StringResources.LookupString(1014495995)
            ChartView.Legends(StringResources.LookupString(1014490082)).CustomItems(0).Cells(3).ForeColor = Color.Green
            ChartView.Legends(StringResources.LookupString(1014490082)).CustomItems(0).Cells(2).Image = Config.ImageFolder & StringResources.LookupString(1014466167)
            ChartView.Legends(StringResources.LookupString(1014490082)).CustomItems(0).Cells(4).ForeColor = Color.Green
        Else
            ChartView.Legends(StringResources.LookupString(1014490082)).CustomItems(0).Cells(3).ForeColor = Color.DarkOrange
            ChartView.Legends(StringResources.LookupString(1014490082)).CustomItems(0).Cells(2).Image = Config.ImageFolder & StringResources.LookupString(1014466066)
            ChartView.Legends(StringResources.LookupString(1014490082)).CustomItems(0).Cells(4).ForeColor = Color.DarkOrange
        End If


        ' The chart stores a DateTime X value as an OLE Automation date, so FromOADate turns it
        ' back into the last bar's date.
        lastDate = DateTime.FromOADate(ChartView.Series(StringResources.LookupString(1014489148)).Points(pointCount - 1).XValue)
        ChartView.Legends(StringResources.LookupString(1014490082)).CustomItems(0).Cells(0).Text = StringResources.LookupString(1014466099) & symbol & StringResources.LookupString(1014466099) & lastDate.ToString(StringResources.LookupString(1014468566)) & StringResources.LookupString(1014481655) & lastDate.ToString(StringResources.LookupString(1014487600))
        ChartView.Legends(StringResources.LookupString(1014490082)).CustomItems(0).Cells(1).Text = lastClose.ToString(StringResources.LookupString(1014497059))
        ChartView.Legends(StringResources.LookupString(1014490082)).CustomItems(0).Cells(3).Text = change.ToString(StringResources.LookupString(1014497083))
        ' The sign string set above goes just before the formatted percent, so only rises show an
        ' added prefix.
        ChartView.Legends(StringResources.LookupString(1014490082)).CustomItems(0).Cells(4).Text = StringResources.LookupString(1014465771) & sign & changePercent.ToString(StringResources.LookupString(1014497083)) & StringResources.LookupString(1014496976)

    End Sub

    ''' <summary>
    ''' Returns the catalog section for the symbol, creating and adding one first if none exists.
    ''' groupName is used only when a new section is created, and either way the returned section
    ''' comes from Catalog.Find, so callers get the stored instance.
    ''' </summary>
    Private Function GetOrAddSeriesEntry(ByVal symbol As String, ByVal groupName As String) As ConfigSection
        Dim section As ConfigSection
        If Catalog.Contains(symbol) = False Then
            Dim newSection As New ConfigSection(symbol, groupName)
            Catalog.Add(newSection)
            section = Catalog.Find(symbol)
        Else
            section = Catalog.Find(symbol)
        End If
        Return section
    End Function

    ''' <summary>
    ''' Decorates points whose X value falls on the same day as a catalog entry dated on or after
    ''' fromDay. It sets a marker image and appends tooltip text chosen by the entry's code. The
    ''' points argument is only read for matching, while writes go to the chart's series by the same
    ''' index, so callers must pass that series' own points.
    ''' </summary>
    Friend Sub MarkPointsFrom(ByVal symbol As String, ByVal groupName As String, ByVal fromDay As Integer, ByVal points As DataPointCollection)
        ' Marking is turned off entirely by this user setting.
        If My.Settings.showCorpActions_flag = False Then Exit Sub
        Dim pointIndex As Integer = 0
        Dim section As ConfigSection = GetOrAddSeriesEntry(symbol, groupName)
        Dim entry As AccountRecord
        Dim entryDay As Integer
        ' Carries the last matched index forward, so each entry is searched only from where the
        ' previous match was found. Entries must come in ascending date order, or an earlier-dated
        ' entry after a later one is not found.
        Dim startIndex As Integer = 0
        pointIndex = 0

        For Each entry In section.Entries
            ' CInt rounds the OA date to the nearest whole day, so a start time after noon counts
            ' as the following day.
            entryDay = CInt(entry.StartDate.ToOADate)
            If entryDay >= fromDay Then

                For pointIndex = startIndex To points.Count - 1
                    ' An exact match works only for points whose X value is a whole day, that is
                    ' bars stamped at midnight.
                    If points(pointIndex).XValue = entryDay Then
                        ' A default marker is set first; the code-specific lines below may replace
                        ' it with their own image.
                        ChartView.Series(StringResources.LookupString(1014489148)).Points(pointIndex).MarkerImage = Config.ImageFolder & StringResources.LookupString(1014469242)
                        ChartView.Series(StringResources.LookupString(1014489148)).Points(pointIndex).MarkerImageTransparentColor = Color.White
                        ' Tooltips are appended with &=, so several entries on the same day build
                        ' up one combined tooltip.
                        If entry.Code = StringResources.LookupString(1014466976) OrElse entry.Code = StringResources.LookupString(1014466986) OrElse entry.Code = StringResources.LookupString(1014466996) Then ChartView.Series(StringResources.LookupString(1014489148)).Points(pointIndex).ToolTip &= entry.Name & StringResources.LookupString(1014467691) & entry.Floor & StringResources.LookupString(1014496995) & entry.PercentPaid.ToString(StringResources.LookupString(1014497083)) & StringResources.LookupString(1014466110)
                        ' Besides swapping the marker image, this code also marks the volume
                        ' series point at the same index with a yellow triangle and its own
                        ' tooltip, which relies on both series having one point per bar.
                        If entry.Code = StringResources.LookupString(1014464968) Then ChartView.Series(StringResources.LookupString(1014489148)).Points(pointIndex).MarkerImage = Config.ImageFolder & StringResources.LookupString(1014469146) : ChartView.Series(StringResources.LookupString(1014489148)).Points(pointIndex).ToolTip &= entry.Name & StringResources.LookupString(1014467691) & MessageText.AdjustmentText & StringResources.LookupString(1014467621) & entry.Category & StringResources.LookupString(1014484596) : ChartView.Series(StringResources.LookupString(1014483352)).Points(pointIndex).MarkerStyle = MarkerStyle.Triangle : ChartView.Series(StringResources.LookupString(1014483352)).Points(pointIndex).MarkerColor = Color.Yellow : ChartView.Series(StringResources.LookupString(1014483352)).Points(pointIndex).ToolTip &= StringResources.LookupString(1014464978) & MessageText.AdjustmentText & StringResources.LookupString(1014467691) & entry.Adjustment & StringResources.LookupString(1014484596)
                        If entry.Code = StringResources.LookupString(1014464990) Then ChartView.Series(StringResources.LookupString(1014489148)).Points(pointIndex).MarkerImage = Config.ImageFolder & StringResources.LookupString(1014465000) : ChartView.Series(StringResources.LookupString(1014483352)).Points(pointIndex).MarkerImageTransparentColor = Color.White : ChartView.Series(StringResources.LookupString(1014489148)).Points(pointIndex).ToolTip &= entry.Name & StringResources.LookupString(1014467691) & MessageText.AdjustmentText & StringResources.LookupString(1014467621) & entry.Category & StringResources.LookupString(1014484596) : ChartView.Series(StringResources.LookupString(1014483352)).Points(pointIndex).MarkerStyle = MarkerStyle.Triangle : ChartView.Series(StringResources.LookupString(1014483352)).Points(pointIndex).MarkerColor = Color.Yellow : ChartView.Series(StringResources.LookupString(1014483352)).Points(pointIndex).ToolTip &= StringResources.LookupString(1014464978) & MessageText.AdjustmentText & StringResources.LookupString(1014467691) & entry.Adjustment & StringResources.LookupString(1014484596)
                        ' These two codes share one marker image but differ in tooltip text: one
                        ' shows floor and percent paid, the other the reference.
                        If entry.Code = StringResources.LookupString(1014464909) OrElse entry.Code = StringResources.LookupString(1014467006) Then
                            If entry.Code = StringResources.LookupString(1014467006) Then
                                ChartView.Series(StringResources.LookupString(1014489148)).Points(pointIndex).ToolTip &= entry.Name & StringResources.LookupString(1014467691) & entry.Floor & StringResources.LookupString(1014496995) & entry.PercentPaid.ToString(StringResources.LookupString(1014497083)) & StringResources.LookupString(1014466110)
                            Else
                                ChartView.Series(StringResources.LookupString(1014489148)).Points(pointIndex).ToolTip &= entry.Name & StringResources.LookupString(1014467691) & entry.Reference & StringResources.LookupString(1014484596)
                            End If
                            ChartView.Series(StringResources.LookupString(1014489148)).Points(pointIndex).MarkerImage = Config.ImageFolder & StringResources.LookupString(1014464919)
                        End If
                        If entry.Code = StringResources.LookupString(1014464957) OrElse entry.Code = StringResources.LookupString(1014464839) Then ChartView.Series(StringResources.LookupString(1014489148)).Points(pointIndex).ToolTip &= entry.Name & StringResources.LookupString(1014467691) & entry.Reference & StringResources.LookupString(1014484596) : ChartView.Series(StringResources.LookupString(1014489148)).Points(pointIndex).MarkerImage = Config.ImageFolder & StringResources.LookupString(1014464849)
                        If entry.Code = StringResources.LookupString(1014464881) Then ChartView.Series(StringResources.LookupString(1014489148)).Points(pointIndex).ToolTip &= entry.Name & StringResources.LookupString(1014467691) & entry.Reference & StringResources.LookupString(1014484596) : ChartView.Series(StringResources.LookupString(1014489148)).Points(pointIndex).MarkerImage = Config.ImageFolder & StringResources.LookupString(1014464891)
                        If entry.Code = StringResources.LookupString(1014464792) Then ChartView.Series(StringResources.LookupString(1014489148)).Points(pointIndex).ToolTip &= entry.Name & StringResources.LookupString(1014467691) & MessageText.CeilingText & StringResources.LookupString(1014467621) & entry.Ceiling & StringResources.LookupString(1014464802) : ChartView.Series(StringResources.LookupString(1014489148)).Points(pointIndex).MarkerImage = Config.ImageFolder & StringResources.LookupString(1014464811)
                        If entry.Code = StringResources.LookupString(1014464717) Then ChartView.Series(StringResources.LookupString(1014489148)).Points(pointIndex).ToolTip &= entry.Name & StringResources.LookupString(1014467691) & MessageText.CeilingText & StringResources.LookupString(1014467621) & entry.Ceiling & StringResources.LookupString(1014464727) & MessageText.LimitText & StringResources.LookupString(1014467621) & entry.Limit & StringResources.LookupString(1014484596) : ChartView.Series(StringResources.LookupString(1014489148)).Points(pointIndex).MarkerImage = Config.ImageFolder & StringResources.LookupString(1014464737)
                        If entry.Code = StringResources.LookupString(1014464646) OrElse entry.Code = StringResources.LookupString(1014464656) OrElse entry.Code = StringResources.LookupString(1014464666) OrElse entry.Code = StringResources.LookupString(1014464676) Then ChartView.Series(StringResources.LookupString(1014489148)).Points(pointIndex).ToolTip &= entry.Name & StringResources.LookupString(1014467691) & MessageText.CeilingText & StringResources.LookupString(1014467621) & entry.Ceiling & StringResources.LookupString(1014464727) & MessageText.LimitText & StringResources.LookupString(1014467621) & entry.Limit & StringResources.LookupString(1014467668) & entry.Reference & StringResources.LookupString(1014484596) : ChartView.Series(StringResources.LookupString(1014489148)).Points(pointIndex).MarkerImage = Config.ImageFolder & StringResources.LookupString(1014464686)

                        ' Keeping startIndex at the matched point rather than one past it lets a
                        ' second entry on the same day match the same point.
                        startIndex = pointIndex
                        Exit For
                    End If
                Next

            End If
        Next
    End Sub

    ''' <summary>
    ''' Draws the last barCount bars of the selected node's history, or all bars when barCount is 0
    ''' or larger than the record count. node is ByRef and receives the selected node, so the
    ''' caller's variable is overwritten.
    ''' </summary>
    Public Sub LoadNodeByIndex(ByRef node As TreeNode, ByVal barCount As Short)

        If NavigationTree.SelectedNode Is Nothing = False Then
            ' Tags containing one looked-up string or equal to another are skipped, so only the
            ' remaining node kinds load a chart.
            If InStr(CStr(NavigationTree.SelectedNode.Tag), StringResources.LookupString(1014468372)) = 0 AndAlso NavigationTree.SelectedNode.Tag <> StringResources.LookupString(1014468383) Then
                Dim cursorChanged As Boolean = False
                ' Switches to the wait cursor only if the cursor is currently the default, and the
                ' flag makes sure only a cursor changed here is restored at the end.
                If Me.Cursor = Cursors.Default Then Me.Cursor = Cursors.WaitCursor : cursorChanged = True
                node = NavigationTree.SelectedNode
                ' The parent tag is split by a separator: field 1 is the group name and field 2 is
                ' the index into _cacheStore. A non-numeric field 2 makes Convert.ToInt16 throw.
                Dim groupName As String = Split(CStr(node.Parent.Tag), StringResources.LookupString(1014484171))(1)
                Dim itemIndex As Integer = Convert.ToInt16(Split(CStr(node.Parent.Tag), StringResources.LookupString(1014484171))(2))

                ' The node's text names the history within the cache item. Bars are loaded in full
                ' here and released by ClearBars at the end.
                Dim history As PriceHistory = _cacheStore.GetItemAt(itemIndex).FindItemByName(node.Text)
                history.LoadAllBars()
                UpdateChartForSelection(groupName, node.Text)


                ' barCount and offset are Short, so these conversions hold only while the record
                ' count fits in a Short.
                If barCount > history.EstimateRecords Or barCount = 0 Then barCount = CShort(history.EstimateRecords)
                ' Example: 500 records with barCount 120 give offset 380, so the loop runs j from
                ' 0 to 119 and reads bars 380 to 499, the most recent ones.
                Dim offset As Short = CShort(history.EstimateRecords - barCount)

                If history.EstimateRecords > 0 Then

                    For j As Integer = 0 To history.EstimateRecords - 1 - offset
                        ' AddXY sets only the high as YValues(0), and the other values are then
                        ' written through Points(j). That addresses the new point only if the
                        ' series was empty before the loop.
                        ChartView.Series(StringResources.LookupString(1014489148)).Points.AddXY(history.GetBar(j + offset).Timestamp, history.GetBar(j + offset).HighPrice)
                        ChartView.Series(StringResources.LookupString(1014489148)).Points(j).YValues(1) = history.GetBar(j + offset).LowPrice
                        ChartView.Series(StringResources.LookupString(1014489148)).Points(j).YValues(2) = history.GetBar(j + offset).OpenPrice
                        ChartView.Series(StringResources.LookupString(1014489148)).Points(j).YValues(3) = history.GetBar(j + offset).ClosePrice
                        ' Sets two custom point properties by looked-up names and values, along
                        ' with the candle colours below; the date loader does not set these.
                        ChartView.Series(StringResources.LookupString(1014489148)).Points(j)(StringResources.LookupString(1014466820)) = StringResources.LookupString(1014466839)
                        ChartView.Series(StringResources.LookupString(1014489148)).Points(j)(StringResources.LookupString(1014466851)) = StringResources.LookupString(1014466872)
                        ChartView.Series(StringResources.LookupString(1014489148)).Points(j).Color = Color.DarkSlateGray
                        ChartView.Series(StringResources.LookupString(1014489148)).Points(j).BorderColor = Color.Black
                        ' The volume series gets one point per price point, keeping the indexes
                        ' aligned as MarkPointsFrom expects.
                        ChartView.Series(StringResources.LookupString(1014483352)).Points.AddXY(history.GetBar(j + offset).Timestamp, history.GetBar(j + offset).Volume)
                    Next

                End If

                If history.EstimateRecords > 0 Then
                    ' Marking starts from the day of the first bar shown, so entries older than
                    ' the visible range are ignored.
                    MarkPointsFrom(node.Text, groupName, CInt(history.GetBar(offset).GetTimestamp.ToOADate), ChartView.Series(StringResources.LookupString(1014489148)).Points)
                    UpdateLegendTrend(node.Text)
                End If


                ' Frees the loaded bars once the chart has its own copies of the values.
                history.ClearBars()

                If cursorChanged = True Then Me.Cursor = Cursors.Default
            End If
        End If

    End Sub

    ''' <summary>
    ''' Draws the bars of the selected node's history dated after fromDate, then marks and updates
    ''' the legend as LoadNodeByIndex does. It leaves the cursor and the point styling untouched.
    ''' </summary>
    Friend Sub LoadNodeByDate(ByRef node As TreeNode, ByVal fromDate As Date)

        If NavigationTree.SelectedNode Is Nothing = False Then
            If InStr(CStr(NavigationTree.SelectedNode.Tag), StringResources.LookupString(1014468372)) = 0 AndAlso NavigationTree.SelectedNode.Tag <> StringResources.LookupString(1014468383) Then

                ' CInt rounds to the nearest whole day, so a fromDate after noon moves the cutoff
                ' to the next day.
                Dim fromDay As Integer = CInt(fromDate.ToOADate)

                node = NavigationTree.SelectedNode
                Dim groupName As String = Split(CStr(node.Parent.Tag), StringResources.LookupString(1014484171))(1)
                Dim itemIndex As Integer = Convert.ToInt16(Split(CStr(node.Parent.Tag), StringResources.LookupString(1014484171))(2))

                Dim history As PriceHistory = _cacheStore.GetItemAt(itemIndex).FindItemByName(node.Text)
                history.LoadAllBars()
                UpdateChartForSelection(groupName, node.Text)

                ' pointIndex counts added points separately from barIndex, because skipped bars
                ' add no point and the two indexes drift apart.
                Dim pointIndex As Integer = 0
                Dim barIndex As Integer = 0
                If history.EstimateRecords > 0 Then

                    For barIndex = 0 To history.EstimateRecords - 1
                        ' The comparison is strict, so a bar stamped exactly at midnight on the
                        ' cutoff day is left out while later bars that day are kept. The filter
                        ' does not depend on bar order.
                        If history.GetBar(barIndex).Timestamp.ToOADate > fromDay Then
                            ChartView.Series(StringResources.LookupString(1014489148)).Points.AddXY(history.GetBar(barIndex).Timestamp, history.GetBar(barIndex).HighPrice)
                            ChartView.Series(StringResources.LookupString(1014489148)).Points(pointIndex).YValues(1) = history.GetBar(barIndex).LowPrice
                            ChartView.Series(StringResources.LookupString(1014489148)).Points(pointIndex).YValues(2) = history.GetBar(barIndex).OpenPrice
                            ChartView.Series(StringResources.LookupString(1014489148)).Points(pointIndex).YValues(3) = history.GetBar(barIndex).ClosePrice
                            ChartView.Series(StringResources.LookupString(1014483352)).Points.AddXY(history.GetBar(barIndex).Timestamp, history.GetBar(barIndex).Volume)
                            pointIndex += 1
                        End If
                    Next
                End If

                ' Runs even when no bar was added: with no points the marking loop matches
                ' nothing, and UpdateLegendTrend leaves the legend unchanged when there are fewer
                ' than two points.
                MarkPointsFrom(node.Text, groupName, fromDay, ChartView.Series(StringResources.LookupString(1014489148)).Points)
                UpdateLegendTrend(node.Text)

                ' Frees the loaded bars after drawing, as in LoadNodeByIndex.
                history.ClearBars()

            End If
        End If

    End Sub

End Class
