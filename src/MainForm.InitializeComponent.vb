Partial Friend NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

#Region " InitializeComponent "
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.MenuItem05 = New System.Windows.Forms.ToolStripMenuItem()
        Me.InfoToolTip = New System.Windows.Forms.ToolTip(Me._components)
        Me.Button05 = New System.Windows.Forms.Button()
        Me.MenuItemOne = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemEight = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemNine = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemTwo = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeparatorFour = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemThree = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.MenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Separator02 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemFour = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemFive = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeparatorOne = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemSix = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSeven = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeparatorTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemTen = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeparatorThree = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItem06 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem07 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Separator05 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItem15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefreshTimer = New System.Windows.Forms.Timer(Me._components)
        Me.MainSplitter = New System.Windows.Forms.SplitContainer()
        Me.ThirdSplitter = New System.Windows.Forms.SplitContainer()
        Me.NavigationTree = New System.Windows.Forms.TreeView()
        Me.TabControl01 = New System.Windows.Forms.TabControl()
        Me.TabPage01 = New System.Windows.Forms.TabPage()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label09 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label06 = New System.Windows.Forms.Label()
        Me.Label07 = New System.Windows.Forms.Label()
        Me.Label08 = New System.Windows.Forms.Label()
        Me.Label05 = New System.Windows.Forms.Label()
        Me.TabPage02 = New System.Windows.Forms.TabPage()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Button01 = New System.Windows.Forms.Button()
        Me.Button02 = New System.Windows.Forms.Button()
        Me.Button03 = New System.Windows.Forms.Button()
        Me.TabPage03 = New System.Windows.Forms.TabPage()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.TabPage04 = New System.Windows.Forms.TabPage()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.ProgressBar01 = New System.Windows.Forms.ProgressBar()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.PictureBox02 = New System.Windows.Forms.PictureBox()
        Me.DetailSplitter = New System.Windows.Forms.SplitContainer()
        Me.SubTabs = New System.Windows.Forms.TabControl()
        Me.SubTabPage = New System.Windows.Forms.TabPage()
        Me.Button04 = New System.Windows.Forms.Button()
        Me.adWebBrowser = New System.Windows.Forms.WebBrowser()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.PictureBox01 = New System.Windows.Forms.PictureBox()
        Me.yAxisLabel = New System.Windows.Forms.Label()
        Me.xAxisLabel = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.MainTabs = New System.Windows.Forms.TabControl()
        Me.SecondTab = New System.Windows.Forms.TabPage()
        Me.Panel01 = New System.Windows.Forms.Panel()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Button06 = New System.Windows.Forms.Button()
        Me.WebBrowser03 = New System.Windows.Forms.WebBrowser()
        Me.showMarkersPanel = New System.Windows.Forms.Panel()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.CheckBox01 = New System.Windows.Forms.CheckBox()
        Me.PictureBox04 = New System.Windows.Forms.PictureBox()
        Me.PictureBox03 = New System.Windows.Forms.PictureBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label04 = New System.Windows.Forms.Label()
        Me.ActionButtonEight = New System.Windows.Forms.Button()
        Me.ActionButtonSeven = New System.Windows.Forms.Button()
        Me.ChartView = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.ActionButtonOne = New System.Windows.Forms.Button()
        Me.ActionButtonTwo = New System.Windows.Forms.Button()
        Me.ActionButtonThree = New System.Windows.Forms.Button()
        Me.ActionButtonFour = New System.Windows.Forms.Button()
        Me.FilterCombo = New System.Windows.Forms.ComboBox()
        Me.ActionButtonFive = New System.Windows.Forms.Button()
        Me.ActionButtonSix = New System.Windows.Forms.Button()
        Me.FirstTab = New System.Windows.Forms.TabPage()
        Me.DataGrid = New System.Windows.Forms.DataGridView()
        Me.GridColumn01 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GridColumn02 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GridColumn03 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GridColumn04 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GridColumn05 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GridColumn06 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GridColumn07 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GridColumn08 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GridColumn09 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FooterTab = New System.Windows.Forms.TabPage()
        Me.FooterGrid = New System.Windows.Forms.DataGridView()
        Me.KeyColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LabelColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CountColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ScoreColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RankColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OwnerColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SizeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StateColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SourceColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TargetColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LinkColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TagColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NoteColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescriptionColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AuthorColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TimeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FooterColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FooterColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FooterColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FooterColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FooterLabel = New System.Windows.Forms.Label()
        Me.HeaderLabel = New System.Windows.Forms.Label()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.TabPage05 = New System.Windows.Forms.TabPage()
        Me.tabControlFour = New System.Windows.Forms.TabControl()
        Me.newsAndInfoTabPage = New System.Windows.Forms.TabPage()
        Me.DataGridView01 = New System.Windows.Forms.DataGridView()
        Me.NameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ValueColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TypeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.newsSymbolColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage06 = New System.Windows.Forms.TabPage()
        Me.WebBrowser02 = New System.Windows.Forms.WebBrowser()
        Me.MainToolStrip = New System.Windows.Forms.ToolStrip()
        Me.ToolButtonOne = New System.Windows.Forms.ToolStripButton()
        Me.ToolSeparatorTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolButtonTwo = New System.Windows.Forms.ToolStripButton()
        Me.ToolButtonThree = New System.Windows.Forms.ToolStripButton()
        Me.ToolSeparatorOne = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolButtonFour = New System.Windows.Forms.ToolStripButton()
        Me.ToolButtonFive = New System.Windows.Forms.ToolStripButton()
        Me.ToolSeparatorThree = New System.Windows.Forms.ToolStripSeparator()
        Me.SplitButton01 = New System.Windows.Forms.ToolStripSplitButton()
        Me.MenuItem01 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem02 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Separator01 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItem03 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem04 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolButtonSeven = New System.Windows.Forms.ToolStripButton()
        Me.ToolButtonSix = New System.Windows.Forms.ToolStripButton()
        Me.ToolSeparatorFour = New System.Windows.Forms.ToolStripSeparator()
        Me.SplitButton02 = New System.Windows.Forms.ToolStripSplitButton()
        Me.MenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolSplitButton = New System.Windows.Forms.ToolStripSplitButton()
        Me.MenuItemEleven = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemTwelve = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolSeparatorFive = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemThirteen = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemFourteen = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemFifteen = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSixteen = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSeventeen = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemEighteen = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem08 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem09 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Separator03 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolSeparatorSix = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemNineteen = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemTwenty = New System.Windows.Forms.ToolStripMenuItem()
        Me.Separator04 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemTwentyTwo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolSeparatorSeven = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemTwentyOne = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeparatorEight = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolLabel = New System.Windows.Forms.ToolStripLabel()
        Me.ToolTextBox = New System.Windows.Forms.ToolStripTextBox()
        Me.Separator06 = New System.Windows.Forms.ToolStripSeparator()
        Me.HomeLabel = New System.Windows.Forms.ToolStripLabel()
        Me.PictureBox05 = New System.Windows.Forms.PictureBox()
        Me.Label03 = New System.Windows.Forms.Label()
        Me.Label02 = New System.Windows.Forms.Label()
        Me.Label01 = New System.Windows.Forms.Label()
        Me.ItemList = New System.Windows.Forms.ListBox()
        Me.IconList = New System.Windows.Forms.ImageList(Me._components)
        Me.MainMenu = New System.Windows.Forms.MenuStrip()
        Me.fileHeaderItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.portfolioArrowItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.newPortfolioItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSeparatorOne = New System.Windows.Forms.ToolStripSeparator()
        Me.addPortfolioTopItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.deletePortfolioTopItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.securityArrowItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.addSecurityTopItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.deleteSecurityTopItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSeparatorTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.exitTopItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.updateHeaderItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.updateAllTopItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.updateSelectedTopItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSeparatorThree = New System.Windows.Forms.ToolStripSeparator()
        Me.reloadAllTopItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.reloadSelectedSecurityTopItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.dataServerHeaderItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.eodServerItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.yahooEodItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.optionsHeaderItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.optionsTopItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSeparatorFour = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectAllItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.helpHeaderItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.helpCenterTopItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.contactUsItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSeparatorFive = New System.Windows.Forms.ToolStripSeparator()
        Me.privacyPolicyItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.termsOfServiceItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSeparatorSix = New System.Windows.Forms.ToolStripSeparator()
        Me.appWebsiteItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.showWelcomeItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.userAccountItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSeparatorSeven = New System.Windows.Forms.ToolStripSeparator()
        Me.aboutAppItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusBar = New System.Windows.Forms.StatusStrip()
        Me.StatusText = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SizeStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.statusXAxisLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ModeStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.statusYAxisLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ClockStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.IconImages = New System.Windows.Forms.ImageList(Me._components)
        Me.ContextMenu.SuspendLayout()
        CType(Me.MainSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainSplitter.Panel1.SuspendLayout()
        Me.MainSplitter.Panel2.SuspendLayout()
        Me.MainSplitter.SuspendLayout()
        CType(Me.ThirdSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ThirdSplitter.Panel1.SuspendLayout()
        Me.ThirdSplitter.Panel2.SuspendLayout()
        Me.ThirdSplitter.SuspendLayout()
        Me.TabControl01.SuspendLayout()
        Me.TabPage01.SuspendLayout()
        Me.TabPage02.SuspendLayout()
        Me.TabPage03.SuspendLayout()
        Me.TabPage04.SuspendLayout()
        CType(Me.PictureBox02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DetailSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DetailSplitter.Panel1.SuspendLayout()
        Me.DetailSplitter.Panel2.SuspendLayout()
        Me.DetailSplitter.SuspendLayout()
        Me.SubTabs.SuspendLayout()
        Me.SubTabPage.SuspendLayout()
        CType(Me.PictureBox01, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainTabs.SuspendLayout()
        Me.SecondTab.SuspendLayout()
        Me.Panel01.SuspendLayout()
        Me.showMarkersPanel.SuspendLayout()
        CType(Me.PictureBox04, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChartView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FirstTab.SuspendLayout()
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FooterTab.SuspendLayout()
        CType(Me.FooterGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage05.SuspendLayout()
        Me.tabControlFour.SuspendLayout()
        Me.newsAndInfoTabPage.SuspendLayout()
        CType(Me.DataGridView01, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage06.SuspendLayout()
        Me.MainToolStrip.SuspendLayout()
        CType(Me.PictureBox05, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainMenu.SuspendLayout()
        Me.StatusBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuItem05
        '
        Me.MenuItem05.Name = StringResources.LookupString(1014491530)
        resources.ApplyResources(Me.MenuItem05, StringResources.LookupString(1014491530))
        '
        'Button05
        '
        resources.ApplyResources(Me.Button05, StringResources.LookupString(1014491549))
        Me.Button05.Name = StringResources.LookupString(1014491549)
        Me.InfoToolTip.SetToolTip(Me.Button05, resources.GetString(StringResources.LookupString(1014491576)))
        Me.Button05.UseVisualStyleBackColor = True
        '
        'MenuItemOne
        '
        Me.MenuItemOne.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemEight, Me.MenuItemNine})
        Me.MenuItemOne.Name = StringResources.LookupString(1014491483)
        resources.ApplyResources(Me.MenuItemOne, StringResources.LookupString(1014491483))
        '
        'MenuItemEight
        '
        Me.MenuItemEight.Name = StringResources.LookupString(1014491508)
        resources.ApplyResources(Me.MenuItemEight, StringResources.LookupString(1014491508))
        '
        'MenuItemNine
        '
        Me.MenuItemNine.Name = StringResources.LookupString(1014491406)
        resources.ApplyResources(Me.MenuItemNine, StringResources.LookupString(1014491406))
        '
        'MenuItemTwo
        '
        Me.MenuItemTwo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SeparatorFour})
        Me.MenuItemTwo.Name = StringResources.LookupString(1014491428)
        resources.ApplyResources(Me.MenuItemTwo, StringResources.LookupString(1014491428))
        '
        'SeparatorFour
        '
        Me.SeparatorFour.Name = StringResources.LookupString(1014491330)
        resources.ApplyResources(Me.SeparatorFour, StringResources.LookupString(1014491330))
        '
        'MenuItemThree
        '
        Me.MenuItemThree.Name = StringResources.LookupString(1014491356)
        resources.ApplyResources(Me.MenuItemThree, StringResources.LookupString(1014491356))
        '
        'ContextMenu
        '
        Me.ContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem14, Me.Separator02, Me.MenuItemFour, Me.MenuItemFive, Me.SeparatorOne, Me.MenuItemSix, Me.MenuItemSeven, Me.SeparatorTwo, Me.MenuItem05, Me.MenuItemTen, Me.SeparatorThree, Me.MenuItem06, Me.MenuItem07, Me.Separator05, Me.MenuItem15, Me.MenuItem16})
        Me.ContextMenu.Name = StringResources.LookupString(1014491384)
        resources.ApplyResources(Me.ContextMenu, StringResources.LookupString(1014491384))
        '
        'MenuItem14
        '
        Me.MenuItem14.Name = StringResources.LookupString(1014491274)
        resources.ApplyResources(Me.MenuItem14, StringResources.LookupString(1014491274))
        '
        'Separator02
        '
        Me.Separator02.Name = StringResources.LookupString(1014491299)
        resources.ApplyResources(Me.Separator02, StringResources.LookupString(1014491299))
        '
        'MenuItemFour
        '
        Me.MenuItemFour.Name = StringResources.LookupString(1014491325)
        resources.ApplyResources(Me.MenuItemFour, StringResources.LookupString(1014491325))
        '
        'MenuItemFive
        '
        Me.MenuItemFive.Name = StringResources.LookupString(1014491215)
        resources.ApplyResources(Me.MenuItemFive, StringResources.LookupString(1014491215))
        '
        'SeparatorOne
        '
        Me.SeparatorOne.Name = StringResources.LookupString(1014491233)
        resources.ApplyResources(Me.SeparatorOne, StringResources.LookupString(1014491233))
        '
        'MenuItemSix
        '
        Me.MenuItemSix.Name = StringResources.LookupString(1014491259)
        resources.ApplyResources(Me.MenuItemSix, StringResources.LookupString(1014491259))
        '
        'MenuItemSeven
        '
        Me.MenuItemSeven.Name = StringResources.LookupString(1014491152)
        resources.ApplyResources(Me.MenuItemSeven, StringResources.LookupString(1014491152))
        '
        'SeparatorTwo
        '
        Me.SeparatorTwo.Name = StringResources.LookupString(1014491173)
        resources.ApplyResources(Me.SeparatorTwo, StringResources.LookupString(1014491173))
        '
        'MenuItemTen
        '
        Me.MenuItemTen.Name = StringResources.LookupString(1014491199)
        resources.ApplyResources(Me.MenuItemTen, StringResources.LookupString(1014491199))
        '
        'SeparatorThree
        '
        Me.SeparatorThree.Name = StringResources.LookupString(1014492119)
        resources.ApplyResources(Me.SeparatorThree, StringResources.LookupString(1014492119))
        '
        'MenuItem06
        '
        Me.MenuItem06.Name = StringResources.LookupString(1014492145)
        resources.ApplyResources(Me.MenuItem06, StringResources.LookupString(1014492145))
        '
        'MenuItem07
        '
        Me.MenuItem07.Name = StringResources.LookupString(1014492046)
        resources.ApplyResources(Me.MenuItem07, StringResources.LookupString(1014492046))
        '
        'Separator05
        '
        Me.Separator05.Name = StringResources.LookupString(1014492078)
        resources.ApplyResources(Me.Separator05, StringResources.LookupString(1014492078))
        '
        'MenuItem15
        '
        Me.MenuItem15.Name = StringResources.LookupString(1014491977)
        resources.ApplyResources(Me.MenuItem15, StringResources.LookupString(1014491977))
        '
        'MenuItem16
        '
        Me.MenuItem16.Name = StringResources.LookupString(1014491999)
        resources.ApplyResources(Me.MenuItem16, StringResources.LookupString(1014491999))
        '
        'MainSplitter
        '
        resources.ApplyResources(Me.MainSplitter, StringResources.LookupString(1014486865))
        Me.MainSplitter.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.MainSplitter.Name = StringResources.LookupString(1014486865)
        '
        'MainSplitter.Panel1
        '
        Me.MainSplitter.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.MainSplitter.Panel1.Controls.Add(Me.ThirdSplitter)
        '
        'MainSplitter.Panel2
        '
        Me.MainSplitter.Panel2.Controls.Add(Me.DetailSplitter)
        '
        'ThirdSplitter
        '
        Me.ThirdSplitter.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(66, Byte), Integer))
        resources.ApplyResources(Me.ThirdSplitter, StringResources.LookupString(1014486567))
        Me.ThirdSplitter.Name = StringResources.LookupString(1014486567)
        '
        'ThirdSplitter.Panel1
        '
        Me.ThirdSplitter.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ThirdSplitter.Panel1.Controls.Add(Me.NavigationTree)
        '
        'ThirdSplitter.Panel2
        '
        Me.ThirdSplitter.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(52, Byte), Integer), CType(CType(54, Byte), Integer))
        Me.ThirdSplitter.Panel2.Controls.Add(Me.TabControl01)
        Me.ThirdSplitter.Panel2.ForeColor = System.Drawing.SystemColors.ControlLightLight
        '
        'NavigationTree
        '
        Me.NavigationTree.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        resources.ApplyResources(Me.NavigationTree, StringResources.LookupString(1014492024))
        Me.NavigationTree.HideSelection = False
        Me.NavigationTree.HotTracking = True
        Me.NavigationTree.Name = StringResources.LookupString(1014492024)
        Me.NavigationTree.ShowNodeToolTips = True
        '
        'TabControl01
        '
        Me.TabControl01.Controls.Add(Me.TabPage01)
        Me.TabControl01.Controls.Add(Me.TabPage02)
        Me.TabControl01.Controls.Add(Me.TabPage03)
        Me.TabControl01.Controls.Add(Me.TabPage04)
        resources.ApplyResources(Me.TabControl01, StringResources.LookupString(1014491915))
        Me.TabControl01.Multiline = True
        Me.TabControl01.Name = StringResources.LookupString(1014491915)
        Me.TabControl01.SelectedIndex = 0
        '
        'TabPage01
        '
        Me.TabPage01.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(52, Byte), Integer), CType(CType(54, Byte), Integer))
        Me.TabPage01.Controls.Add(Me.Label15)
        Me.TabPage01.Controls.Add(Me.Label16)
        Me.TabPage01.Controls.Add(Me.Label17)
        Me.TabPage01.Controls.Add(Me.Label18)
        Me.TabPage01.Controls.Add(Me.Label09)
        Me.TabPage01.Controls.Add(Me.Label10)
        Me.TabPage01.Controls.Add(Me.Label11)
        Me.TabPage01.Controls.Add(Me.Label12)
        Me.TabPage01.Controls.Add(Me.Label13)
        Me.TabPage01.Controls.Add(Me.Label14)
        Me.TabPage01.Controls.Add(Me.Label06)
        Me.TabPage01.Controls.Add(Me.Label07)
        Me.TabPage01.Controls.Add(Me.Label08)
        Me.TabPage01.Controls.Add(Me.Label05)
        resources.ApplyResources(Me.TabPage01, StringResources.LookupString(1014491940))
        Me.TabPage01.Name = StringResources.LookupString(1014491940)
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, StringResources.LookupString(1014491956))
        Me.Label15.Name = StringResources.LookupString(1014491956)
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, StringResources.LookupString(1014491852))
        Me.Label16.Name = StringResources.LookupString(1014491852)
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, StringResources.LookupString(1014492559))
        Me.Label17.Name = StringResources.LookupString(1014492559)
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, StringResources.LookupString(1014491876))
        Me.Label18.Name = StringResources.LookupString(1014491876)
        '
        'Label09
        '
        resources.ApplyResources(Me.Label09, StringResources.LookupString(1014491903))
        Me.Label09.Name = StringResources.LookupString(1014491903)
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, StringResources.LookupString(1014491801))
        Me.Label10.Name = StringResources.LookupString(1014491801)
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, StringResources.LookupString(1014491827))
        Me.Label11.Name = StringResources.LookupString(1014491827)
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, StringResources.LookupString(1014491723))
        Me.Label12.Name = StringResources.LookupString(1014491723)
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, StringResources.LookupString(1014491747))
        Me.Label13.Name = StringResources.LookupString(1014491747)
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, StringResources.LookupString(1014491774))
        Me.Label14.Name = StringResources.LookupString(1014491774)
        '
        'Label06
        '
        resources.ApplyResources(Me.Label06, StringResources.LookupString(1014491673))
        Me.Label06.Name = StringResources.LookupString(1014491673)
        '
        'Label07
        '
        resources.ApplyResources(Me.Label07, StringResources.LookupString(1014491694))
        Me.Label07.Name = StringResources.LookupString(1014491694)
        '
        'Label08
        '
        resources.ApplyResources(Me.Label08, StringResources.LookupString(1014490563))
        Me.Label08.Name = StringResources.LookupString(1014490563)
        '
        'Label05
        '
        resources.ApplyResources(Me.Label05, StringResources.LookupString(1014490587))
        Me.Label05.Name = StringResources.LookupString(1014490587)
        '
        'TabPage02
        '
        Me.TabPage02.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(52, Byte), Integer), CType(CType(54, Byte), Integer))
        Me.TabPage02.Controls.Add(Me.Label35)
        Me.TabPage02.Controls.Add(Me.Label33)
        Me.TabPage02.Controls.Add(Me.Label34)
        Me.TabPage02.Controls.Add(Me.Label30)
        Me.TabPage02.Controls.Add(Me.Label31)
        Me.TabPage02.Controls.Add(Me.Label32)
        Me.TabPage02.Controls.Add(Me.Label24)
        Me.TabPage02.Controls.Add(Me.Label25)
        Me.TabPage02.Controls.Add(Me.Label26)
        Me.TabPage02.Controls.Add(Me.Label27)
        Me.TabPage02.Controls.Add(Me.Label28)
        Me.TabPage02.Controls.Add(Me.Label29)
        Me.TabPage02.Controls.Add(Me.Button01)
        Me.TabPage02.Controls.Add(Me.Button02)
        Me.TabPage02.Controls.Add(Me.Button03)
        resources.ApplyResources(Me.TabPage02, StringResources.LookupString(1014490611))
        Me.TabPage02.Name = StringResources.LookupString(1014490611)
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, StringResources.LookupString(1014490498))
        Me.Label35.Name = StringResources.LookupString(1014490498)
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, StringResources.LookupString(1014490532))
        Me.Label33.Name = StringResources.LookupString(1014490532)
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, StringResources.LookupString(1014490435))
        Me.Label34.Name = StringResources.LookupString(1014490435)
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, StringResources.LookupString(1014490469))
        Me.Label30.Name = StringResources.LookupString(1014490469)
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, StringResources.LookupString(1014490372))
        Me.Label31.Name = StringResources.LookupString(1014490372)
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, StringResources.LookupString(1014490400))
        Me.Label32.Name = StringResources.LookupString(1014490400)
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, StringResources.LookupString(1014490431))
        Me.Label24.Name = StringResources.LookupString(1014490431)
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, StringResources.LookupString(1014490333))
        Me.Label25.Name = StringResources.LookupString(1014490333)
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, StringResources.LookupString(1014490362))
        Me.Label26.Name = StringResources.LookupString(1014490362)
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, StringResources.LookupString(1014490260))
        Me.Label27.Name = StringResources.LookupString(1014490260)
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, StringResources.LookupString(1014490290))
        Me.Label28.Name = StringResources.LookupString(1014490290)
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, StringResources.LookupString(1014490191))
        Me.Label29.Name = StringResources.LookupString(1014490191)
        '
        'Button01
        '
        Me.Button01.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Button01, StringResources.LookupString(1014490217))
        Me.Button01.Name = StringResources.LookupString(1014490217)
        Me.Button01.UseVisualStyleBackColor = False
        '
        'Button02
        '
        Me.Button02.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Button02, StringResources.LookupString(1014490231))
        Me.Button02.Name = StringResources.LookupString(1014490231)
        Me.Button02.UseVisualStyleBackColor = True
        '
        'Button03
        '
        Me.Button03.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Button03, StringResources.LookupString(1014490126))
        Me.Button03.Name = StringResources.LookupString(1014490126)
        Me.Button03.UseVisualStyleBackColor = True
        '
        'TabPage03
        '
        Me.TabPage03.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(52, Byte), Integer), CType(CType(54, Byte), Integer))
        Me.TabPage03.Controls.Add(Me.Label46)
        Me.TabPage03.Controls.Add(Me.Label47)
        Me.TabPage03.Controls.Add(Me.Label48)
        Me.TabPage03.Controls.Add(Me.Label49)
        resources.ApplyResources(Me.TabPage03, StringResources.LookupString(1014490148))
        Me.TabPage03.Name = StringResources.LookupString(1014490148)
        '
        'Label46
        '
        resources.ApplyResources(Me.Label46, StringResources.LookupString(1014488798))
        Me.Label46.Name = StringResources.LookupString(1014488798)
        '
        'Label47
        '
        resources.ApplyResources(Me.Label47, StringResources.LookupString(1014488705))
        Me.Label47.Name = StringResources.LookupString(1014488705)
        '
        'Label48
        '
        resources.ApplyResources(Me.Label48, StringResources.LookupString(1014488752))
        Me.Label48.Name = StringResources.LookupString(1014488752)
        '
        'Label49
        '
        resources.ApplyResources(Me.Label49, StringResources.LookupString(1014488664))
        Me.Label49.Name = StringResources.LookupString(1014488664)
        '
        'TabPage04
        '
        Me.TabPage04.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(52, Byte), Integer), CType(CType(54, Byte), Integer))
        Me.TabPage04.Controls.Add(Me.Label44)
        Me.TabPage04.Controls.Add(Me.Label45)
        Me.TabPage04.Controls.Add(Me.Label43)
        Me.TabPage04.Controls.Add(Me.Label42)
        Me.TabPage04.Controls.Add(Me.Label41)
        Me.TabPage04.Controls.Add(Me.Label40)
        Me.TabPage04.Controls.Add(Me.Label39)
        Me.TabPage04.Controls.Add(Me.Label38)
        Me.TabPage04.Controls.Add(Me.Label36)
        Me.TabPage04.Controls.Add(Me.Label37)
        Me.TabPage04.Controls.Add(Me.Label19)
        Me.TabPage04.Controls.Add(Me.Label20)
        Me.TabPage04.Controls.Add(Me.Label21)
        Me.TabPage04.Controls.Add(Me.ProgressBar01)
        Me.TabPage04.Controls.Add(Me.Label22)
        Me.TabPage04.Controls.Add(Me.Label23)
        Me.TabPage04.Controls.Add(Me.PictureBox02)
        resources.ApplyResources(Me.TabPage04, StringResources.LookupString(1014490160))
        Me.TabPage04.Name = StringResources.LookupString(1014490160)
        '
        'Label44
        '
        resources.ApplyResources(Me.Label44, StringResources.LookupString(1014490175))
        Me.Label44.Name = StringResources.LookupString(1014490175)
        '
        'Label45
        '
        resources.ApplyResources(Me.Label45, StringResources.LookupString(1014491098))
        Me.Label45.Name = StringResources.LookupString(1014491098)
        '
        'Label43
        '
        Me.Label43.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Label43, StringResources.LookupString(1014481769))
        Me.Label43.Name = StringResources.LookupString(1014481769)
        '
        'Label42
        '
        resources.ApplyResources(Me.Label42, StringResources.LookupString(1014491125))
        Me.Label42.Name = StringResources.LookupString(1014491125)
        '
        'Label41
        '
        resources.ApplyResources(Me.Label41, StringResources.LookupString(1014491026))
        Me.Label41.Name = StringResources.LookupString(1014491026)
        '
        'Label40
        '
        resources.ApplyResources(Me.Label40, StringResources.LookupString(1014491057))
        Me.Label40.Name = StringResources.LookupString(1014491057)
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, StringResources.LookupString(1014490957))
        Me.Label39.Name = StringResources.LookupString(1014490957)
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, StringResources.LookupString(1014490987))
        Me.Label38.Name = StringResources.LookupString(1014490987)
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, StringResources.LookupString(1014490887))
        Me.Label36.Name = StringResources.LookupString(1014490887)
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, StringResources.LookupString(1014490914))
        Me.Label37.Name = StringResources.LookupString(1014490914)
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, StringResources.LookupString(1014490942))
        Me.Label19.Name = StringResources.LookupString(1014490942)
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, StringResources.LookupString(1014490845))
        Me.Label20.Name = StringResources.LookupString(1014490845)
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, StringResources.LookupString(1014490873))
        Me.Label21.Name = StringResources.LookupString(1014490873)
        '
        'ProgressBar01
        '
        resources.ApplyResources(Me.ProgressBar01, StringResources.LookupString(1014490772))
        Me.ProgressBar01.Name = StringResources.LookupString(1014490772)
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, StringResources.LookupString(1014490794))
        Me.Label22.Name = StringResources.LookupString(1014490794)
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, StringResources.LookupString(1014490695))
        Me.Label23.Name = StringResources.LookupString(1014490695)
        '
        'PictureBox02
        '
        resources.ApplyResources(Me.PictureBox02, StringResources.LookupString(1014490721))
        Me.PictureBox02.Name = StringResources.LookupString(1014490721)
        Me.PictureBox02.TabStop = False
        '
        'DetailSplitter
        '
        Me.DetailSplitter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.DetailSplitter, StringResources.LookupString(1014486887))
        Me.DetailSplitter.Name = StringResources.LookupString(1014486887)
        '
        'DetailSplitter.Panel1
        '
        Me.DetailSplitter.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(52, Byte), Integer), CType(CType(54, Byte), Integer))
        Me.DetailSplitter.Panel1.Controls.Add(Me.SubTabs)
        Me.DetailSplitter.Panel1.Controls.Add(Me.MainToolStrip)
        '
        'DetailSplitter.Panel2
        '
        Me.DetailSplitter.Panel2.BackColor = System.Drawing.Color.White
        Me.DetailSplitter.Panel2.Controls.Add(Me.PictureBox05)
        Me.DetailSplitter.Panel2.Controls.Add(Me.Label03)
        Me.DetailSplitter.Panel2.Controls.Add(Me.Label02)
        Me.DetailSplitter.Panel2.Controls.Add(Me.Label01)
        Me.DetailSplitter.Panel2.Controls.Add(Me.ItemList)
        '
        'SubTabs
        '
        Me.SubTabs.Controls.Add(Me.SubTabPage)
        Me.SubTabs.Controls.Add(Me.TabPage05)
        Me.SubTabs.Controls.Add(Me.TabPage06)
        resources.ApplyResources(Me.SubTabs, StringResources.LookupString(1014490742))
        Me.SubTabs.Multiline = True
        Me.SubTabs.Name = StringResources.LookupString(1014490742)
        Me.SubTabs.SelectedIndex = 0
        '
        'SubTabPage
        '
        Me.SubTabPage.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(52, Byte), Integer), CType(CType(54, Byte), Integer))
        Me.SubTabPage.Controls.Add(Me.Button04)
        Me.SubTabPage.Controls.Add(Me.adWebBrowser)
        Me.SubTabPage.Controls.Add(Me.Label55)
        Me.SubTabPage.Controls.Add(Me.PictureBox01)
        Me.SubTabPage.Controls.Add(Me.yAxisLabel)
        Me.SubTabPage.Controls.Add(Me.xAxisLabel)
        Me.SubTabPage.Controls.Add(Me.Label54)
        Me.SubTabPage.Controls.Add(Me.Label53)
        Me.SubTabPage.Controls.Add(Me.MainTabs)
        Me.SubTabPage.Controls.Add(Me.FooterLabel)
        Me.SubTabPage.Controls.Add(Me.HeaderLabel)
        Me.SubTabPage.Controls.Add(Me.StatusLabel)
        resources.ApplyResources(Me.SubTabPage, StringResources.LookupString(1014490632))
        Me.SubTabPage.Name = StringResources.LookupString(1014490632)
        '
        'Button04
        '
        resources.ApplyResources(Me.Button04, StringResources.LookupString(1014490653))
        Me.Button04.Name = StringResources.LookupString(1014490653)
        Me.Button04.UseVisualStyleBackColor = True
        '
        'adWebBrowser
        '
        resources.ApplyResources(Me.adWebBrowser, StringResources.LookupString(1014490673))
        Me.adWebBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.adWebBrowser.Name = StringResources.LookupString(1014490673)
        Me.adWebBrowser.ScriptErrorsSuppressed = True
        Me.adWebBrowser.ScrollBarsEnabled = False
        '
        'Label55
        '
        resources.ApplyResources(Me.Label55, StringResources.LookupString(1014490686))
        Me.Label55.AutoEllipsis = True
        Me.Label55.BackColor = System.Drawing.Color.DimGray
        Me.Label55.ForeColor = System.Drawing.Color.White
        Me.Label55.Name = StringResources.LookupString(1014490686)
        '
        'PictureBox01
        '
        resources.ApplyResources(Me.PictureBox01, StringResources.LookupString(1014489557))
        Me.PictureBox01.BackColor = System.Drawing.Color.White
        Me.PictureBox01.Name = StringResources.LookupString(1014489557)
        Me.PictureBox01.TabStop = False
        '
        'yAxisLabel
        '
        resources.ApplyResources(Me.yAxisLabel, StringResources.LookupString(1014489576))
        Me.yAxisLabel.ForeColor = System.Drawing.Color.Silver
        Me.yAxisLabel.Name = StringResources.LookupString(1014489576)
        '
        'xAxisLabel
        '
        resources.ApplyResources(Me.xAxisLabel, StringResources.LookupString(1014489591))
        Me.xAxisLabel.ForeColor = System.Drawing.Color.Silver
        Me.xAxisLabel.Name = StringResources.LookupString(1014489591)
        '
        'Label54
        '
        resources.ApplyResources(Me.Label54, StringResources.LookupString(1014489478))
        Me.Label54.AutoEllipsis = True
        Me.Label54.BackColor = System.Drawing.Color.White
        Me.Label54.ForeColor = System.Drawing.Color.Black
        Me.Label54.Name = StringResources.LookupString(1014489478)
        '
        'Label53
        '
        resources.ApplyResources(Me.Label53, StringResources.LookupString(1014489498))
        Me.Label53.AutoEllipsis = True
        Me.Label53.BackColor = System.Drawing.Color.White
        Me.Label53.ForeColor = System.Drawing.Color.Black
        Me.Label53.Name = StringResources.LookupString(1014489498)
        '
        'MainTabs
        '
        resources.ApplyResources(Me.MainTabs, StringResources.LookupString(1014489513))
        Me.MainTabs.Controls.Add(Me.SecondTab)
        Me.MainTabs.Controls.Add(Me.FirstTab)
        Me.MainTabs.Controls.Add(Me.FooterTab)
        Me.MainTabs.HotTrack = True
        Me.MainTabs.Multiline = True
        Me.MainTabs.Name = StringResources.LookupString(1014489513)
        Me.MainTabs.SelectedIndex = 0
        '
        'SecondTab
        '
        Me.SecondTab.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.SecondTab.Controls.Add(Me.Panel01)
        Me.SecondTab.Controls.Add(Me.showMarkersPanel)
        Me.SecondTab.Controls.Add(Me.Label51)
        Me.SecondTab.Controls.Add(Me.Label04)
        Me.SecondTab.Controls.Add(Me.ActionButtonEight)
        Me.SecondTab.Controls.Add(Me.ActionButtonSeven)
        Me.SecondTab.Controls.Add(Me.ChartView)
        Me.SecondTab.Controls.Add(Me.ActionButtonOne)
        Me.SecondTab.Controls.Add(Me.ActionButtonTwo)
        Me.SecondTab.Controls.Add(Me.ActionButtonThree)
        Me.SecondTab.Controls.Add(Me.ActionButtonFour)
        Me.SecondTab.Controls.Add(Me.FilterCombo)
        Me.SecondTab.Controls.Add(Me.ActionButtonFive)
        Me.SecondTab.Controls.Add(Me.ActionButtonSix)
        resources.ApplyResources(Me.SecondTab, StringResources.LookupString(1014489531))
        Me.SecondTab.Name = StringResources.LookupString(1014489531)
        '
        'Panel01
        '
        Me.Panel01.Controls.Add(Me.Label56)
        Me.Panel01.Controls.Add(Me.Button05)
        Me.Panel01.Controls.Add(Me.Button06)
        Me.Panel01.Controls.Add(Me.WebBrowser03)
        resources.ApplyResources(Me.Panel01, StringResources.LookupString(1014489422))
        Me.Panel01.Name = StringResources.LookupString(1014489422)
        '
        'Label56
        '
        resources.ApplyResources(Me.Label56, StringResources.LookupString(1014489444))
        Me.Label56.Name = StringResources.LookupString(1014489444)
        '
        'Button06
        '
        resources.ApplyResources(Me.Button06, StringResources.LookupString(1014489457))
        Me.Button06.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button06.Name = StringResources.LookupString(1014489457)
        Me.InfoToolTip.SetToolTip(Me.Button06, resources.GetString(StringResources.LookupString(1014489349)))
        Me.Button06.UseVisualStyleBackColor = True
        '
        'WebBrowser03
        '
        resources.ApplyResources(Me.WebBrowser03, StringResources.LookupString(1014489377))
        Me.WebBrowser03.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser03.Name = StringResources.LookupString(1014489377)
        '
        'showMarkersPanel
        '
        resources.ApplyResources(Me.showMarkersPanel, StringResources.LookupString(1014489397))
        Me.showMarkersPanel.Controls.Add(Me.Label50)
        Me.showMarkersPanel.Controls.Add(Me.Label52)
        Me.showMarkersPanel.Controls.Add(Me.CheckBox01)
        Me.showMarkersPanel.Controls.Add(Me.PictureBox04)
        Me.showMarkersPanel.Controls.Add(Me.PictureBox03)
        Me.showMarkersPanel.Name = StringResources.LookupString(1014489397)
        '
        'Label50
        '
        resources.ApplyResources(Me.Label50, StringResources.LookupString(1014489290))
        Me.Label50.Name = StringResources.LookupString(1014489290)
        '
        'Label52
        '
        resources.ApplyResources(Me.Label52, StringResources.LookupString(1014489311))
        Me.Label52.Name = StringResources.LookupString(1014489311)
        '
        'CheckBox01
        '
        resources.ApplyResources(Me.CheckBox01, StringResources.LookupString(1014489327))
        Me.CheckBox01.Name = StringResources.LookupString(1014489327)
        Me.CheckBox01.UseVisualStyleBackColor = True
        '
        'PictureBox04
        '
        resources.ApplyResources(Me.PictureBox04, StringResources.LookupString(1014489223))
        Me.PictureBox04.Name = StringResources.LookupString(1014489223)
        Me.PictureBox04.TabStop = False
        '
        'PictureBox03
        '
        resources.ApplyResources(Me.PictureBox03, StringResources.LookupString(1014489251))
        Me.PictureBox03.Name = StringResources.LookupString(1014489251)
        Me.PictureBox03.TabStop = False
        '
        'Label51
        '
        resources.ApplyResources(Me.Label51, StringResources.LookupString(1014489279))
        Me.Label51.Cursor = System.Windows.Forms.Cursors.Help
        Me.Label51.Name = StringResources.LookupString(1014489279)
        '
        'Label04
        '
        resources.ApplyResources(Me.Label04, StringResources.LookupString(1014489181))
        Me.Label04.Name = StringResources.LookupString(1014489181)
        '
        'ActionButtonEight
        '
        resources.ApplyResources(Me.ActionButtonEight, StringResources.LookupString(1014489211))
        Me.ActionButtonEight.Name = StringResources.LookupString(1014489211)
        Me.ActionButtonEight.UseVisualStyleBackColor = True
        '
        'ActionButtonSeven
        '
        resources.ApplyResources(Me.ActionButtonSeven, StringResources.LookupString(1014489099))
        Me.ActionButtonSeven.Name = StringResources.LookupString(1014489099)
        Me.ActionButtonSeven.UseVisualStyleBackColor = True
        '
        'ChartView
        '
        resources.ApplyResources(Me.ChartView, StringResources.LookupString(1014489116))
        Me.ChartView.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.ChartView.BackSecondaryColor = System.Drawing.Color.White
        Me.ChartView.BorderlineColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.ChartView.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        Me.ChartView.BorderlineWidth = 0
        ChartArea1.Area3DStyle.Inclination = 15
        ChartArea1.Area3DStyle.IsClustered = True
        ChartArea1.Area3DStyle.IsRightAngleAxes = False
        ChartArea1.Area3DStyle.Perspective = 10
        ChartArea1.Area3DStyle.Rotation = 10
        ChartArea1.Area3DStyle.WallWidth = 0
        ChartArea1.AxisX.LabelAutoFitStyle = CType((((System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.IncreaseFont Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.DecreaseFont) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.StaggeredLabels) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep30), System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles)
        ChartArea1.AxisX.LabelStyle.Enabled = False
        ChartArea1.AxisX.LabelStyle.Font = New System.Drawing.Font(StringResources.LookupString(1014489129), 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea1.AxisX.LabelStyle.Interval = 0R
        ChartArea1.AxisX.LabelStyle.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Auto
        ChartArea1.AxisX.LabelStyle.TruncatedLabels = True
        ChartArea1.AxisX.LineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea1.AxisX.MajorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea1.AxisY.IsLabelAutoFit = False
        ChartArea1.AxisY.IsStartedFromZero = False
        ChartArea1.AxisY.LabelStyle.Font = New System.Drawing.Font(StringResources.LookupString(1014489129), 8.25!, System.Drawing.FontStyle.Bold)
        ChartArea1.AxisY.LineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea1.AxisY.MajorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        ChartArea1.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.TopBottom
        ChartArea1.BackSecondaryColor = System.Drawing.Color.White
        ChartArea1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea1.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea1.CursorX.IsUserEnabled = True
        ChartArea1.CursorX.IsUserSelectionEnabled = True
        ChartArea1.CursorY.IsUserEnabled = True
        ChartArea1.CursorY.IsUserSelectionEnabled = True
        ChartArea1.Name = StringResources.LookupString(1014489148)
        ChartArea1.Position.Auto = False
        ChartArea1.Position.Height = 65.0!
        ChartArea1.Position.Width = 90.0!
        ChartArea1.Position.X = 3.0!
        ChartArea1.Position.Y = 8.0!
        ChartArea1.ShadowColor = System.Drawing.Color.Transparent
        ChartArea2.AlignWithChartArea = StringResources.LookupString(1014489148)
        ChartArea2.Area3DStyle.Inclination = 15
        ChartArea2.Area3DStyle.IsClustered = True
        ChartArea2.Area3DStyle.IsRightAngleAxes = False
        ChartArea2.Area3DStyle.Perspective = 10
        ChartArea2.Area3DStyle.Rotation = 10
        ChartArea2.Area3DStyle.WallWidth = 0
        ChartArea2.AxisX.LabelStyle.Font = New System.Drawing.Font(StringResources.LookupString(1014489129), 8.25!, System.Drawing.FontStyle.Bold)
        ChartArea2.AxisX.LabelStyle.Format = StringResources.LookupString(1014490056)
        ChartArea2.AxisX.LabelStyle.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Auto
        ChartArea2.AxisX.LineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea2.AxisX.MajorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea2.AxisY.IsLabelAutoFit = False
        ChartArea2.AxisY.IsStartedFromZero = False
        ChartArea2.AxisY.LabelAutoFitStyle = CType((((System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.DecreaseFont Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.StaggeredLabels) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep30) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.WordWrap), System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles)
        ChartArea2.AxisY.LabelStyle.Font = New System.Drawing.Font(StringResources.LookupString(1014489129), 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea2.AxisY.LabelStyle.Format = StringResources.LookupString(1014490071)
        ChartArea2.AxisY.LineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea2.AxisY.MajorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea2.AxisY2.IsStartedFromZero = False
        ChartArea2.AxisY2.LabelStyle.Format = StringResources.LookupString(1014490071)
        ChartArea2.AxisY2.LineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        ChartArea2.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.TopBottom
        ChartArea2.BackSecondaryColor = System.Drawing.Color.White
        ChartArea2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea2.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea2.CursorY.IsUserSelectionEnabled = True
        ChartArea2.Name = StringResources.LookupString(1014483352)
        ChartArea2.Position.Auto = False
        ChartArea2.Position.Height = 25.0!
        ChartArea2.Position.Width = 90.0!
        ChartArea2.Position.X = 3.0!
        ChartArea2.Position.Y = 72.0!
        ChartArea2.ShadowColor = System.Drawing.Color.Transparent
        Me.ChartView.ChartAreas.Add(ChartArea1)
        Me.ChartView.ChartAreas.Add(ChartArea2)
        Legend1.BackColor = System.Drawing.Color.Transparent
        Legend1.DockedToChartArea = StringResources.LookupString(1014489148)
        Legend1.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Top
        Legend1.Font = New System.Drawing.Font(StringResources.LookupString(1014489129), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Legend1.IsDockedInsideChartArea = False
        Legend1.IsTextAutoFit = False
        Legend1.LegendStyle = System.Windows.Forms.DataVisualization.Charting.LegendStyle.Row
        Legend1.Name = StringResources.LookupString(1014490082)
        Legend1.TitleAlignment = System.Drawing.StringAlignment.Near
        Me.ChartView.Legends.Add(Legend1)
        Me.ChartView.Name = StringResources.LookupString(1014489116)
        Series1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
        Series1.ChartArea = StringResources.LookupString(1014489148)
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Stock
        Series1.IsVisibleInLegend = False
        Series1.Legend = StringResources.LookupString(1014490082)
        Series1.Name = StringResources.LookupString(1014489148)
        Series1.XValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.Date
        Series1.YValuesPerPoint = 4
        Series2.BorderColor = System.Drawing.Color.DimGray
        Series2.ChartArea = StringResources.LookupString(1014483352)
        Series2.Color = System.Drawing.Color.Silver
        Series2.IsVisibleInLegend = False
        Series2.Legend = StringResources.LookupString(1014490082)
        Series2.Name = StringResources.LookupString(1014483352)
        Series2.XValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.Date
        Me.ChartView.Series.Add(Series1)
        Me.ChartView.Series.Add(Series2)
        '
        'ActionButtonOne
        '
        resources.ApplyResources(Me.ActionButtonOne, StringResources.LookupString(1014490096))
        Me.ActionButtonOne.Name = StringResources.LookupString(1014490096)
        Me.ActionButtonOne.UseVisualStyleBackColor = True
        '
        'ActionButtonTwo
        '
        resources.ApplyResources(Me.ActionButtonTwo, StringResources.LookupString(1014489984))
        Me.ActionButtonTwo.Name = StringResources.LookupString(1014489984)
        Me.ActionButtonTwo.UseVisualStyleBackColor = True
        '
        'ActionButtonThree
        '
        resources.ApplyResources(Me.ActionButtonThree, StringResources.LookupString(1014490000))
        Me.ActionButtonThree.Name = StringResources.LookupString(1014490000)
        Me.ActionButtonThree.UseVisualStyleBackColor = True
        '
        'ActionButtonFour
        '
        resources.ApplyResources(Me.ActionButtonFour, StringResources.LookupString(1014490016))
        Me.ActionButtonFour.Name = StringResources.LookupString(1014490016)
        Me.ActionButtonFour.UseVisualStyleBackColor = True
        '
        'FilterCombo
        '
        resources.ApplyResources(Me.FilterCombo, StringResources.LookupString(1014490032))
        Me.FilterCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FilterCombo.Items.AddRange(New Object() {resources.GetString(StringResources.LookupString(1014489928)), resources.GetString(StringResources.LookupString(1014489958))})
        Me.FilterCombo.Name = StringResources.LookupString(1014490032)
        '
        'ActionButtonFive
        '
        resources.ApplyResources(Me.ActionButtonFive, StringResources.LookupString(1014489861))
        Me.ActionButtonFive.Name = StringResources.LookupString(1014489861)
        Me.ActionButtonFive.UseVisualStyleBackColor = True
        '
        'ActionButtonSix
        '
        resources.ApplyResources(Me.ActionButtonSix, StringResources.LookupString(1014489877))
        Me.ActionButtonSix.Name = StringResources.LookupString(1014489877)
        Me.ActionButtonSix.UseVisualStyleBackColor = True
        '
        'FirstTab
        '
        Me.FirstTab.BackColor = System.Drawing.Color.Transparent
        Me.FirstTab.Controls.Add(Me.DataGrid)
        resources.ApplyResources(Me.FirstTab, StringResources.LookupString(1014489893))
        Me.FirstTab.Name = StringResources.LookupString(1014489893)
        Me.FirstTab.UseVisualStyleBackColor = True
        '
        'DataGrid
        '
        Me.DataGrid.AllowUserToAddRows = False
        Me.DataGrid.AllowUserToDeleteRows = False
        Me.DataGrid.AllowUserToResizeRows = False
        Me.DataGrid.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font(StringResources.LookupString(1014483526), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.GridColumn01, Me.GridColumn02, Me.GridColumn03, Me.GridColumn04, Me.GridColumn05, Me.GridColumn06, Me.GridColumn07, Me.GridColumn08, Me.GridColumn09})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font(StringResources.LookupString(1014483526), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGrid.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.DataGrid, StringResources.LookupString(1014489908))
        Me.DataGrid.MultiSelect = False
        Me.DataGrid.Name = StringResources.LookupString(1014489908)
        Me.DataGrid.ReadOnly = True
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font(StringResources.LookupString(1014483526), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGrid.RowHeadersVisible = False
        Me.DataGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'GridColumn01
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.Format = StringResources.LookupString(1014487600)
        DataGridViewCellStyle4.NullValue = Nothing
        Me.GridColumn01.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.GridColumn01, StringResources.LookupString(1014489797))
        Me.GridColumn01.Name = StringResources.LookupString(1014489797)
        Me.GridColumn01.ReadOnly = True
        '
        'GridColumn02
        '
        resources.ApplyResources(Me.GridColumn02, StringResources.LookupString(1014489813))
        Me.GridColumn02.Name = StringResources.LookupString(1014489813)
        Me.GridColumn02.ReadOnly = True
        '
        'GridColumn03
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = StringResources.LookupString(1014497059)
        DataGridViewCellStyle5.NullValue = Nothing
        Me.GridColumn03.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.GridColumn03, StringResources.LookupString(1014489829))
        Me.GridColumn03.Name = StringResources.LookupString(1014489829)
        Me.GridColumn03.ReadOnly = True
        '
        'GridColumn04
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = StringResources.LookupString(1014497059)
        DataGridViewCellStyle6.NullValue = Nothing
        Me.GridColumn04.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.GridColumn04, StringResources.LookupString(1014489841))
        Me.GridColumn04.Name = StringResources.LookupString(1014489841)
        Me.GridColumn04.ReadOnly = True
        '
        'GridColumn05
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = StringResources.LookupString(1014497059)
        DataGridViewCellStyle7.NullValue = Nothing
        Me.GridColumn05.DefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.GridColumn05, StringResources.LookupString(1014489853))
        Me.GridColumn05.Name = StringResources.LookupString(1014489853)
        Me.GridColumn05.ReadOnly = True
        '
        'GridColumn06
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        DataGridViewCellStyle8.Format = StringResources.LookupString(1014497059)
        DataGridViewCellStyle8.NullValue = Nothing
        Me.GridColumn06.DefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.GridColumn06, StringResources.LookupString(1014489736))
        Me.GridColumn06.Name = StringResources.LookupString(1014489736)
        Me.GridColumn06.ReadOnly = True
        '
        'GridColumn07
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = StringResources.LookupString(1014489749)
        DataGridViewCellStyle9.NullValue = Nothing
        Me.GridColumn07.DefaultCellStyle = DataGridViewCellStyle9
        resources.ApplyResources(Me.GridColumn07, StringResources.LookupString(1014489758))
        Me.GridColumn07.Name = StringResources.LookupString(1014489758)
        Me.GridColumn07.ReadOnly = True
        '
        'GridColumn08
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Format = StringResources.LookupString(1014489749)
        DataGridViewCellStyle10.NullValue = Nothing
        Me.GridColumn08.DefaultCellStyle = DataGridViewCellStyle10
        resources.ApplyResources(Me.GridColumn08, StringResources.LookupString(1014489778))
        Me.GridColumn08.Name = StringResources.LookupString(1014489778)
        Me.GridColumn08.ReadOnly = True
        '
        'GridColumn09
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.Format = StringResources.LookupString(1014489668)
        DataGridViewCellStyle11.NullValue = Nothing
        Me.GridColumn09.DefaultCellStyle = DataGridViewCellStyle11
        resources.ApplyResources(Me.GridColumn09, StringResources.LookupString(1014489677))
        Me.GridColumn09.Name = StringResources.LookupString(1014489677)
        Me.GridColumn09.ReadOnly = True
        '
        'FooterTab
        '
        Me.FooterTab.Controls.Add(Me.FooterGrid)
        resources.ApplyResources(Me.FooterTab, StringResources.LookupString(1014489691))
        Me.FooterTab.Name = StringResources.LookupString(1014489691)
        Me.FooterTab.UseVisualStyleBackColor = True
        '
        'FooterGrid
        '
        Me.FooterGrid.AllowUserToAddRows = False
        Me.FooterGrid.AllowUserToDeleteRows = False
        Me.FooterGrid.AllowUserToResizeRows = False
        Me.FooterGrid.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.FooterGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.KeyColumn, Me.LabelColumn, Me.CountColumn, Me.ScoreColumn, Me.RankColumn, Me.OwnerColumn, Me.SizeColumn, Me.StateColumn, Me.SourceColumn, Me.TargetColumn, Me.LinkColumn, Me.TagColumn, Me.NoteColumn, Me.DescriptionColumn, Me.AuthorColumn, Me.TimeColumn, Me.FooterColumn17, Me.FooterColumn18, Me.FooterColumn19, Me.FooterColumn20})
        resources.ApplyResources(Me.FooterGrid, StringResources.LookupString(1014489705))
        Me.FooterGrid.MultiSelect = False
        Me.FooterGrid.Name = StringResources.LookupString(1014489705)
        Me.FooterGrid.ReadOnly = True
        Me.FooterGrid.RowHeadersVisible = False
        Me.FooterGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'KeyColumn
        '
        DataGridViewCellStyle12.Format = StringResources.LookupString(1014487600)
        DataGridViewCellStyle12.NullValue = Nothing
        Me.KeyColumn.DefaultCellStyle = DataGridViewCellStyle12
        resources.ApplyResources(Me.KeyColumn, StringResources.LookupString(1014489721))
        Me.KeyColumn.Name = StringResources.LookupString(1014489721)
        Me.KeyColumn.ReadOnly = True
        '
        'LabelColumn
        '
        resources.ApplyResources(Me.LabelColumn, StringResources.LookupString(1014489608))
        Me.LabelColumn.Name = StringResources.LookupString(1014489608)
        Me.LabelColumn.ReadOnly = True
        '
        'CountColumn
        '
        resources.ApplyResources(Me.CountColumn, StringResources.LookupString(1014489623))
        Me.CountColumn.Name = StringResources.LookupString(1014489623)
        Me.CountColumn.ReadOnly = True
        '
        'ScoreColumn
        '
        resources.ApplyResources(Me.ScoreColumn, StringResources.LookupString(1014489639))
        Me.ScoreColumn.Name = StringResources.LookupString(1014489639)
        Me.ScoreColumn.ReadOnly = True
        '
        'RankColumn
        '
        resources.ApplyResources(Me.RankColumn, StringResources.LookupString(1014489654))
        Me.RankColumn.Name = StringResources.LookupString(1014489654)
        Me.RankColumn.ReadOnly = True
        '
        'OwnerColumn
        '
        resources.ApplyResources(Me.OwnerColumn, StringResources.LookupString(1014472138))
        Me.OwnerColumn.Name = StringResources.LookupString(1014472138)
        Me.OwnerColumn.ReadOnly = True
        '
        'SizeColumn
        '
        resources.ApplyResources(Me.SizeColumn, StringResources.LookupString(1014472154))
        Me.SizeColumn.Name = StringResources.LookupString(1014472154)
        Me.SizeColumn.ReadOnly = True
        '
        'StateColumn
        '
        resources.ApplyResources(Me.StateColumn, StringResources.LookupString(1014472167))
        Me.StateColumn.Name = StringResources.LookupString(1014472167)
        Me.StateColumn.ReadOnly = True
        '
        'SourceColumn
        '
        resources.ApplyResources(Me.SourceColumn, StringResources.LookupString(1014472187))
        Me.SourceColumn.Name = StringResources.LookupString(1014472187)
        Me.SourceColumn.ReadOnly = True
        '
        'TargetColumn
        '
        resources.ApplyResources(Me.TargetColumn, StringResources.LookupString(1014472074))
        Me.TargetColumn.Name = StringResources.LookupString(1014472074)
        Me.TargetColumn.ReadOnly = True
        '
        'LinkColumn
        '
        resources.ApplyResources(Me.LinkColumn, StringResources.LookupString(1014472093))
        Me.LinkColumn.Name = StringResources.LookupString(1014472093)
        Me.LinkColumn.ReadOnly = True
        '
        'TagColumn
        '
        resources.ApplyResources(Me.TagColumn, StringResources.LookupString(1014472111))
        Me.TagColumn.Name = StringResources.LookupString(1014472111)
        Me.TagColumn.ReadOnly = True
        '
        'NoteColumn
        '
        resources.ApplyResources(Me.NoteColumn, StringResources.LookupString(1014472127))
        Me.NoteColumn.Name = StringResources.LookupString(1014472127)
        Me.NoteColumn.ReadOnly = True
        '
        'DescriptionColumn
        '
        resources.ApplyResources(Me.DescriptionColumn, StringResources.LookupString(1014472013))
        Me.DescriptionColumn.Name = StringResources.LookupString(1014472013)
        Me.DescriptionColumn.ReadOnly = True
        '
        'AuthorColumn
        '
        resources.ApplyResources(Me.AuthorColumn, StringResources.LookupString(1014472034))
        Me.AuthorColumn.Name = StringResources.LookupString(1014472034)
        Me.AuthorColumn.ReadOnly = True
        '
        'TimeColumn
        '
        resources.ApplyResources(Me.TimeColumn, StringResources.LookupString(1014472053))
        Me.TimeColumn.Name = StringResources.LookupString(1014472053)
        Me.TimeColumn.ReadOnly = True
        '
        'FooterColumn17
        '
        resources.ApplyResources(Me.FooterColumn17, StringResources.LookupString(1014471943))
        Me.FooterColumn17.Name = StringResources.LookupString(1014471943)
        Me.FooterColumn17.ReadOnly = True
        '
        'FooterColumn18
        '
        resources.ApplyResources(Me.FooterColumn18, StringResources.LookupString(1014471956))
        Me.FooterColumn18.Name = StringResources.LookupString(1014471956)
        Me.FooterColumn18.ReadOnly = True
        '
        'FooterColumn19
        '
        resources.ApplyResources(Me.FooterColumn19, StringResources.LookupString(1014471972))
        Me.FooterColumn19.Name = StringResources.LookupString(1014471972)
        Me.FooterColumn19.ReadOnly = True
        '
        'FooterColumn20
        '
        resources.ApplyResources(Me.FooterColumn20, StringResources.LookupString(1014471986))
        Me.FooterColumn20.Name = StringResources.LookupString(1014471986)
        Me.FooterColumn20.ReadOnly = True
        '
        'FooterLabel
        '
        resources.ApplyResources(Me.FooterLabel, StringResources.LookupString(1014471875))
        Me.FooterLabel.AutoEllipsis = True
        Me.FooterLabel.BackColor = System.Drawing.Color.White
        Me.FooterLabel.ForeColor = System.Drawing.Color.Black
        Me.FooterLabel.Name = StringResources.LookupString(1014471875)
        '
        'HeaderLabel
        '
        resources.ApplyResources(Me.HeaderLabel, StringResources.LookupString(1014471903))
        Me.HeaderLabel.AutoEllipsis = True
        Me.HeaderLabel.ForeColor = System.Drawing.Color.White
        Me.HeaderLabel.Name = StringResources.LookupString(1014471903)
        '
        'StatusLabel
        '
        resources.ApplyResources(Me.StatusLabel, StringResources.LookupString(1014471929))
        Me.StatusLabel.AutoEllipsis = True
        Me.StatusLabel.BackColor = System.Drawing.Color.White
        Me.StatusLabel.ForeColor = System.Drawing.Color.Black
        Me.StatusLabel.Name = StringResources.LookupString(1014471929)
        '
        'TabPage05
        '
        Me.TabPage05.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(52, Byte), Integer), CType(CType(54, Byte), Integer))
        Me.TabPage05.Controls.Add(Me.tabControlFour)
        resources.ApplyResources(Me.TabPage05, StringResources.LookupString(1014471822))
        Me.TabPage05.Name = StringResources.LookupString(1014471822)
        '
        'tabControlFour
        '
        resources.ApplyResources(Me.tabControlFour, StringResources.LookupString(1014471845))
        Me.tabControlFour.Controls.Add(Me.newsAndInfoTabPage)
        Me.tabControlFour.Name = StringResources.LookupString(1014471845)
        Me.tabControlFour.SelectedIndex = 0
        '
        'newsAndInfoTabPage
        '
        Me.newsAndInfoTabPage.Controls.Add(Me.DataGridView01)
        resources.ApplyResources(Me.newsAndInfoTabPage, StringResources.LookupString(1014471863))
        Me.newsAndInfoTabPage.Name = StringResources.LookupString(1014471863)
        Me.newsAndInfoTabPage.UseVisualStyleBackColor = True
        '
        'DataGridView01
        '
        Me.DataGridView01.AllowUserToAddRows = False
        Me.DataGridView01.AllowUserToDeleteRows = False
        Me.DataGridView01.AllowUserToResizeRows = False
        Me.DataGridView01.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.DataGridView01.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView01.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NameColumn, Me.ValueColumn, Me.TypeColumn, Me.newsSymbolColumn})
        resources.ApplyResources(Me.DataGridView01, StringResources.LookupString(1014471755))
        Me.DataGridView01.Name = StringResources.LookupString(1014471755)
        Me.DataGridView01.ReadOnly = True
        Me.DataGridView01.RowHeadersVisible = False
        Me.DataGridView01.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'NameColumn
        '
        DataGridViewCellStyle13.Format = StringResources.LookupString(1014471776)
        DataGridViewCellStyle13.NullValue = Nothing
        Me.NameColumn.DefaultCellStyle = DataGridViewCellStyle13
        resources.ApplyResources(Me.NameColumn, StringResources.LookupString(1014471793))
        Me.NameColumn.Name = StringResources.LookupString(1014471793)
        Me.NameColumn.ReadOnly = True
        '
        'ValueColumn
        '
        resources.ApplyResources(Me.ValueColumn, StringResources.LookupString(1014471680))
        Me.ValueColumn.Name = StringResources.LookupString(1014471680)
        Me.ValueColumn.ReadOnly = True
        '
        'TypeColumn
        '
        resources.ApplyResources(Me.TypeColumn, StringResources.LookupString(1014471694))
        Me.TypeColumn.Name = StringResources.LookupString(1014471694)
        Me.TypeColumn.ReadOnly = True
        '
        'newsSymbolColumn
        '
        resources.ApplyResources(Me.newsSymbolColumn, StringResources.LookupString(1014471709))
        Me.newsSymbolColumn.Name = StringResources.LookupString(1014471709)
        Me.newsSymbolColumn.ReadOnly = True
        '
        'TabPage06
        '
        Me.TabPage06.Controls.Add(Me.WebBrowser02)
        resources.ApplyResources(Me.TabPage06, StringResources.LookupString(1014471726))
        Me.TabPage06.Name = StringResources.LookupString(1014471726)
        Me.TabPage06.UseVisualStyleBackColor = True
        '
        'WebBrowser02
        '
        resources.ApplyResources(Me.WebBrowser02, StringResources.LookupString(1014472641))
        Me.WebBrowser02.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser02.Name = StringResources.LookupString(1014472641)
        Me.WebBrowser02.ScriptErrorsSuppressed = True
        '
        'MainToolStrip
        '
        resources.ApplyResources(Me.MainToolStrip, StringResources.LookupString(1014472659))
        Me.MainToolStrip.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.MainToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.MainToolStrip.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.MainToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolButtonOne, Me.ToolSeparatorTwo, Me.ToolButtonTwo, Me.ToolButtonThree, Me.ToolSeparatorOne, Me.ToolButtonFour, Me.ToolButtonFive, Me.ToolSeparatorThree, Me.SplitButton01, Me.ToolButtonSeven, Me.ToolButtonSix, Me.ToolSeparatorFour, Me.SplitButton02, Me.ToolSplitButton, Me.SeparatorEight, Me.ToolLabel, Me.ToolTextBox, Me.Separator06, Me.HomeLabel})
        Me.MainToolStrip.Name = StringResources.LookupString(1014472659)
        Me.MainToolStrip.TabStop = True
        '
        'ToolButtonOne
        '
        resources.ApplyResources(Me.ToolButtonOne, StringResources.LookupString(1014472676))
        Me.ToolButtonOne.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolButtonOne.Name = StringResources.LookupString(1014472676)
        '
        'ToolSeparatorTwo
        '
        Me.ToolSeparatorTwo.Name = StringResources.LookupString(1014472701)
        resources.ApplyResources(Me.ToolSeparatorTwo, StringResources.LookupString(1014472701))
        '
        'ToolButtonTwo
        '
        resources.ApplyResources(Me.ToolButtonTwo, StringResources.LookupString(1014472599))
        Me.ToolButtonTwo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolButtonTwo.Name = StringResources.LookupString(1014472599)
        '
        'ToolButtonThree
        '
        resources.ApplyResources(Me.ToolButtonThree, StringResources.LookupString(1014472621))
        Me.ToolButtonThree.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolButtonThree.Name = StringResources.LookupString(1014472621)
        '
        'ToolSeparatorOne
        '
        Me.ToolSeparatorOne.Name = StringResources.LookupString(1014472515)
        resources.ApplyResources(Me.ToolSeparatorOne, StringResources.LookupString(1014472515))
        '
        'ToolButtonFour
        '
        resources.ApplyResources(Me.ToolButtonFour, StringResources.LookupString(1014472541))
        Me.ToolButtonFour.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolButtonFour.Name = StringResources.LookupString(1014472541)
        '
        'ToolButtonFive
        '
        resources.ApplyResources(Me.ToolButtonFive, StringResources.LookupString(1014472562))
        Me.ToolButtonFive.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolButtonFive.Name = StringResources.LookupString(1014472562)
        '
        'ToolSeparatorThree
        '
        Me.ToolSeparatorThree.Name = StringResources.LookupString(1014472455)
        resources.ApplyResources(Me.ToolSeparatorThree, StringResources.LookupString(1014472455))
        '
        'SplitButton01
        '
        resources.ApplyResources(Me.SplitButton01, StringResources.LookupString(1014472482))
        Me.SplitButton01.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SplitButton01.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem01, Me.MenuItem02, Me.Separator01, Me.MenuItem03, Me.MenuItem04})
        Me.SplitButton01.Name = StringResources.LookupString(1014472482)
        '
        'MenuItem01
        '
        Me.MenuItem01.Name = StringResources.LookupString(1014472501)
        resources.ApplyResources(Me.MenuItem01, StringResources.LookupString(1014472501))
        '
        'MenuItem02
        '
        Me.MenuItem02.Name = StringResources.LookupString(1014472406)
        resources.ApplyResources(Me.MenuItem02, StringResources.LookupString(1014472406))
        '
        'Separator01
        '
        Me.Separator01.Name = StringResources.LookupString(1014472444)
        resources.ApplyResources(Me.Separator01, StringResources.LookupString(1014472444))
        '
        'MenuItem03
        '
        Me.MenuItem03.Name = StringResources.LookupString(1014472342)
        resources.ApplyResources(Me.MenuItem03, StringResources.LookupString(1014472342))
        '
        'MenuItem04
        '
        Me.MenuItem04.Name = StringResources.LookupString(1014472257)
        resources.ApplyResources(Me.MenuItem04, StringResources.LookupString(1014472257))
        '
        'ToolButtonSeven
        '
        Me.ToolButtonSeven.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolButtonSeven, StringResources.LookupString(1014472303))
        Me.ToolButtonSeven.Name = StringResources.LookupString(1014472303)
        '
        'ToolButtonSix
        '
        resources.ApplyResources(Me.ToolButtonSix, StringResources.LookupString(1014472197))
        Me.ToolButtonSix.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolButtonSix.Name = StringResources.LookupString(1014472197)
        '
        'ToolSeparatorFour
        '
        resources.ApplyResources(Me.ToolSeparatorFour, StringResources.LookupString(1014472211))
        Me.ToolSeparatorFour.Name = StringResources.LookupString(1014472211)
        '
        'SplitButton02
        '
        Me.SplitButton02.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SplitButton02.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem13, Me.MenuItem12})
        Me.SplitButton02.Image = ImageResources.GetBitmap15()
        resources.ApplyResources(Me.SplitButton02, StringResources.LookupString(1014472238))
        Me.SplitButton02.Name = StringResources.LookupString(1014472238)
        '
        'MenuItem13
        '
        Me.MenuItem13.Name = StringResources.LookupString(1014471106)
        resources.ApplyResources(Me.MenuItem13, StringResources.LookupString(1014471106))
        '
        'MenuItem12
        '
        Me.MenuItem12.Name = StringResources.LookupString(1014471140)
        resources.ApplyResources(Me.MenuItem12, StringResources.LookupString(1014471140))
        '
        'ToolSplitButton
        '
        resources.ApplyResources(Me.ToolSplitButton, StringResources.LookupString(1014471043))
        Me.ToolSplitButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolSplitButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemEleven, Me.MenuItemFifteen, Me.MenuItemEighteen, Me.ToolSeparatorSix, Me.MenuItemNineteen, Me.MenuItemTwenty, Me.Separator04, Me.MenuItemTwentyTwo, Me.ToolSeparatorSeven, Me.MenuItemTwentyOne, Me.CloseItem})
        Me.ToolSplitButton.Name = StringResources.LookupString(1014471043)
        '
        'MenuItemEleven
        '
        Me.MenuItemEleven.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemTwelve, Me.ToolSeparatorFive, Me.MenuItemThirteen, Me.MenuItemFourteen})
        Me.MenuItemEleven.Name = StringResources.LookupString(1014471064)
        resources.ApplyResources(Me.MenuItemEleven, StringResources.LookupString(1014471064))
        '
        'MenuItemTwelve
        '
        Me.MenuItemTwelve.Name = StringResources.LookupString(1014471097)
        resources.ApplyResources(Me.MenuItemTwelve, StringResources.LookupString(1014471097))
        '
        'ToolSeparatorFive
        '
        Me.ToolSeparatorFive.Name = StringResources.LookupString(1014471007)
        resources.ApplyResources(Me.ToolSeparatorFive, StringResources.LookupString(1014471007))
        '
        'MenuItemThirteen
        '
        Me.MenuItemThirteen.Name = StringResources.LookupString(1014471034)
        resources.ApplyResources(Me.MenuItemThirteen, StringResources.LookupString(1014471034))
        '
        'MenuItemFourteen
        '
        Me.MenuItemFourteen.Name = StringResources.LookupString(1014470942)
        resources.ApplyResources(Me.MenuItemFourteen, StringResources.LookupString(1014470942))
        '
        'MenuItemFifteen
        '
        Me.MenuItemFifteen.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemSixteen, Me.MenuItemSeventeen})
        Me.MenuItemFifteen.Name = StringResources.LookupString(1014470849)
        resources.ApplyResources(Me.MenuItemFifteen, StringResources.LookupString(1014470849))
        '
        'MenuItemSixteen
        '
        Me.MenuItemSixteen.Name = StringResources.LookupString(1014470881)
        resources.ApplyResources(Me.MenuItemSixteen, StringResources.LookupString(1014470881))
        '
        'MenuItemSeventeen
        '
        Me.MenuItemSeventeen.Name = StringResources.LookupString(1014470911)
        resources.ApplyResources(Me.MenuItemSeventeen, StringResources.LookupString(1014470911))
        '
        'MenuItemEighteen
        '
        Me.MenuItemEighteen.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem08, Me.MenuItem09, Me.Separator03, Me.MenuItem10, Me.MenuItem11})
        Me.MenuItemEighteen.Name = StringResources.LookupString(1014470817)
        resources.ApplyResources(Me.MenuItemEighteen, StringResources.LookupString(1014470817))
        '
        'MenuItem08
        '
        Me.MenuItem08.Name = StringResources.LookupString(1014470720)
        resources.ApplyResources(Me.MenuItem08, StringResources.LookupString(1014470720))
        '
        'MenuItem09
        '
        Me.MenuItem09.Name = StringResources.LookupString(1014470757)
        resources.ApplyResources(Me.MenuItem09, StringResources.LookupString(1014470757))
        '
        'Separator03
        '
        Me.Separator03.Name = StringResources.LookupString(1014470661)
        resources.ApplyResources(Me.Separator03, StringResources.LookupString(1014470661))
        '
        'MenuItem10
        '
        Me.MenuItem10.Name = StringResources.LookupString(1014470687)
        resources.ApplyResources(Me.MenuItem10, StringResources.LookupString(1014470687))
        '
        'MenuItem11
        '
        Me.MenuItem11.Name = StringResources.LookupString(1014471616)
        resources.ApplyResources(Me.MenuItem11, StringResources.LookupString(1014471616))
        '
        'ToolSeparatorSix
        '
        Me.ToolSeparatorSix.Name = StringResources.LookupString(1014471654)
        resources.ApplyResources(Me.ToolSeparatorSix, StringResources.LookupString(1014471654))
        '
        'MenuItemNineteen
        '
        Me.MenuItemNineteen.Name = StringResources.LookupString(1014471553)
        resources.ApplyResources(Me.MenuItemNineteen, StringResources.LookupString(1014471553))
        '
        'MenuItemTwenty
        '
        Me.MenuItemTwenty.Name = StringResources.LookupString(1014471584)
        resources.ApplyResources(Me.MenuItemTwenty, StringResources.LookupString(1014471584))
        '
        'Separator04
        '
        Me.Separator04.Name = StringResources.LookupString(1014471613)
        resources.ApplyResources(Me.Separator04, StringResources.LookupString(1014471613))
        '
        'MenuItemTwentyTwo
        '
        Me.MenuItemTwentyTwo.Name = StringResources.LookupString(1014471512)
        resources.ApplyResources(Me.MenuItemTwentyTwo, StringResources.LookupString(1014471512))
        '
        'ToolSeparatorSeven
        '
        Me.ToolSeparatorSeven.Name = StringResources.LookupString(1014471541)
        resources.ApplyResources(Me.ToolSeparatorSeven, StringResources.LookupString(1014471541))
        '
        'MenuItemTwentyOne
        '
        Me.MenuItemTwentyOne.Name = StringResources.LookupString(1014471440)
        resources.ApplyResources(Me.MenuItemTwentyOne, StringResources.LookupString(1014471440))
        '
        'CloseItem
        '
        Me.CloseItem.Name = StringResources.LookupString(1014471468)
        resources.ApplyResources(Me.CloseItem, StringResources.LookupString(1014471468))
        '
        'SeparatorEight
        '
        Me.SeparatorEight.Name = StringResources.LookupString(1014471372)
        resources.ApplyResources(Me.SeparatorEight, StringResources.LookupString(1014471372))
        '
        'ToolLabel
        '
        Me.ToolLabel.Name = StringResources.LookupString(1014471399)
        resources.ApplyResources(Me.ToolLabel, StringResources.LookupString(1014471399))
        '
        'ToolTextBox
        '
        Me.ToolTextBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ToolTextBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.ToolTextBox.Name = StringResources.LookupString(1014471421)
        resources.ApplyResources(Me.ToolTextBox, StringResources.LookupString(1014471421))
        '
        'Separator06
        '
        Me.Separator06.Name = StringResources.LookupString(1014471315)
        resources.ApplyResources(Me.Separator06, StringResources.LookupString(1014471315))
        '
        'HomeLabel
        '
        Me.HomeLabel.IsLink = True
        Me.HomeLabel.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.HomeLabel.Name = StringResources.LookupString(1014471342)
        resources.ApplyResources(Me.HomeLabel, StringResources.LookupString(1014471342))
        '
        'PictureBox05
        '
        resources.ApplyResources(Me.PictureBox05, StringResources.LookupString(1014471235))
        Me.PictureBox05.BackColor = System.Drawing.Color.White
        Me.PictureBox05.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox05.InitialImage = ImageResources.GetBitmap8()
        Me.PictureBox05.Name = StringResources.LookupString(1014471235)
        Me.PictureBox05.TabStop = False
        '
        'Label03
        '
        resources.ApplyResources(Me.Label03, StringResources.LookupString(1014471252))
        Me.Label03.BackColor = System.Drawing.Color.DarkOrange
        Me.Label03.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label03.Name = StringResources.LookupString(1014471252)
        '
        'Label02
        '
        resources.ApplyResources(Me.Label02, StringResources.LookupString(1014471273))
        Me.Label02.BackColor = System.Drawing.Color.DarkOrange
        Me.Label02.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label02.Name = StringResources.LookupString(1014471273)
        '
        'Label01
        '
        resources.ApplyResources(Me.Label01, StringResources.LookupString(1014471288))
        Me.Label01.BackColor = System.Drawing.Color.DarkOrange
        Me.Label01.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label01.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label01.Name = StringResources.LookupString(1014471288)
        '
        'ItemList
        '
        Me.ItemList.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.ItemList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.ItemList, StringResources.LookupString(1014471184))
        Me.ItemList.FormattingEnabled = True
        Me.ItemList.Name = StringResources.LookupString(1014471184)
        '
        'IconList
        '
        Me.IconList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        resources.ApplyResources(Me.IconList, StringResources.LookupString(1014471202))
        Me.IconList.TransparentColor = System.Drawing.Color.Transparent
        '
        'MainMenu
        '
        resources.ApplyResources(Me.MainMenu, StringResources.LookupString(1014471219))
        Me.MainMenu.GripStyle = System.Windows.Forms.ToolStripGripStyle.Visible
        Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.fileHeaderItem, Me.updateHeaderItem, Me.dataServerHeaderItem, Me.optionsHeaderItem, Me.helpHeaderItem})
        Me.MainMenu.Name = StringResources.LookupString(1014471219)
        '
        'fileHeaderItem
        '
        Me.fileHeaderItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.portfolioArrowItem, Me.securityArrowItem, Me.MenuSeparatorTwo, Me.exitTopItem})
        Me.fileHeaderItem.Name = StringResources.LookupString(1014470081)
        resources.ApplyResources(Me.fileHeaderItem, StringResources.LookupString(1014470081))
        '
        'portfolioArrowItem
        '
        Me.portfolioArrowItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.newPortfolioItem, Me.MenuSeparatorOne, Me.addPortfolioTopItem, Me.deletePortfolioTopItem})
        Me.portfolioArrowItem.Name = StringResources.LookupString(1014470107)
        resources.ApplyResources(Me.portfolioArrowItem, StringResources.LookupString(1014470107))
        '
        'newPortfolioItem
        '
        Me.newPortfolioItem.Name = StringResources.LookupString(1014470137)
        resources.ApplyResources(Me.newPortfolioItem, StringResources.LookupString(1014470137))
        '
        'MenuSeparatorOne
        '
        Me.MenuSeparatorOne.Name = StringResources.LookupString(1014470037)
        resources.ApplyResources(Me.MenuSeparatorOne, StringResources.LookupString(1014470037))
        '
        'addPortfolioTopItem
        '
        Me.addPortfolioTopItem.Name = StringResources.LookupString(1014470064)
        resources.ApplyResources(Me.addPortfolioTopItem, StringResources.LookupString(1014470064))
        '
        'deletePortfolioTopItem
        '
        Me.deletePortfolioTopItem.Name = StringResources.LookupString(1014469968)
        resources.ApplyResources(Me.deletePortfolioTopItem, StringResources.LookupString(1014469968))
        '
        'securityArrowItem
        '
        Me.securityArrowItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.addSecurityTopItem, Me.deleteSecurityTopItem})
        Me.securityArrowItem.Name = StringResources.LookupString(1014470003)
        resources.ApplyResources(Me.securityArrowItem, StringResources.LookupString(1014470003))
        '
        'addSecurityTopItem
        '
        Me.addSecurityTopItem.Name = StringResources.LookupString(1014469904)
        resources.ApplyResources(Me.addSecurityTopItem, StringResources.LookupString(1014469904))
        '
        'deleteSecurityTopItem
        '
        Me.deleteSecurityTopItem.Name = StringResources.LookupString(1014469935)
        resources.ApplyResources(Me.deleteSecurityTopItem, StringResources.LookupString(1014469935))
        '
        'MenuSeparatorTwo
        '
        Me.MenuSeparatorTwo.Name = StringResources.LookupString(1014469833)
        resources.ApplyResources(Me.MenuSeparatorTwo, StringResources.LookupString(1014469833))
        '
        'exitTopItem
        '
        Me.exitTopItem.Name = StringResources.LookupString(1014469860)
        resources.ApplyResources(Me.exitTopItem, StringResources.LookupString(1014469860))
        '
        'updateHeaderItem
        '
        Me.updateHeaderItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.updateAllTopItem, Me.updateSelectedTopItem, Me.MenuSeparatorThree, Me.reloadAllTopItem, Me.reloadSelectedSecurityTopItem})
        Me.updateHeaderItem.Name = StringResources.LookupString(1014469884)
        resources.ApplyResources(Me.updateHeaderItem, StringResources.LookupString(1014469884))
        '
        'updateAllTopItem
        '
        Me.updateAllTopItem.Name = StringResources.LookupString(1014469784)
        resources.ApplyResources(Me.updateAllTopItem, StringResources.LookupString(1014469784))
        '
        'updateSelectedTopItem
        '
        Me.updateSelectedTopItem.Name = StringResources.LookupString(1014469813)
        resources.ApplyResources(Me.updateSelectedTopItem, StringResources.LookupString(1014469813))
        '
        'MenuSeparatorThree
        '
        Me.MenuSeparatorThree.Name = StringResources.LookupString(1014469719)
        resources.ApplyResources(Me.MenuSeparatorThree, StringResources.LookupString(1014469719))
        '
        'reloadAllTopItem
        '
        Me.reloadAllTopItem.Name = StringResources.LookupString(1014469746)
        resources.ApplyResources(Me.reloadAllTopItem, StringResources.LookupString(1014469746))
        '
        'reloadSelectedSecurityTopItem
        '
        Me.reloadSelectedSecurityTopItem.Name = StringResources.LookupString(1014469647)
        resources.ApplyResources(Me.reloadSelectedSecurityTopItem, StringResources.LookupString(1014469647))
        '
        'dataServerHeaderItem
        '
        Me.dataServerHeaderItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.eodServerItem, Me.yahooEodItem})
        Me.dataServerHeaderItem.Name = StringResources.LookupString(1014469689)
        resources.ApplyResources(Me.dataServerHeaderItem, StringResources.LookupString(1014469689))
        '
        'eodServerItem
        '
        Me.eodServerItem.Name = StringResources.LookupString(1014470617)
        resources.ApplyResources(Me.eodServerItem, StringResources.LookupString(1014470617))
        '
        'yahooEodItem
        '
        Me.yahooEodItem.Name = StringResources.LookupString(1014470528)
        resources.ApplyResources(Me.yahooEodItem, StringResources.LookupString(1014470528))
        '
        'optionsHeaderItem
        '
        Me.optionsHeaderItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.optionsTopItem, Me.MenuSeparatorFour, Me.SelectAllItem, Me.OptionsItem})
        Me.optionsHeaderItem.Name = StringResources.LookupString(1014470556)
        resources.ApplyResources(Me.optionsHeaderItem, StringResources.LookupString(1014470556))
        '
        'optionsTopItem
        '
        Me.optionsTopItem.Name = StringResources.LookupString(1014470585)
        resources.ApplyResources(Me.optionsTopItem, StringResources.LookupString(1014470585))
        '
        'MenuSeparatorFour
        '
        Me.MenuSeparatorFour.Name = StringResources.LookupString(1014470484)
        resources.ApplyResources(Me.MenuSeparatorFour, StringResources.LookupString(1014470484))
        '
        'SelectAllItem
        '
        Me.SelectAllItem.Name = StringResources.LookupString(1014470511)
        resources.ApplyResources(Me.SelectAllItem, StringResources.LookupString(1014470511))
        '
        'OptionsItem
        '
        Me.OptionsItem.Name = StringResources.LookupString(1014470411)
        resources.ApplyResources(Me.OptionsItem, StringResources.LookupString(1014470411))
        '
        'helpHeaderItem
        '
        Me.helpHeaderItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.helpCenterTopItem, Me.contactUsItem, Me.MenuSeparatorFive, Me.privacyPolicyItem, Me.termsOfServiceItem, Me.MenuSeparatorSix, Me.appWebsiteItem, Me.showWelcomeItem, Me.userAccountItem, Me.MenuSeparatorSeven, Me.aboutAppItem})
        Me.helpHeaderItem.Name = StringResources.LookupString(1014470442)
        resources.ApplyResources(Me.helpHeaderItem, StringResources.LookupString(1014470442))
        '
        'helpCenterTopItem
        '
        Me.helpCenterTopItem.Name = StringResources.LookupString(1014470340)
        resources.ApplyResources(Me.helpCenterTopItem, StringResources.LookupString(1014470340))
        '
        'contactUsItem
        '
        Me.contactUsItem.Name = StringResources.LookupString(1014470370)
        resources.ApplyResources(Me.contactUsItem, StringResources.LookupString(1014470370))
        '
        'MenuSeparatorFive
        '
        Me.MenuSeparatorFive.Name = StringResources.LookupString(1014470399)
        resources.ApplyResources(Me.MenuSeparatorFive, StringResources.LookupString(1014470399))
        '
        'privacyPolicyItem
        '
        Me.privacyPolicyItem.Name = StringResources.LookupString(1014470298)
        resources.ApplyResources(Me.privacyPolicyItem, StringResources.LookupString(1014470298))
        '
        'termsOfServiceItem
        '
        Me.termsOfServiceItem.Name = StringResources.LookupString(1014470331)
        resources.ApplyResources(Me.termsOfServiceItem, StringResources.LookupString(1014470331))
        '
        'MenuSeparatorSix
        '
        Me.MenuSeparatorSix.Name = StringResources.LookupString(1014470237)
        resources.ApplyResources(Me.MenuSeparatorSix, StringResources.LookupString(1014470237))
        '
        'appWebsiteItem
        '
        Me.appWebsiteItem.Name = StringResources.LookupString(1014470264)
        resources.ApplyResources(Me.appWebsiteItem, StringResources.LookupString(1014470264))
        '
        'showWelcomeItem
        '
        Me.showWelcomeItem.Name = StringResources.LookupString(1014470166)
        resources.ApplyResources(Me.showWelcomeItem, StringResources.LookupString(1014470166))
        '
        'userAccountItem
        '
        Me.userAccountItem.Name = StringResources.LookupString(1014470197)
        resources.ApplyResources(Me.userAccountItem, StringResources.LookupString(1014470197))
        '
        'MenuSeparatorSeven
        '
        Me.MenuSeparatorSeven.Name = StringResources.LookupString(1014469076)
        resources.ApplyResources(Me.MenuSeparatorSeven, StringResources.LookupString(1014469076))
        '
        'aboutAppItem
        '
        Me.aboutAppItem.Name = StringResources.LookupString(1014469103)
        resources.ApplyResources(Me.aboutAppItem, StringResources.LookupString(1014469103))
        '
        'StatusBar
        '
        resources.ApplyResources(Me.StatusBar, StringResources.LookupString(1014469003))
        Me.StatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusText, Me.ProgressStatus, Me.SizeStatus, Me.statusXAxisLabel, Me.ModeStatus, Me.statusYAxisLabel, Me.ClockStatus})
        Me.StatusBar.Name = StringResources.LookupString(1014469003)
        '
        'StatusText
        '
        Me.StatusText.BackColor = System.Drawing.SystemColors.Control
        Me.StatusText.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.StatusText.Name = StringResources.LookupString(1014469022)
        resources.ApplyResources(Me.StatusText, StringResources.LookupString(1014469022))
        '
        'ProgressStatus
        '
        Me.ProgressStatus.BackColor = System.Drawing.SystemColors.Control
        Me.ProgressStatus.Name = StringResources.LookupString(1014469046)
        resources.ApplyResources(Me.ProgressStatus, StringResources.LookupString(1014469046))
        Me.ProgressStatus.Spring = True
        '
        'SizeStatus
        '
        Me.SizeStatus.BackColor = System.Drawing.SystemColors.Control
        Me.SizeStatus.BorderSides = CType((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.SizeStatus.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.SizeStatus.Name = StringResources.LookupString(1014468950)
        resources.ApplyResources(Me.SizeStatus, StringResources.LookupString(1014468950))
        '
        'statusXAxisLabel
        '
        Me.statusXAxisLabel.BackColor = System.Drawing.SystemColors.Control
        Me.statusXAxisLabel.Name = StringResources.LookupString(1014468978)
        resources.ApplyResources(Me.statusXAxisLabel, StringResources.LookupString(1014468978))
        '
        'ModeStatus
        '
        Me.ModeStatus.BackColor = System.Drawing.SystemColors.Control
        Me.ModeStatus.BorderSides = CType((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ModeStatus.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.ModeStatus.Name = StringResources.LookupString(1014468871)
        resources.ApplyResources(Me.ModeStatus, StringResources.LookupString(1014468871))
        '
        'statusYAxisLabel
        '
        Me.statusYAxisLabel.BackColor = System.Drawing.SystemColors.Control
        Me.statusYAxisLabel.Name = StringResources.LookupString(1014468899)
        resources.ApplyResources(Me.statusYAxisLabel, StringResources.LookupString(1014468899))
        '
        'ClockStatus
        '
        Me.ClockStatus.BackColor = System.Drawing.SystemColors.Control
        Me.ClockStatus.BorderSides = CType((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ClockStatus.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.ClockStatus.Name = StringResources.LookupString(1014468920)
        resources.ApplyResources(Me.ClockStatus, StringResources.LookupString(1014468920))
        '
        'IconImages
        '
        Me.IconImages.ImageStream = CType(resources.GetObject(StringResources.LookupString(1014468820)), System.Windows.Forms.ImageListStreamer)
        Me.IconImages.TransparentColor = System.Drawing.Color.Transparent
        Me.IconImages.Images.SetKeyName(0, StringResources.LookupString(1014468852))
        Me.IconImages.Images.SetKeyName(1, StringResources.LookupString(1014468745))
        Me.IconImages.Images.SetKeyName(2, StringResources.LookupString(1014468775))
        Me.IconImages.Images.SetKeyName(3, StringResources.LookupString(1014468797))
        Me.IconImages.Images.SetKeyName(4, StringResources.LookupString(1014468694))
        Me.IconImages.Images.SetKeyName(5, StringResources.LookupString(1014468720))
        Me.IconImages.Images.SetKeyName(6, StringResources.LookupString(1014468617))
        Me.IconImages.Images.SetKeyName(7, StringResources.LookupString(1014468646))
        Me.IconImages.Images.SetKeyName(8, StringResources.LookupString(1014468665))
        Me.IconImages.Images.SetKeyName(9, StringResources.LookupString(1014469589))
        Me.IconImages.Images.SetKeyName(10, StringResources.LookupString(1014469610))
        Me.IconImages.Images.SetKeyName(11, StringResources.LookupString(1014469506))
        Me.IconImages.Images.SetKeyName(12, StringResources.LookupString(1014469532))
        Me.IconImages.Images.SetKeyName(13, StringResources.LookupString(1014469557))
        Me.IconImages.Images.SetKeyName(14, StringResources.LookupString(1014469451))
        '
        'MainForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, StringResources.LookupString(1014469474))
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.MainSplitter)
        Me.Controls.Add(Me.MainMenu)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.MainMenuStrip = Me.MainMenu
        Me.Name = StringResources.LookupString(1014469486)
        Me.ShowIcon = False
        Me.ContextMenu.ResumeLayout(False)
        Me.MainSplitter.Panel1.ResumeLayout(False)
        Me.MainSplitter.Panel2.ResumeLayout(False)
        CType(Me.MainSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainSplitter.ResumeLayout(False)
        Me.ThirdSplitter.Panel1.ResumeLayout(False)
        Me.ThirdSplitter.Panel2.ResumeLayout(False)
        CType(Me.ThirdSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ThirdSplitter.ResumeLayout(False)
        Me.TabControl01.ResumeLayout(False)
        Me.TabPage01.ResumeLayout(False)
        Me.TabPage01.PerformLayout()
        Me.TabPage02.ResumeLayout(False)
        Me.TabPage02.PerformLayout()
        Me.TabPage03.ResumeLayout(False)
        Me.TabPage03.PerformLayout()
        Me.TabPage04.ResumeLayout(False)
        Me.TabPage04.PerformLayout()
        CType(Me.PictureBox02, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DetailSplitter.Panel1.ResumeLayout(False)
        Me.DetailSplitter.Panel2.ResumeLayout(False)
        CType(Me.DetailSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DetailSplitter.ResumeLayout(False)
        Me.SubTabs.ResumeLayout(False)
        Me.SubTabPage.ResumeLayout(False)
        Me.SubTabPage.PerformLayout()
        CType(Me.PictureBox01, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainTabs.ResumeLayout(False)
        Me.SecondTab.ResumeLayout(False)
        Me.SecondTab.PerformLayout()
        Me.Panel01.ResumeLayout(False)
        Me.Panel01.PerformLayout()
        Me.showMarkersPanel.ResumeLayout(False)
        Me.showMarkersPanel.PerformLayout()
        CType(Me.PictureBox04, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChartView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FirstTab.ResumeLayout(False)
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FooterTab.ResumeLayout(False)
        CType(Me.FooterGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage05.ResumeLayout(False)
        Me.tabControlFour.ResumeLayout(False)
        Me.newsAndInfoTabPage.ResumeLayout(False)
        CType(Me.DataGridView01, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage06.ResumeLayout(False)
        Me.MainToolStrip.ResumeLayout(False)
        Me.MainToolStrip.PerformLayout()
        CType(Me.PictureBox05, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainMenu.ResumeLayout(False)
        Me.MainMenu.PerformLayout()
        Me.StatusBar.ResumeLayout(False)
        Me.StatusBar.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
