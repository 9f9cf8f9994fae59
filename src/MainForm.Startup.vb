' Runs the main form's start-up and puts its localized captions in place. The Load handler shows a
' splash screen and loads Config while the thread runs under FixedCulture. It then switches the
' thread to Config.Culture, fills the tree through LoadData and sets every caption through
' ApplyLanguage. After the license checks it sets up the grids and charts through SetupGrids and
' SetupCharts, then restores window geometry and the saved view. Config, IsClosing, HasChanges and
' FooterText are shared with the rest of the class. Config must be loaded before LoadData and
' ApplyLanguage run, because both depend on it.
Imports System.Threading
Imports System.IO
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Management

Partial Friend NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets methods of this class attach to these controls through Handles clauses; the
    ''' fields only hold the references.
    ''' </summary>
    Friend WithEvents facVolColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents withPriceColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents exPriceColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents factorDescColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lastTradeDateLabel As System.Windows.Forms.Label
    Friend WithEvents tradeDateColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tradeTimeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents openPriceColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents highPriceColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lowPriceColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents closePriceColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tradedValueColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents volumeTradeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents changePriceColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents separatorFifteen As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents exportSecurityCsvMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents webBrowserTabPage As System.Windows.Forms.TabPage
    Friend WithEvents webBrowser As System.Windows.Forms.WebBrowser
    Friend WithEvents closeAdButton As System.Windows.Forms.Button
    Friend WithEvents searchSymbolTextBox As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents separatorEighteen As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents searchSymbolLabel As System.Windows.Forms.ToolStripLabel
    Friend WithEvents adFreePicture As System.Windows.Forms.PictureBox
    Friend WithEvents exportAllSecurityCsvMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents exportAllSecurityButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents basicChartAdPanel As System.Windows.Forms.Panel
    Friend WithEvents closeBasicChartAdButton As System.Windows.Forms.Button
    Friend WithEvents adKnowMoreButton As System.Windows.Forms.Button
    Friend WithEvents basicChartWebBrowser As System.Windows.Forms.WebBrowser
    Friend WithEvents adsLabel As System.Windows.Forms.Label

    ''' <summary>
    ''' Any early Return or Close() skips the rest of the set-up. The registry step at the end still
    ''' runs after an exception is caught, but not after the two early returns.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim startTime As DateTime
        Dim chartImage As System.Drawing.Image, legendImage As System.Drawing.Image
        Dim licenseForm As LicenseDialog
        Dim savedView As String
        Try
            ' The font is set first so that the form and its child controls use the system
            ' message-box font from the start.
            Me.Font = SystemFonts.MessageBoxFont
            ' On screens at most 600 pixels tall the form is sized to 800x552. IsClosing is also
            ' set, and ApplyLanguage later reads it to choose the status text.
            If SystemInformation.PrimaryMonitorSize.Height <= 600 Then
                Me.Size = New System.Drawing.Size(800, 552)
                IsClosing = True
            End If
            ' Load runs on the UI thread, so each DoEvents call below is what lets the splash
            ' repaint after its labels change.
            My.Forms.SplashForm.Show()
            startTime = DateTime.Now
            ValidateStartupPath()
            FileHelper.PrepareFolders()
            ' The splash texts are read under CurrentCulture. The thread then switches to
            ' FixedCulture so that anything culture-sensitive in AppSettings and Config.Load sees
            ' the same culture on every machine.
            Thread.CurrentThread.CurrentCulture = CurrentCulture
            Thread.CurrentThread.CurrentUICulture = CurrentCulture
            My.Forms.SplashForm.VersionLabel.Text = Application.ProductVersion
            My.Forms.SplashForm.ConnectingLabel.Text = MessageText.LoadingText
            My.Forms.SplashForm.CopyrightLabel.Text = MessageText.CopyrightText
            Application.DoEvents()
            Config = New AppSettings()
            Thread.CurrentThread.CurrentCulture = FixedCulture
            Thread.CurrentThread.CurrentUICulture = FixedCulture
            ' If the settings fail to load, the user sees an error and the form closes before any
            ' data, culture or license state is set up.
            If Not Config.Load() Then
                My.Forms.SplashForm.ConnectingLabel.Text = StringResources.LookupString(1014469500)
                Application.DoEvents()
                My.Forms.SplashForm.Hide()
                MessageBox.Show(StringResources.LookupString(1014469393), StringResources.LookupString(1014469261), MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Close()
                Return
            End If
            ' From here on, captions and formatting follow the culture stored in the settings.
            Thread.CurrentThread.CurrentCulture = Config.Culture
            Thread.CurrentThread.CurrentUICulture = Config.Culture
            ' Icons is built from IconImages before LoadData, because the tree nodes it adds refer
            ' to these image indexes.
            Icons = New IconIndexes(IconImages)
            _license = New ScheduleState()
            My.Forms.SplashForm.ConnectingLabel.Text = StringResources.LookupString(1014469281)
            Application.DoEvents()
            LoadData()
            ' The second column of the quote grid is hidden once the data is loaded. SetupGrids
            ' only clears rows, so this setting stays.
            DataGrid.Columns(1).Visible = False
            Icon = ImageResources.GetIcon()
            ShowIcon = True
            My.Forms.SplashForm.ConnectingLabel.Text = StringResources.LookupString(1014469309)
            Application.DoEvents()
            ApplyLanguage()
            ' This holds the splash until at least three whole seconds have passed since
            ' startTime. For example, if loading took 1.2 s, the loop sleeps in 10 ms steps until
            ' DateDiff reports 3.
            While DateDiff(DateInterval.Second, startTime, DateTime.Now) < 3
                Thread.Sleep(10)
            End While
            ' The license dialog is shown modally only when MustShow is true, and it is disposed
            ' only in that branch.
            licenseForm = New LicenseDialog()
            If licenseForm.MustShow Then
                licenseForm.ShowDialog()
                licenseForm.Dispose()
            End If
            ' Or evaluates every operand, so all the license checks run even when IsInitialized is
            ' already true. Any one of them being true closes the form before the grids, charts or
            ' window geometry are touched.
            If IsInitialized Or Config.IsExpired Or Not Config.IsValid Or Config.LicenseState = StringResources.LookupString(1014484827) Or Config.LicenseState = StringResources.LookupString(1014469207) Then
                Close()
                Return
            End If
            SetupGrids()
            SetupCharts()
            ' IsBusy is cleared only after the grids and charts are ready, just before controls
            ' are enabled.
            IsBusy = False
            NavigationTree.ExpandAll()
            EnableControls()
            UpdateChartForSelection(Config.LastSymbol, StringResources.LookupString(1014469218))
            ' Both images come from Config.ImageFolder. If either file is missing,
            ' FileNotFoundException goes to the first Catch, which offers ApplyUpdate instead of
            ' closing.
            chartImage = System.Drawing.Image.FromFile(Config.ImageFolder & StringResources.LookupString(1014469242))
            PictureBox03.Image = chartImage
            legendImage = System.Drawing.Image.FromFile(Config.ImageFolder & StringResources.LookupString(1014469146))
            PictureBox04.Image = legendImage
            ' FilterCombo.SelectedIndex takes the stored chart type as it is. A value outside the
            ' list throws, and the general Catch then closes the form.
            CheckBox01.Checked = My.Settings.showCorpActions_flag
            FilterCombo.SelectedIndex = My.Settings.chartType
            If My.Settings.SD_Form_maximized Then
                WindowState = FormWindowState.Maximized
            ElseIf My.Settings.formResized Then
                Me.Width = My.Settings.SD_Form_width
                Me.Height = My.Settings.SD_Form_height
                ' A saved top or left below -8 is applied only when more than one screen is
                ' attached. For example, a top of -300 with one monitor is ignored and the form
                ' keeps its default position, while -5 is applied on any setup.
                If My.Settings.SD_Form_top < -8 OrElse My.Settings.SD_Form_left < -8 Then
                    If Screen.AllScreens.Length > 1 Then
                        Me.Top = My.Settings.SD_Form_top
                        Me.Left = My.Settings.SD_Form_left
                    End If
                Else
                    Me.Top = My.Settings.SD_Form_top
                    Me.Left = My.Settings.SD_Form_left
                End If
            End If
            ' HasChanges is read here before it may be set further down. This means the pending
            ' tree selection depends on its value from earlier in start-up.
            If Not HasChanges Then
                NavigationTree.SelectedNode = FileHelper.FindNode(PendingSelectPath, NavigationTree.Nodes)
                NavigationTree.Select()
            End If
            ' The file named by Title decides the footer view. If the file is absent, HasChanges
            ' is set. If the file holds either of the two accepted values, that value is used. Any
            ' other content falls back to the second accepted value.
            If Not File.Exists(Title) Then
                HasChanges = True
            Else
                savedView = FileHelper.ReadText(Title, False, False)
                If savedView = StringResources.LookupString(1014485036) OrElse savedView = StringResources.LookupString(1014483309) Then
                    FooterText = savedView
                Else
                    FooterText = StringResources.LookupString(1014483309)
                End If
            End If
            NavigateToHtml(StringResources.LookupString(1014469176), String.Empty, String.Empty)
            ' The form is maximized unconditionally. The size and position restored above remain
            ' as the bounds the window returns to when it is restored.
            WindowState = FormWindowState.Maximized
            ' The URL is built by placing Config.PageId between two looked-up strings.
            WebBrowser02.Navigate(StringResources.LookupString(1014468070) & Config.PageId & StringResources.LookupString(1014468003))
            ' PictureBox05 stays visible only after the first run and only for unregistered
            ' copies.
            If Config.RunCount <= 1 OrElse Config.IsRegistered Then
                PictureBox05.Visible = False
            End If
        Catch notFound As FileNotFoundException
            MessageBox.Show(StringResources.LookupString(1014467912), StringResources.LookupString(1014485551), MessageBoxButtons.OK, MessageBoxIcon.Hand)
            ApplyUpdate()
        Catch ex As Exception
            MessageBox.Show(StringResources.LookupString(1014467856) & ex.ToString() & StringResources.LookupString(1014467876) & ex.Message, StringResources.LookupString(1014485551), MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Close()
        End Try
        Try
            ' The registry value is written with 10001 only when it does not exist yet, so a
            ' stored value is never overwritten. A failed read or write only shows an information
            ' message and does not stop start-up.
            If My.Computer.Registry.GetValue(StringResources.LookupString(1014467888), StringResources.LookupString(1014467739), Nothing) Is Nothing Then
                My.Computer.Registry.SetValue(StringResources.LookupString(1014467888), StringResources.LookupString(1014467739), 10001)
            End If
        Catch regEx As Exception
            MessageBox.Show(StringResources.LookupString(1014467757), StringResources.LookupString(1014485551), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the caption, header and tooltip texts from MessageText. It runs after the thread
    ''' culture has been switched to Config.Culture, and it reads Config.Exchanges, so Config must
    ''' already be loaded when it is called.
    ''' </summary>
    Friend Sub ApplyLanguage()
        Me.Text = MessageText.FormTitle
        SubTabPage.Text = MessageText.SubTabText
        TabPage05.Text = MessageText.DetailTabText
        FirstTab.Text = MessageText.FirstTabText
        GridColumn01.HeaderText = MessageText.TradeDateHeader
        GridColumn03.HeaderText = MessageText.OpenPriceHeader
        GridColumn04.HeaderText = MessageText.HighPriceHeader
        GridColumn05.HeaderText = MessageText.LowPriceHeader
        GridColumn06.HeaderText = MessageText.ClosePriceHeader
        GridColumn07.HeaderText = MessageText.TradedValueHeader
        GridColumn08.HeaderText = MessageText.VolumeHeader
        GridColumn09.HeaderText = MessageText.ChangePriceHeader
        GridColumn01.ToolTipText = MessageText.TradeDateTip
        GridColumn03.ToolTipText = MessageText.OpenPriceTip
        GridColumn04.ToolTipText = MessageText.HighPriceTip
        GridColumn05.ToolTipText = MessageText.LowPriceTip
        GridColumn06.ToolTipText = MessageText.ClosePriceTip
        GridColumn07.ToolTipText = MessageText.TradedValueTip
        GridColumn08.ToolTipText = MessageText.VolumeTip
        GridColumn09.ToolTipText = MessageText.ChangePriceTip
        SecondTab.Text = MessageText.SecondTabText
        FooterTab.Text = MessageText.FooterTabText
        KeyColumn.HeaderText = MessageText.KeyHeader
        LabelColumn.HeaderText = MessageText.LabelHeader
        CountColumn.HeaderText = MessageText.CountHeader
        ScoreColumn.HeaderText = MessageText.ScoreHeader
        RankColumn.HeaderText = MessageText.PriceHeader
        OwnerColumn.HeaderText = MessageText.OwnerHeader
        SizeColumn.HeaderText = MessageText.SizeHeader
        StateColumn.HeaderText = MessageText.StateHeader
        SourceColumn.HeaderText = MessageText.SourceHeader
        TargetColumn.HeaderText = MessageText.TargetHeader
        LinkColumn.HeaderText = MessageText.LinkHeader
        TagColumn.HeaderText = MessageText.TagHeader
        NoteColumn.HeaderText = MessageText.NoteHeader
        TimeColumn.HeaderText = MessageText.TimeHeader
        FooterColumn17.HeaderText = MessageText.FacVolHeader
        DescriptionColumn.HeaderText = MessageText.DescriptionHeader
        AuthorColumn.HeaderText = MessageText.AuthorHeader
        FooterColumn18.HeaderText = MessageText.WithPriceHeader
        FooterColumn19.HeaderText = MessageText.ExPriceHeader
        FooterColumn20.HeaderText = MessageText.FactorDescHeader
        ToolButtonOne.Text = MessageText.CommandOneText
        ToolButtonTwo.Text = MessageText.CommandTwoText
        ToolButtonThree.Text = MessageText.CommandThreeText
        ToolButtonFour.Text = MessageText.CommandFourText
        ToolButtonFive.Text = MessageText.CommandFiveText
        SplitButton01.Text = MessageText.CommandSixText
        ToolButtonSeven.Text = MessageText.ExportAllText
        ToolButtonSix.Text = MessageText.CommandSevenText
        SplitButton02.Text = MessageText.CommandEightText
        ToolSplitButton.Text = MessageText.CommandNineText
        MenuItem01.Text = MessageText.CommandSixText
        MenuItem02.Text = MessageText.CommandTenText
        MenuItem03.Text = MessageText.CommandElevenText
        MenuItem04.Text = MessageText.CommandTwelveText
        ' The looked-up suffix is appended after the command text, and the same suffix is added to
        ' the options item further down.
        MenuItemNineteen.Text = MessageText.CommandThirteenText & StringResources.LookupString(1014482134)
        CloseItem.Text = MessageText.CloseItemText
        MenuItem13.Text = MessageText.ToolsItemText
        MenuItem12.Text = MessageText.RecentItemText
        MenuItemFour.Text = MessageText.CommandTwoText
        MenuItemFive.Text = MessageText.CommandThreeText
        MenuItemSix.Text = MessageText.CommandFourText
        MenuItemSeven.Text = MessageText.CommandFiveText
        MenuItem05.Text = MessageText.CommandSixText
        MenuItemTen.Text = MessageText.CommandTenText
        MenuItem06.Text = MessageText.CommandElevenText
        MenuItem07.Text = MessageText.CommandTwelveText
        MenuItem15.Text = MessageText.ExportText
        MenuItem16.Text = MessageText.ExportAllText
        Label03.Text = MessageText.Label03Caption
        Label02.Text = MessageText.Label02Caption
        Label01.Text = MessageText.Label01Caption
        ActionButtonSix.Text = MessageText.ActionSixText
        ActionButtonFive.Text = MessageText.ActionFiveText
        ActionButtonFour.Text = MessageText.ActionFourText
        ActionButtonThree.Text = MessageText.ActionThreeText
        ActionButtonTwo.Text = MessageText.ActionTwoText
        ActionButtonEight.Text = MessageText.ActionEightText
        ActionButtonOne.Text = MessageText.ActionOneText
        ActionButtonSeven.Text = MessageText.ActionSevenText
        InfoToolTip.SetToolTip(ActionButtonSix, MessageText.ActionSixTip)
        InfoToolTip.SetToolTip(ActionButtonFive, MessageText.ActionFiveTip)
        InfoToolTip.SetToolTip(ActionButtonFour, MessageText.ActionFourTip)
        InfoToolTip.SetToolTip(ActionButtonThree, MessageText.ActionThreeTip)
        InfoToolTip.SetToolTip(ActionButtonTwo, MessageText.ActionTwoTip)
        InfoToolTip.SetToolTip(ActionButtonEight, MessageText.ActionEightTip)
        InfoToolTip.SetToolTip(ActionButtonOne, MessageText.ActionOneTip)
        InfoToolTip.SetToolTip(ActionButtonSeven, MessageText.ActionSevenTip)
        InfoToolTip.SetToolTip(Label53, MessageText.ClosePriceTip)
        InfoToolTip.SetToolTip(StatusLabel, MessageText.ChangePriceTip)
        ' The four price tips are joined into one tooltip, with the same looked-up separator
        ' between them and a closing string after the last.
        InfoToolTip.SetToolTip(Label54, MessageText.OpenPriceTip & StringResources.LookupString(1014467668) & MessageText.HighPriceTip & StringResources.LookupString(1014467668) & MessageText.LowPriceTip & StringResources.LookupString(1014467668) & MessageText.ClosePriceTip & StringResources.LookupString(1014467677))
        InfoToolTip.SetToolTip(FooterLabel, MessageText.TradedValueTip & StringResources.LookupString(1014496995) & MessageText.VolumeTip & StringResources.LookupString(1014495500))
        ' The exchange list from the settings is joined into the tooltip with a looked-up
        ' separator, so the tooltip shows whatever exchanges Config currently holds.
        InfoToolTip.SetToolTip(Label51, MessageText.ExchangesTip & StringResources.LookupString(1014467691) & Join(Config.Exchanges, StringResources.LookupString(1014481655)))
        TabPage01.Text = MessageText.TabOneText
        TabPage02.Text = MessageText.TabTwoText
        TabPage03.Text = MessageText.TabThreeText
        TabPage04.Text = MessageText.TabFourText
        Label05.Text = MessageText.Label05Caption
        Label07.Text = MessageText.Label07Caption
        Label14.Text = MessageText.Label14Caption
        Label12.Text = MessageText.Label12Caption
        Label13.Text = MessageText.Label13Caption
        Label18.Text = MessageText.Label18Caption
        Label16.Text = MessageText.Label16Caption
        Label29.Text = MessageText.Label29Caption
        Label28.Text = MessageText.Label28Caption
        Label27.Text = MessageText.Label27Caption
        Label32.Text = MessageText.Label32Caption
        Label30.Text = MessageText.Label30Caption
        Label34.Text = MessageText.Label34Caption
        Label35.Text = MessageText.Label35Caption
        Label49.Text = MessageText.Label49Caption
        Label47.Text = MessageText.Label47Caption
        Label21.Text = MessageText.Label21Caption
        Label37.Text = MessageText.Label37Caption
        Label45.Text = MessageText.Label45Caption
        Label41.Text = MessageText.Label41Caption
        Label19.Text = MessageText.Label19Caption
        Label42.Text = MessageText.Label42Caption
        Label22.Text = MessageText.Label22Caption
        Label04.Text = MessageText.Label04Caption
        Label51.Text = MessageText.Label51Caption
        Label50.Text = MessageText.Label50Caption
        newsAndInfoTabPage.Text = MessageText.SettingsTabText
        NameColumn.HeaderText = MessageText.NameHeader
        ValueColumn.HeaderText = MessageText.ValueHeader
        TypeColumn.HeaderText = MessageText.TypeHeader
        newsSymbolColumn.HeaderText = MessageText.SymbolText
        fileHeaderItem.Text = MessageText.FileMenuText
        portfolioArrowItem.Text = MessageText.EditMenuText
        newPortfolioItem.Text = MessageText.OpenItemText
        addPortfolioTopItem.Text = MessageText.PrintItemText
        deletePortfolioTopItem.Text = MessageText.SaveItemText
        securityArrowItem.Text = MessageText.ExitItemText
        addSecurityTopItem.Text = MessageText.HelpItemText
        deleteSecurityTopItem.Text = MessageText.SaveAsItemText
        exitTopItem.Text = MessageText.CopyItemText
        updateHeaderItem.Text = MessageText.PasteItemText
        updateAllTopItem.Text = MessageText.CutItemText
        updateSelectedTopItem.Text = MessageText.UndoItemText
        reloadAllTopItem.Text = MessageText.FindItemText
        reloadSelectedSecurityTopItem.Text = MessageText.ReplaceItemText
        dataServerHeaderItem.Text = MessageText.CheckItemText
        eodServerItem.Text = MessageText.PreviewItemText
        yahooEodItem.Text = MessageText.PrintSetupItemText
        optionsHeaderItem.Text = MessageText.ViewMenuText
        optionsTopItem.Text = MessageText.ViewMenuText & StringResources.LookupString(1014482134)
        SelectAllItem.Text = MessageText.CloseItemText
        OptionsItem.Text = MessageText.OptionsItemText
        helpHeaderItem.Text = MessageText.ZoomItemText
        helpCenterTopItem.Text = MessageText.ToolsItemText
        contactUsItem.Text = MessageText.RecentItemText
        privacyPolicyItem.Text = MessageText.LanguageItemText
        termsOfServiceItem.Text = MessageText.ThemeItemText
        appWebsiteItem.Text = MessageText.WindowItemText
        showWelcomeItem.Text = MessageText.LogItemText
        userAccountItem.Text = MessageText.TabItemText
        aboutAppItem.Text = MessageText.HelpTopicItemText
        ToolLabel.Text = MessageText.SearchLabelText
        ToolTextBox.Text = MessageText.SymbolText
        ' IsClosing, set at start-up for screens 600 pixels tall or less, chooses between the two
        ' status texts.
        If IsClosing Then
            StatusText.Text = StringResources.LookupString(1014467700)
        Else
            StatusText.Text = StringResources.LookupString(1014467611)
        End If
    End Sub

    ''' <summary>
    ''' Fills the tree and _cacheStore from the folders the folder index lists, in index order, so
    ''' that root node i and job i stay at the same position. The tree shows the images that Icons
    ''' indexes.
    ''' </summary>
    Private Sub LoadData()
        ' The image list is attached before any node is added, so the image indexes the nodes use
        ' resolve at once.
        NavigationTree.ImageList = IconImages
        ' Each index entry must have at least three elements: the folder path, a second value
        ' passed to AddFolderNode, and a flag that CBool must be able to parse. A shorter entry or
        ' a flag CBool cannot convert throws, and Load's general Catch then closes the form.
        For Each entry As String() In FileHelper.ReadIndex()
            ' A folder deleted since it was entered is left out rather than stopping the start.
            If Directory.Exists(entry(0)) Then
                AddFolderNode(entry(0), entry(1), CBool(entry(2)))
            End If
        Next
    End Sub

    ''' <summary>
    ''' The grids start empty: RefreshNodeView fills the quote grid and ApplySeriesSettings the
    ''' event grid for the selected security.
    ''' </summary>
    Private Sub SetupGrids()
        ' Only rows are removed. Column definitions, including any column hidden earlier, stay as
        ' they are.
        DataGrid.Rows.Clear()
        FooterGrid.Rows.Clear()
    End Sub

    ''' <summary>
    ''' The chart starts without points and with the legend item that UpdateLegendTrend writes into.
    ''' </summary>
    Private Sub SetupCharts()
        ' The two series are looked up by name. A name that does not exist in ChartView.Series
        ' throws rather than being skipped.
        ChartView.Series(StringResources.LookupString(1014489148)).Points.Clear()
        ChartView.Series(StringResources.LookupString(1014483352)).Points.Clear()
        ' ResetLegend runs after the points are cleared, so the legend starts from the same empty
        ' state as the series.
        ResetLegend()
    End Sub
End Class
