' Shows one price history from the navigation tree, either as grid rows or as chart points that
' carry four price values plus a volume point, and fills the header, trend and footer labels from
' it. It also writes histories to text files, either one at a time or for the whole tree, and
' creates or adds portfolio folders. Folder nodes in NavigationTree and jobs in _cacheStore are
' kept in the same order. A folder node's Tag holds its job index, and each child node is matched
' to a job item by position or by name. Each history is loaded with LoadAllBars before its bars
' are read and released with ClearBars afterwards, so its bars are held only for one display or
' export. New folders get their type and flag from NewFolderForm, and these decide the node Tag,
' the job mode and the node icon.
Imports System.IO

Partial Friend NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' node is ByRef and is overwritten with the selected node, so the caller's variable changes
    ''' too. The early exit means only a security child is shown, which guarantees node.Parent
    ''' exists for the Tag parsing below.
    ''' </summary>
    Public Sub RefreshNodeView(ByRef node As System.Windows.Forms.TreeNode)
        If GetViewMode() <> StringResources.LookupString(1014484531) Then Exit Sub
        node = NavigationTree.SelectedNode
        DataGrid.SelectAll()
        DataGrid.ClearSelection()
        ' Rows from the previous selection are dropped before refilling, because rows are later
        ' addressed by the loop index from 0.
        DataGrid.Rows.Clear()
        Dim flagText As String
        Dim trendText As String
        Dim history As PriceHistory
        Dim idx As Int32
        Dim colIdx As Int32 = 0

        Dim showGrid As Boolean
        Dim headerState As Short


        Dim jobIndex As Integer


        Dim symbolType As String
        Dim parts() As String
        Dim changeText As String
        Dim title As String
        Dim change As Single
        ' Rows are refilled in history order, so any sort arrow left from an earlier column sort
        ' would be wrong.
        For colIdx = 0 To DataGrid.ColumnCount - 1
            DataGrid.Columns(colIdx).HeaderCell.SortGlyphDirection = SortOrder.None
        Next
        ' The parent folder's Tag is split at the field separator: field 1 is the type, field 2
        ' the job index and field 3 the flag. OnCreatePortfolioClick and AddFolderNode write these
        ' fields.
        symbolType = Split(node.Parent.Tag, StringResources.LookupString(1014484171))(1)
        ' The job index passes through Int16, so a Tag field that is not a number, or is outside
        ' the Int16 range, throws here.
        jobIndex = Convert.ToInt16(Split(node.Parent.Tag, StringResources.LookupString(1014484171))(2))
        flagText = Split(node.Parent.Tag, StringResources.LookupString(1014484171))(3)
        ' The item is looked up by the node's text inside the job named in the Tag, so the node
        ' text must equal the item's name.
        history = _cacheStore.GetItemAt(jobIndex).FindItemByName(node.Text)
        ' Bars are loaded here and released by ClearBars at the end of the method; every GetBar
        ' read below falls between the two calls.
        history.LoadAllBars()
        UpdateChartForSelection(symbolType, node.Text)

        Dim seriesEntry As ConfigSection
        ' The series entry for this name and type is fetched, or created if missing, and its
        ' records are listed in FooterGrid.
        seriesEntry = GetOrAddSeriesEntry(node.Text, symbolType)
        ApplySeriesSettings(seriesEntry)
        idx = 0
        ' showGrid takes the Boolean result of Focus on the second tab page: True fills the data
        ' grid, False fills the chart series instead.
        showGrid = MainTabs.TabPages(1).Focus
        ' With no records the grid and chart stay empty and idx stays 0, which the later guards on
        ' idx and EstimateRecords rely on.
        If history.EstimateRecords() > 0 Then
            change = 0
            For idx = 0 To history.EstimateRecords() - 1
                If showGrid = True Then ' datagrid daten eintragen
                    DataGrid.Rows.Add()
                    DataGrid.Rows(idx).Cells(0).Value = history.GetBar(idx).Timestamp
                    ' Column 1 is always hidden. Columns 2, 3, 4 and 6 follow the history's format
                    ' flags; setting them on every row gives the same result each time.
                    DataGrid.Columns(1).Visible = False
                    If history.Format.HasOpen = True Then
                        DataGrid.Rows(idx).Cells(2).Value = history.GetBar(idx).OpenPrice
                        DataGrid.Columns(2).Visible = True
                    Else
                        DataGrid.Columns(2).Visible = False
                    End If
                    If history.Format.HasHigh = True Then
                        DataGrid.Rows(idx).Cells(3).Value = history.GetBar(idx).HighPrice
                        DataGrid.Columns(3).Visible = True
                    Else
                        DataGrid.Columns(3).Visible = False
                    End If
                    If history.Format.HasLow = True Then
                        DataGrid.Rows(idx).Cells(4).Value = history.GetBar(idx).LowPrice
                        DataGrid.Columns(4).Visible = True
                    Else
                        DataGrid.Columns(4).Visible = False
                    End If
                    DataGrid.Rows(idx).Cells(5).Value = history.GetBar(idx).ClosePrice
                    If history.Format.HasAmount = True Then
                        DataGrid.Rows(idx).Cells(6).Value = history.GetBar(idx).Amount
                        DataGrid.Columns(6).Visible = True
                    Else
                        DataGrid.Columns(6).Visible = False
                    End If
                    ' Volume is shown as a whole Int64 number.
                    DataGrid.Rows(idx).Cells(7).Value = Convert.ToInt64(history.GetBar(idx).Volume)
                    If idx > 0 Then
                        ' Change is relative to the previous close: closes of 100 then 105 give
                        ' (105 - 100) / 100 = 0.05. The first row has no predecessor and gets 0.
                        change = (history.GetBar(idx).ClosePrice - history.GetBar(idx - 1).ClosePrice) / history.GetBar(idx - 1).ClosePrice
                    Else
                        change = 0
                    End If
                    DataGrid.Rows(idx).Cells(8).Value = change
                Else ' kursdiagramm vorbereiten
                    ' AddXY stores the high as Y value 0, and the next lines set Y values 1 to 3
                    ' to low, open and close. Points(idx) is the point just added only if the
                    ' series held no points before the loop.
                    ChartView.Series(StringResources.LookupString(1014489148)).Points.AddXY(history.GetBar(idx).Timestamp, New Object() {history.GetBar(idx).HighPrice})
                    ChartView.Series(StringResources.LookupString(1014489148)).Points(idx).YValues(1) = history.GetBar(idx).LowPrice
                    ChartView.Series(StringResources.LookupString(1014489148)).Points(idx).YValues(2) = history.GetBar(idx).OpenPrice
                    ChartView.Series(StringResources.LookupString(1014489148)).Points(idx).YValues(3) = history.GetBar(idx).ClosePrice
                    ChartView.Series(StringResources.LookupString(1014489148)).Points(idx)(StringResources.LookupString(1014466820)) = StringResources.LookupString(1014466839)
                    ChartView.Series(StringResources.LookupString(1014489148)).Points(idx)(StringResources.LookupString(1014466851)) = StringResources.LookupString(1014466872)
                    ChartView.Series(StringResources.LookupString(1014489148)).Points(idx).Color = Color.DarkSlateGray
                    ChartView.Series(StringResources.LookupString(1014489148)).Points(idx).BorderColor = Color.Black
                    ' The volume series gets one point per bar at the same timestamp, so both
                    ' series share their X positions.
                    ChartView.Series(StringResources.LookupString(1014483352)).Points.AddXY(history.GetBar(idx).Timestamp, New Object() {history.GetBar(idx).Volume})
                End If
            Next
            ' The first bar's date is passed as a whole OLE Automation day number; CInt rounds the
            ' fractional part.
            MarkPointsFrom(node.Text, symbolType, CInt(history.GetBar(0).GetTimestamp().ToOADate), ChartView.Series(StringResources.LookupString(1014489148)).Points)
            UpdateLegendTrend(node.Text)
        End If
        ' immer die letzte Zeile anzeigen
        If showGrid = True AndAlso idx > 0 Then
            DataGrid.FirstDisplayedScrollingRowIndex = idx - 1
        End If
        ' Kopfinformation eintragen
        headerState = 0
        ' The header joins the history's name and its security name with a separator string.
        title = history.GetName() & StringResources.LookupString(1014492795) & history.GetSecurityName()
        HeaderLabel.Text = title
        Label55.Text = history.LastDate.ToString(StringResources.LookupString(1014487600))
        ' The icon depends on the type and the flag; for any other type the picture box keeps its
        ' previous image.
        If symbolType = Config.CustomTypeName Then
            If flagText = StringResources.LookupString(1014468312) Then
                PictureBox01.Image = IconImages.Images(CInt(Icons.CustomActive))
            Else
                PictureBox01.Image = IconImages.Images(CInt(Icons.CustomInactive))
            End If
        ElseIf symbolType = StringResources.LookupString(1014485036) Then
            If flagText = StringResources.LookupString(1014468312) Then
                PictureBox01.Image = IconImages.Images(CInt(Icons.StandardActive))
            Else
                PictureBox01.Image = IconImages.Images(CInt(Icons.StandardInactive))
            End If
        End If

        ' Binary comparison makes the split case-sensitive. If the text does not split into at
        ' least two parts, both labels keep the default strings set just below.
        parts = Split(history.BuildChangeText(), StringResources.LookupString(1014496985), -1, CompareMethod.Binary)
        changeText = StringResources.LookupString(1014487036)
        trendText = StringResources.LookupString(1014466754)
        If parts.Length > 1 Then
            changeText = parts(0)
            trendText = parts(1)
        End If
        ' The trend text colours the status label: the first marker gives dark green, the second
        ' red, and anything else dark orange.
        If trendText.IndexOf(StringResources.LookupString(1014495995)) >= 0 Then
            StatusLabel.ForeColor = Color.FromArgb(0, 100, 0)
        ElseIf trendText.IndexOf(StringResources.LookupString(1014485520)) >= 0 Then
            StatusLabel.ForeColor = Color.Red
        Else
            StatusLabel.ForeColor = Color.DarkOrange
        End If
        Label53.Text = changeText
        StatusLabel.Text = trendText
        If history.EstimateRecords() > 0 Then
            ' idx - 1 is the last bar here, as after the loop above; the surrounding test is the
            ' same one that let the loop run.
            FooterLabel.Text = history.GetBar(idx - 1).Amount.ToString(StringResources.LookupString(1014466763)) & StringResources.LookupString(1014466775) & history.GetBar(idx - 1).Volume.ToString(StringResources.LookupString(1014466763)) & StringResources.LookupString(1014495500)
            Label54.Text = history.GetBar(idx - 1).OpenPrice.ToString(StringResources.LookupString(1014497059)) & StringResources.LookupString(1014466785) & history.GetBar(idx - 1).HighPrice.ToString(StringResources.LookupString(1014497059)) & StringResources.LookupString(1014466785) & history.GetBar(idx - 1).LowPrice.ToString(StringResources.LookupString(1014497059)) & StringResources.LookupString(1014466785) & history.GetBar(idx - 1).ClosePrice.ToString(StringResources.LookupString(1014497059))
        Else
            FooterLabel.Text = String.Empty
            Label54.Text = String.Empty
        End If
        ' Once bars are released, reading this history again needs another LoadAllBars.
        history.ClearBars() ' Daten freigeben

        ' Pending window messages are processed so the grid, chart and labels repaint before the
        ' caller continues.
        My.Application.DoEvents()
    End Sub
    Public Sub AppendLog(ByVal text As String)
        ItemList.Items.Add(text)
        ' Selecting the newest entry scrolls the list so the latest message stays visible.
        ItemList.SelectedIndex = ItemList.Items.Count - 1
    End Sub
    ''' <summary>
    ''' Returns today's date at midnight, moved back to Friday on a weekend: a Sunday loses two
    ''' days, a Saturday one, and a weekday is returned unchanged.
    ''' </summary>
    Private Function GetPreviousWeekday() As DateTime
        Dim now As DateTime = DateTime.Now
        Dim result As New DateTime(now.Year, DateTime.Now.Month, DateTime.Now.Day)
        ' check wochentag
        If result.DayOfWeek = DayOfWeek.Sunday Then
            Dim span As New TimeSpan(2, 0, 0, 0)
            ' das freie Wochenende abziehen
            result = result.Subtract(span)
        ElseIf result.DayOfWeek = DayOfWeek.Saturday Then
            Dim span As New TimeSpan(1, 0, 0, 0)
            ' das freie Wochenende abziehen
            result = result.Subtract(span)
        End If
        Return result
    End Function
    ''' <summary>
    ''' A right-click does not change SelectedNode by itself, so the three items are enabled
    ''' according to the node that was selected before the click.
    ''' </summary>
    Private Sub OnTreeMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles NavigationTree.MouseUp
        If e.Button = MouseButtons.Right Then
            If GetViewMode() = StringResources.LookupString(1014484531) Then
                ContextMenu.Items(StringResources.LookupString(1014491199)).Enabled = True
                ContextMenu.Items(StringResources.LookupString(1014491152)).Enabled = True
                ContextMenu.Items(StringResources.LookupString(1014491977)).Enabled = True
            Else
                ContextMenu.Items(StringResources.LookupString(1014491199)).Enabled = False
                ContextMenu.Items(StringResources.LookupString(1014491152)).Enabled = False
                ContextMenu.Items(StringResources.LookupString(1014491977)).Enabled = False
            End If

            ContextMenu.Show(NavigationTree, e.Location)
        End If
    End Sub
    Private Sub ValidateStartupPath()
        Dim startPath As String = Application.StartupPath
        Try

        Catch ex As Exception
            Throw New Exception(StringResources.LookupString(1014466795), ex)
        End Try
    End Sub
    ''' <summary>
    ''' Exports every folder's securities in tree order. ToolButtonSix is enabled and SplitButton01
    ''' disabled while the loops run, and both are restored afterwards, including after a cancel.
    ''' </summary>
    Private Sub OnExportAllClick(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItemEight.Click, ToolButtonSeven.Click, MenuItem16.Click
        CancelRequested = False
        ToolButtonSix.Enabled = True
        SplitButton01.Enabled = False
        ' alles deaktivieren
        DisableControls(StringResources.LookupString(1014466694))
        Dim childIdx As Integer = 0
        Dim rootIdx As Integer = 0

        NavigationTree.Focus()
        Dim childNodes As TreeNodeCollection
        Dim rootNodes As TreeNodeCollection = NavigationTree.Nodes
        Dim entryName As String
        Dim history As PriceHistory
        Dim node As TreeNode
        ' rootIdx is used as the job index and childIdx as the item index, so this relies on the
        ' tree and _cacheStore having the same order and counts.
        For rootIdx = 0 To rootNodes.Count - 1
            childNodes = rootNodes(rootIdx).Nodes
            For childIdx = 0 To childNodes.Count - 1
                ' Children whose Tag contains the marker, or equals the other value, are skipped.
                ' OnExportSelectedClick uses the same test.
                If InStr(childNodes(childIdx).Tag, StringResources.LookupString(1014468372)) = 0 And childNodes(childIdx).Tag <> StringResources.LookupString(1014468383) Then
                    node = childNodes(childIdx)
                    ' Unlike RefreshNodeView, the item is taken by position, not looked up by the
                    ' node text.
                    history = _cacheStore.GetItemAt(rootIdx).GetItem(childIdx)
                    history.LoadAllBars()
                    entryName = history.Name
                    ' The folder passed is the root node's Text, which is either the short name or
                    ' the full path depending on the settings checkbox that was in effect when the
                    ' node was built.
                    If SaveRecords(rootNodes(rootIdx).Text, entryName, history) = True Then
                        AppendLog(entryName & StringResources.LookupString(1014466742))
                    Else
                        AppendLog(entryName & StringResources.LookupString(1014466637))
                    End If
                    history.ClearBars()
                    ' Processing messages between items lets a click that sets CancelRequested
                    ' take effect before the next item.
                    My.Application.DoEvents()
                End If
                ' Exit For leaves the inner loop; the same test after it leaves the outer loop.
                If CancelRequested = True Then RefreshTimer.Enabled = False : Exit For
            Next
            If CancelRequested = True Then Exit For
        Next

        SplitButton01.Enabled = True
        ToolButtonSix.Enabled = False
        ' Controls are enabled again only after both loops have ended, whether they ran to
        ' completion or were cancelled.
        EnableControls() ' Tasks beendet
    End Sub
    Private Sub OnExportSelectedClick(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItemNine.Click, MenuItem15.Click ' Einzelne Datei aktualisieren
        ' Exports the selected security alone, using the same skip test as OnExportAllClick. Any
        ' other selection only gets a message box.
        If InStr(NavigationTree.SelectedNode.Tag, StringResources.LookupString(1014468372)) = 0 And NavigationTree.SelectedNode.Tag <> StringResources.LookupString(1014468383) Then
            Dim entryName As String
            Dim history As PriceHistory
            Dim selNode As TreeNode
            Dim jobIndex As Integer
            selNode = NavigationTree.SelectedNode
            ' As in RefreshNodeView, the job comes from field 2 of the parent folder's Tag and the
            ' item is found by the node's text.
            jobIndex = Convert.ToInt16(Split(selNode.Parent.Tag, StringResources.LookupString(1014484171))(2))
            history = _cacheStore.GetItemAt(jobIndex).FindItemByName(selNode.Text)
            history.LoadAllBars()

            entryName = history.Name
            AppendLog(StringResources.LookupString(1014466661))
            ' The result is reported with the folder and item names; a failure gets the same log
            ' suffix the bulk export uses.
            If SaveRecords(selNode.Parent.Text, entryName, history) = True Then
                AppendLog(entryName & StringResources.LookupString(1014466561) & selNode.Parent.Text & StringResources.LookupString(1014466580) & entryName & StringResources.LookupString(1014466594))
            Else
                AppendLog(entryName & StringResources.LookupString(1014466637))
            End If
            history.ClearBars()
        Else
            MsgBox(StringResources.LookupString(1014466606), MsgBoxStyle.OkOnly, StringResources.LookupString(1014467526))
        End If
    End Sub
    ''' <summary>
    ''' Rewrites one history's file: a header line followed by one line per bar, giving the date,
    ''' open, high, low, close and volume joined by the field separator. On Error turns any failure
    ''' into a False result; success returns before the label is reached.
    ''' </summary>
    Private Function SaveRecords(ByRef folder As String, ByRef entryName As String, ByRef history As PriceHistory) As Boolean
        On Error GoTo L0
        ' The subdirectory is created if it is missing, so a first export into a folder does not
        ' fail on the path.
        If Not Directory.Exists(folder & StringResources.LookupString(1014467546)) Then
            Directory.CreateDirectory(folder & StringResources.LookupString(1014467546))
        End If
        Dim dataFile As New KeyValueFile(folder & StringResources.LookupString(1014467560) & entryName & StringResources.LookupString(1014467575))
        Dim idx As Integer = 0
        ' The file is cleared before writing, so each save replaces the earlier content rather
        ' than adding to it.
        dataFile.Clear()
        dataFile.Append(StringResources.LookupString(1014467458))
        Dim dayText As String
        Dim monthText As String
        Dim volume As Long
        For idx = 0 To history.EstimateRecords() - 1
            volume = Convert.ToInt64(history.GetBar(idx).Volume)
            ' Month and day values under 10 get a prefix before they are joined to the year;
            ' values of 10 and above are written as they are.
            If Convert.ToInt16(history.GetBar(idx).Timestamp.Month) < 10 Then
                monthText = StringResources.LookupString(1014487036) & CStr(history.GetBar(idx).Timestamp.Month)
            Else
                monthText = CStr(history.GetBar(idx).Timestamp.Month)
            End If
            If Convert.ToInt16(history.GetBar(idx).Timestamp.Day) < 10 Then
                dayText = StringResources.LookupString(1014487036) & CStr(history.GetBar(idx).Timestamp.Day)
            Else
                dayText = CStr(history.GetBar(idx).Timestamp.Day)
            End If
            ' Any separator character inside a formatted price is replaced, so each price stays a
            ' single field of the line.
            dataFile.Append(Convert.ToString(history.GetBar(idx).Timestamp.Year) & monthText & dayText & StringResources.LookupString(1014484171) &
                            Replace(Convert.ToString(history.GetBar(idx).OpenPrice), StringResources.LookupString(1014484171), StringResources.LookupString(1014481636)) & StringResources.LookupString(1014484171) &
                            Replace(Convert.ToString(history.GetBar(idx).HighPrice), StringResources.LookupString(1014484171), StringResources.LookupString(1014481636)) & StringResources.LookupString(1014484171) &
                            Replace(Convert.ToString(history.GetBar(idx).LowPrice), StringResources.LookupString(1014484171), StringResources.LookupString(1014481636)) & StringResources.LookupString(1014484171) &
                            Replace(Convert.ToString(history.GetBar(idx).ClosePrice), StringResources.LookupString(1014484171), StringResources.LookupString(1014481636)) & StringResources.LookupString(1014484171) &
                            CStr(volume) & StringResources.LookupString(1014484588))
        Next
        ' The file is written in one Save call after all lines have been appended.
        dataFile.Save()
        My.Application.DoEvents()
        Return True
L0:
        Return False
    End Function
    ''' <summary>
    ''' Creates the first free numbered folder under the config directory, asks for its type and
    ''' flag, then adds a node and a job for it. Cancelling, or choosing a type other than the three
    ''' accepted ones, deletes the new folder again.
    ''' </summary>
    Private Sub OnCreatePortfolioClick(ByVal sender As Object, ByVal e As EventArgs) Handles ToolButtonOne.Click, MenuItem14.Click, MenuItemTwelve.Click, newPortfolioItem.Click
        ' file neu anlegen (verzeichnis)
        Dim folderPath As String = String.Empty
        Dim prefix As String
        Dim number As Int32
        Dim unused As Boolean = False
        Dim newNode As TreeNode = Nothing
        Dim configDir As String
        configDir = StringResources.LookupString(1014467512)
        prefix = StringResources.LookupString(1014467401)
        number = 1
        Try
            ' When the config directory is missing, it is created together with an initial config
            ' file.
            If Not Directory.Exists(configDir) Then
                ' create configdir if not exist
                Directory.CreateDirectory(configDir)
                FileHelper.CreateInitConfig(configDir & StringResources.LookupString(1014484744))
            End If
            Dim padding As String = StringResources.LookupString(1014487036)
            If number >= 10 Then padding = String.Empty
            Dim folderName As String = prefix & padding & number.ToString
            ' The number counts up from 1 until the folder name is free; the padding is dropped
            ' from 10 on. If names 1 and 2 already exist, name 3 is used.
            While Directory.Exists(Path.Combine(configDir, folderName))
                number += 1
                If number >= 10 Then padding = String.Empty
                folderName = prefix & padding & number.ToString
            End While
            Directory.CreateDirectory(Path.Combine(configDir, folderName))
            ' Creating a directory can leave nothing on disk when permissions are missing, so its
            ' existence is checked again before continuing.
            If Not Directory.Exists(Path.Combine(configDir, folderName)) Then
                ' Falls keine Verzeichnisberechtigung besteht
                MessageBox.Show(MessageText.DirectoryCreateFailed())
                Exit Sub
            End If
            folderPath = Path.Combine(configDir, folderName) & StringResources.LookupString(1014484744)

            ' folderPath ends with the separator, so the split gives the path segments plus a
            ' trailing empty string, and parts(Length - 2) is the new folder's own name.
            Dim parts() As String = Split(folderPath, StringResources.LookupString(1014484744))
            If parts.Length > 1 Then
                If parts(0).Substring(1, 1) = StringResources.LookupString(1014467414) Then
                    If parts(1) = String.Empty Then
                        MessageBox.Show(MessageText.DriveRootNotAllowed())
                        Exit Sub
                    End If
                End If

            End If
            If parts.Length > 1 AndAlso parts(parts.Length - 2).ToLower = StringResources.LookupString(1014467422) Then
                MessageBox.Show(MessageText.ReservedFolderName())
                Exit Sub
            End If
            ' When this file already exists, the jump reaches Abbruch with newNode still Nothing,
            ' so nothing more happens and the folder stays on disk.
            If File.Exists(folderPath & StringResources.LookupString(1014484709)) Then
                MessageBox.Show(MessageText.FolderAlreadyInUse())
                GoTo Abbruch
            End If

            ' The default NewFolderForm instance keeps its control values after the dialog closes,
            ' and the code below reads them.
            My.Forms.NewFolderForm.ShowDialog()
            If My.Forms.NewFolderForm.DialogResult = DialogResult.OK And (My.Forms.NewFolderForm.TypeComboBox.Text = StringResources.LookupString(1014485036) Or My.Forms.NewFolderForm.TypeComboBox.Text = StringResources.LookupString(1014468323) Or My.Forms.NewFolderForm.TypeComboBox.Text = Config.CustomTypeName) Then
                Me.Cursor = Cursors.WaitCursor
                NavigationTree.CollapseAll()

                newNode = New TreeNode
                If My.Forms.SettingsForm.ShowFullPathCheckBox.Checked = False Then
                    newNode.Text = FileHelper.GetShortName(folderPath)
                Else
                    newNode.Text = folderPath
                End If

                ' The index field is GetCount() taken before the Add below, so it equals the
                ' position the job receives. With two jobs already present, the Tag says 2 and the
                ' job lands at index 2.
                newNode.Tag = StringResources.LookupString(1014468410) & My.Forms.NewFolderForm.TypeComboBox.Text & StringResources.LookupString(1014484171) & _cacheStore.GetCount() & StringResources.LookupString(1014484171) & My.Forms.NewFolderForm.OptionCheckBox.Checked
                Dim tipText As String = String.Empty
                If My.Forms.NewFolderForm.TypeComboBox.Text = StringResources.LookupString(1014485036) Then
                    tipText = MessageText.StockTypeHint()
                End If
                newNode.ToolTipText = MessageText.TypeCaption() & My.Forms.NewFolderForm.TypeComboBox.Text & StringResources.LookupString(1014484596) & MessageText.ChartCaption() & FileHelper.FormatFlagText(My.Forms.NewFolderForm.OptionCheckBox.Checked) & tipText & StringResources.LookupString(1014484596) & MessageText.CreatedCaption() & StringResources.LookupString(1014484596) & MessageText.PathCaption() & folderPath
                NavigationTree.Nodes.Add(newNode)
                ' False is passed where AddFolderNode passes whether both item files exist, so a
                ' fresh folder starts without loaded items.
                Dim job As New ConversionJob(folderPath, False, My.Forms.NewFolderForm.OptionCheckBox.Checked)
                _cacheStore.Add(job)

                FileHelper.CreateIndex(folderPath, My.Forms.NewFolderForm.TypeComboBox.Text, My.Forms.NewFolderForm.OptionCheckBox.Checked)
                If My.Forms.NewFolderForm.TypeComboBox.Text = StringResources.LookupString(1014485036) Then
                    ' GetCount() - 1 addresses the job just added. Only the stock and custom types
                    ' set node icons; the other types keep the tree's default image.
                    _cacheStore.GetItemAt(_cacheStore.GetCount() - 1).SetMode(0, ChartKind.Stock)
                    If My.Forms.NewFolderForm.OptionCheckBox.Checked Then
                        newNode.ImageIndex = CInt(Icons.StandardActive)
                        newNode.SelectedImageIndex = CInt(Icons.StandardActive)
                    Else
                        newNode.ImageIndex = CInt(Icons.StandardInactive)
                        newNode.SelectedImageIndex = CInt(Icons.StandardInactive)
                    End If

                ElseIf My.Forms.NewFolderForm.TypeComboBox.Text = StringResources.LookupString(1014468323) Then
                    _cacheStore.GetItemAt(_cacheStore.GetCount() - 1).SetMode(1, ChartKind.Index)
                ElseIf My.Forms.NewFolderForm.TypeComboBox.Text = StringResources.LookupString(1014468337) Then
                    _cacheStore.GetItemAt(_cacheStore.GetCount() - 1).SetMode(2, ChartKind.Fund)
                ElseIf My.Forms.NewFolderForm.TypeComboBox.Text = StringResources.LookupString(1014467436) Then
                    _cacheStore.GetItemAt(_cacheStore.GetCount() - 1).SetMode(3, ChartKind.Currency)
                ElseIf My.Forms.NewFolderForm.TypeComboBox.Text = Config.CustomTypeName Then
                    _cacheStore.GetItemAt(_cacheStore.GetCount() - 1).SetMode(4, ChartKind.Custom)
                    If My.Forms.NewFolderForm.OptionCheckBox.Checked Then
                        newNode.ImageIndex = CInt(Icons.CustomActive)
                        newNode.SelectedImageIndex = CInt(Icons.CustomActive)
                    Else
                        newNode.ImageIndex = CInt(Icons.CustomInactive)
                        newNode.SelectedImageIndex = CInt(Icons.CustomInactive)
                    End If
                End If
            Else
                ' Non-recursive delete is enough here, because the folder was created moments
                ' earlier and nothing has been written into it yet.
                Directory.Delete(folderPath, False)
                GoTo Abbruch

            End If
        Catch ex As Exception
            ' The message shows the full exception text, stack trace included.
            MessageBox.Show(StringResources.LookupString(1014467453) & ex.ToString)
            ' Leaving here skips Abbruch, so the cursor is reset here.
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
' Every path that reaches this label with newNode set has set the wait cursor, and it is reset
' here; when newNode is Nothing the cursor was never changed.
Abbruch:
        If newNode Is Nothing = False Then
            NavigationTree.SelectedNode = newNode
            NavigationTree.SelectedNode.Expand()
            NavigationTree.Select()
            ' PerformClick raises ToolButtonFour's Click handlers as if the user had clicked it,
            ' with the new node selected.
            ToolButtonFour.PerformClick()
            If File.Exists(folderPath & StringResources.LookupString(1014484709)) Then
                FileHelper.CreateInitConfig(folderPath)
            End If
            Me.Cursor = Cursors.Default
        End If
    End Sub
    Private Sub OnAddPortfolioClick(ByVal sender As Object, ByVal e As EventArgs) Handles ToolButtonTwo.Click, MenuItemFour.Click, MenuItemThirteen.Click, addPortfolioTopItem.Click
        Dim unused As Boolean = False
        ' All the work is done in AddFolder, which can also be called without a click.
        AddFolder()

    End Sub

    ''' <summary>
    ''' Adds a folder that already exists: the user picks it and gives its type and flag as for a new
    ''' one, and it is entered in the folder index so that LoadData finds it on the next start.
    ''' </summary>
    Private Sub AddFolder()
        Dim folderPath As String
        Using dialog As New FolderBrowserDialog
            ' Cancelling the folder dialog leaves without any change; the Using block disposes the
            ' dialog either way.
            If dialog.ShowDialog() <> DialogResult.OK Then Exit Sub
            folderPath = dialog.SelectedPath
        End Using
        ' A trailing separator is added so the path matches the form stored by jobs and can have
        ' file names appended directly.
        If Not folderPath.EndsWith(StringResources.LookupString(1014484744)) Then folderPath &= StringResources.LookupString(1014484744)
        For i As Integer = 0 To _cacheStore.GetCount() - 1
            ' Paths are compared case-insensitively, so the same folder picked with different
            ' letter case is still rejected.
            If String.Compare(_cacheStore.GetItemAt(i).GetFolderPath(), folderPath, True) = 0 Then
                MessageBox.Show(MessageText.FolderAlreadyInUse())
                Exit Sub
            End If
        Next
        My.Forms.NewFolderForm.ShowDialog()
        ' Unlike OnCreatePortfolioClick, any type text is accepted; a type that matches none of
        ' the cases in AddFolderNode gets no SetMode and no icon.
        If My.Forms.NewFolderForm.DialogResult = DialogResult.OK Then
            FileHelper.CreateIndex(folderPath, My.Forms.NewFolderForm.TypeComboBox.Text, My.Forms.NewFolderForm.OptionCheckBox.Checked)
            Dim newNode As TreeNode = AddFolderNode(folderPath, My.Forms.NewFolderForm.TypeComboBox.Text, My.Forms.NewFolderForm.OptionCheckBox.Checked)
            NavigationTree.SelectedNode = newNode
            newNode.Expand()
        End If
    End Sub

    ''' <summary>
    ''' Builds a folder node and its job the way OnCreatePortfolioClick does, then adds one child node per
    ''' history the job loaded from the folder's files.
    ''' </summary>
    Private Function AddFolderNode(ByVal folderPath As String, ByVal typeName As String, ByVal flag As Boolean) As TreeNode
        Dim newNode As New TreeNode
        If My.Forms.SettingsForm.ShowFullPathCheckBox.Checked = False Then
            newNode.Text = FileHelper.GetShortName(folderPath)
        Else
            newNode.Text = folderPath
        End If
        ' As in OnCreatePortfolioClick, the index field is GetCount() taken before the Add below.
        newNode.Tag = StringResources.LookupString(1014468410) & typeName & StringResources.LookupString(1014484171) & _cacheStore.GetCount() & StringResources.LookupString(1014484171) & flag
        newNode.ToolTipText = MessageText.TypeCaption() & typeName & StringResources.LookupString(1014484596) & MessageText.ChartCaption() & FileHelper.FormatFlagText(flag) & StringResources.LookupString(1014484596) & MessageText.PathCaption() & folderPath
        ' ConversionJob can load the item files only when both of them exist.
        Dim job As New ConversionJob(folderPath, File.Exists(folderPath & StringResources.LookupString(1014484709)) AndAlso File.Exists(folderPath & StringResources.LookupString(1014497031)), flag)
        _cacheStore.Add(job)
        Select Case typeName
            Case StringResources.LookupString(1014485036)
                job.SetMode(0, ChartKind.Stock)
                ' Only the stock and custom types choose an icon from the flag.
                newNode.ImageIndex = If(flag, CInt(Icons.StandardActive), CInt(Icons.StandardInactive))
            Case StringResources.LookupString(1014468323)
                job.SetMode(1, ChartKind.Index)
            Case StringResources.LookupString(1014468337)
                job.SetMode(2, ChartKind.Fund)
            Case StringResources.LookupString(1014467436)
                job.SetMode(3, ChartKind.Currency)
            Case Config.CustomTypeName
                job.SetMode(4, ChartKind.Custom)
                newNode.ImageIndex = If(flag, CInt(Icons.CustomActive), CInt(Icons.CustomInactive))
        End Select
        ' The selected icon copies whatever ImageIndex holds, so it matches the normal icon for
        ' every type.
        newNode.SelectedImageIndex = newNode.ImageIndex
        ' Child i is item i of the job: OnExportAllClick and ConversionJob.Run pair them by position.
        For i As Integer = 0 To job.GetItemCount() - 1
            ' Each child is named after its item, which lets RefreshNodeView and
            ' OnExportSelectedClick find the item by the node's text.
            Dim child As New TreeNode(job.GetItem(i).Name)
            ShowNodeHistory(job.GetItem(i), child)
            newNode.Nodes.Add(child)
        Next
        ' The folder node is added to the tree only after all its children are attached.
        NavigationTree.Nodes.Add(newNode)
        Return newNode
    End Function

    ''' <summary>
    ''' Returns the view token when the selected tree node is a security, that is a child of a folder
    ''' node whose Tag carries neither of the markers that OnExportAllClick and LoadNodeByIndex skip.
    ''' Any other selection, or none, gives an empty string.
    ''' </summary>
    Friend Function GetViewMode() As String
        Dim node As TreeNode = NavigationTree.SelectedNode
        ' Root folder nodes have no parent and give an empty string. The marker tests look at the
        ' selected node's own Tag, not at its folder's Tag.
        If node IsNot Nothing AndAlso node.Parent IsNot Nothing AndAlso InStr(CStr(node.Tag), StringResources.LookupString(1014468372)) = 0 AndAlso CStr(node.Tag) <> StringResources.LookupString(1014468383) Then
            Return StringResources.LookupString(1014484531)
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' Lists the section's entries in the event grid, one row each, with the date in the first
    ''' column and the other fields in the order AccountRecord declares them. Entries is empty
    ''' when ConfigSection.LoadEntries got no valid reply; the grid is then left empty.
    ''' </summary>
    Private Sub ApplySeriesSettings(ByVal entry As ConfigSection)
        ' Clearing comes first, so a section with no entries does not leave the previous
        ' security's rows visible.
        FooterGrid.Rows.Clear()
        If entry.Entries Is Nothing Then Exit Sub
        For Each record As AccountRecord In entry.Entries
            ' Values fill cells strictly by position, so FooterGrid's columns must stay in this
            ' order; adding or moving a field means changing both this call and the grid.
            FooterGrid.Rows.Add(record.StartDate, record.Code, record.Name, record.Floor, record.Ceiling, record.Limit, record.Total, record.Paid, record.Adjustment, record.Category, record.Reference, record.Note, record.OpenDate, record.CloseDate, record.Owner, record.ReviewDate, record.ExpiryDate, record.Detail, record.Status, record.PercentPaid)
        Next
    End Sub
End Class
