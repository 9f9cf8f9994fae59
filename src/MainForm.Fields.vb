' Declares the fields behind MainForm's window: the menu bar, toolbar and context-menu entries,
' the tree, grids, chart, tab pages, labels and buttons, plus a few values the form keeps between
' events. Every control field except the tooltip is Friend WithEvents, so a Handles clause in the
' class binds to whatever instance the field holds at that moment, and other code in the assembly
' can reach the controls directly. The DesignerGenerated attribute marks the class as one the
' Windows Forms designer manages. The state fields at the end have no initializers and start from
' their type defaults.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    ''' <summary>
    ''' This is not WithEvents, so no Handles clause can target it. Its events have to be wired with
    ''' AddHandler.
    ''' </summary>
    Public InfoToolTip As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Because the field is WithEvents, assigning a different item to it moves every Handles-bound
    ''' handler from the old instance to the new one, and assigning Nothing detaches them all.
    ''' </summary>
    Friend WithEvents _fileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _updateMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _helpMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The context menu's items are separate objects from the menu bar and toolbar items with
    ''' similar names, so enabling or hiding one leaves the others as they are unless code changes
    ''' each of them.
    ''' </summary>
    Friend WithEvents _treeContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents _contextAddPortfolioItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _contextDeletePortfolioItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _contextAddSecurityItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _contextDeleteSecurityItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _exportAllAsciiMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _exportSingleMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separatorFive As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _updateSelectedMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _messageListBox As System.Windows.Forms.ListBox
    ''' <summary>
    ''' TreeView raises AfterSelect both for user clicks and when SelectedNode is set in code, so a
    ''' handler bound here also runs during programmatic selection.
    ''' </summary>
    Friend WithEvents _securityTreeView As System.Windows.Forms.TreeView
    Friend WithEvents _quotesGrid As System.Windows.Forms.DataGridView
    Friend WithEvents _selectedSecurityLabel As System.Windows.Forms.Label
    Friend WithEvents _changePriceLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' Each SplitContainer's SplitterDistance must lie between Panel1MinSize and the container's
    ''' size less Panel2MinSize, and a value outside that range makes the setter throw.
    ''' </summary>
    Friend WithEvents _splitContainerOne As System.Windows.Forms.SplitContainer
    Friend WithEvents _splitContainerTwo As System.Windows.Forms.SplitContainer
    Friend WithEvents _tabControlTwo As System.Windows.Forms.TabControl
    Friend WithEvents _quotesTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _basicChartTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _splitContainerThree As System.Windows.Forms.SplitContainer
    Friend WithEvents _tabControlThree As System.Windows.Forms.TabControl
    Friend WithEvents _securityInfoTabPage As System.Windows.Forms.TabPage
    ''' <summary>
    ''' ComboBox raises SelectedIndexChanged for assignments made in code as well as for user picks,
    ''' and SelectedIndex reads -1 while nothing is chosen.
    ''' </summary>
    Friend WithEvents _chartTypeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _toolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents _createPortfolioButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _addPortfolioButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _deletePortfolioButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _separatorNine As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _addSecurityButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _deleteSecurityButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _separatorTen As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Clicks on this button are raised on the UI thread, so they are processed only while that
    ''' thread is pumping messages, not while it is busy in a long-running loop.
    ''' </summary>
    Friend WithEvents _stopButton As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' ImageList images are looked up by index or key, and an index equal to or greater than
    ''' Images.Count is out of range.
    ''' </summary>
    Friend WithEvents _icons32 As System.Windows.Forms.ImageList
    Friend WithEvents _separatorTwelve As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' For a ToolStripSplitButton, a click on the main face raises ButtonClick, while choosing an
    ''' entry from its arrow drop-down raises DropDownItemClicked, so the two parts need separate
    ''' handlers; the same holds for the update and help split buttons.
    ''' </summary>
    Friend WithEvents _preferencesButton As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents _portfolioMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _createNewPortfolioMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separatorFourteen As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _addPortfolioItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _deletePortfolioItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _securityMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _addSecurityItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _deleteSecurityItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _updateItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separatorSixteen As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _optionsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separatorSeventeen As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _exitMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _aboutMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The zoom buttons are not declared in span order, since five years comes first and two years
    ''' last, so any ordering of spans has to come from the code that uses them.
    ''' </summary>
    Friend WithEvents _zoom5YButton As System.Windows.Forms.Button
    ''' <summary>
    ''' The Chart type lives in System.Windows.Forms.DataVisualization.Charting, so the project must
    ''' reference that assembly for this field to compile.
    ''' </summary>
    Friend WithEvents _priceChart As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents _zoom1YButton As System.Windows.Forms.Button
    Friend WithEvents _zoom6MButton As System.Windows.Forms.Button
    Friend WithEvents _zoom3MButton As System.Windows.Forms.Button
    Friend WithEvents _zoom1MButton As System.Windows.Forms.Button
    Friend WithEvents _zoom2WButton As System.Windows.Forms.Button
    Friend WithEvents _zoomMaxButton As System.Windows.Forms.Button
    Friend WithEvents _zoom2YButton As System.Windows.Forms.Button
    Friend WithEvents _volumeTradesValueLabel As System.Windows.Forms.Label
    Friend WithEvents _eventTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _eventsGrid As System.Windows.Forms.DataGridView
    Friend WithEvents _updateAllButton As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents _updateAllItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _updateSelectedItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _reloadAllSecuritiesItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _reloadSelectedSecurityItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _errorReportingLabel As System.Windows.Forms.Label
    Friend WithEvents _messageLabel As System.Windows.Forms.Label
    Friend WithEvents _testVersionLabel As System.Windows.Forms.Label
    Friend WithEvents _updateAllMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _limitedData01ValueLabel As System.Windows.Forms.Label
    Friend WithEvents _securityServerPicture As System.Windows.Forms.PictureBox
    Friend WithEvents _reloadAllSecuritiesMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _reloadSelectedSecurityMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separatorSix As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _allSecuritiesItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _selectedItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separatorSeven As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _reloadAllItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _reloadSelectedItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _helpCenterButton As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents _contactItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separatorEleven As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _helpCenterItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _createPortfolioMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _leftBottomTabControl As System.Windows.Forms.TabControl
    Friend WithEvents _accountTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _serverTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _appTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _updateTabPage As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Field and Value labels are paired by name only, and neither field holds a reference to the
    ''' other, so changing a caption never changes the value shown beside it.
    ''' </summary>
    Friend WithEvents _userNameFieldLabel As System.Windows.Forms.Label
    Friend WithEvents _emailValueLabel As System.Windows.Forms.Label
    Friend WithEvents _emailFieldLabel As System.Windows.Forms.Label
    Friend WithEvents _userNameValueLabel As System.Windows.Forms.Label
    Friend WithEvents _expireDateValueLabel As System.Windows.Forms.Label
    Friend WithEvents _expireDateFieldLabel As System.Windows.Forms.Label
    Friend WithEvents _loginNumValueLabel As System.Windows.Forms.Label
    Friend WithEvents _loginNumFieldLabel As System.Windows.Forms.Label
    Friend WithEvents _licenseTypeValueLabel As System.Windows.Forms.Label
    Friend WithEvents _licenseTypeFieldLabel As System.Windows.Forms.Label
    Friend WithEvents _languageValueLabel As System.Windows.Forms.Label
    Friend WithEvents _languageFieldLabel As System.Windows.Forms.Label
    Friend WithEvents _cultureInfoValueLabel As System.Windows.Forms.Label
    Friend WithEvents _cultureInfoFieldLabel As System.Windows.Forms.Label
    Friend WithEvents _testButton As System.Windows.Forms.Button
    Friend WithEvents _copyClipboardButton As System.Windows.Forms.Button
    Friend WithEvents _cleanListBoxButton As System.Windows.Forms.Button
    Friend WithEvents _updateQuotes02FieldLabel As System.Windows.Forms.Label
    Friend WithEvents _updateQuotesValueLabel As System.Windows.Forms.Label
    Friend WithEvents _updatePortfFieldLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' A ProgressBar's Value must stay between Minimum and Maximum, which are 0 and 100 unless
    ''' changed, and setting it outside that range throws ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents _portfolioUpdateProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents _updateTime02FieldLabel As System.Windows.Forms.Label
    Friend WithEvents _updateTimeValueLabel As System.Windows.Forms.Label
    Friend WithEvents _marketOverviewTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _newsAndInfoGrid As System.Windows.Forms.DataGridView
    Friend WithEvents _serverExchangeValueLabel As System.Windows.Forms.Label
    Friend WithEvents _serverCountryValueLabel As System.Windows.Forms.Label
    Friend WithEvents _dataServerValueLabel As System.Windows.Forms.Label
    Friend WithEvents _serverExchangeFieldLabel As System.Windows.Forms.Label
    Friend WithEvents _serverCountryFieldLabel As System.Windows.Forms.Label
    Friend WithEvents _dataServerFieldLabel As System.Windows.Forms.Label
    Friend WithEvents _secAvailable02FieldLabel As System.Windows.Forms.Label
    Friend WithEvents _secAvailableValueLabel As System.Windows.Forms.Label
    Friend WithEvents _secAvailable01FieldLabel As System.Windows.Forms.Label
    Friend WithEvents _serverLastTradeValueLabel As System.Windows.Forms.Label
    Friend WithEvents _serverLastTrade01FieldLabel As System.Windows.Forms.Label
    Friend WithEvents _serverLastTrade02FieldLabel As System.Windows.Forms.Label
    Friend WithEvents _updatePortfValueLabel As System.Windows.Forms.Label
    Friend WithEvents _updateNumSecFieldLabel As System.Windows.Forms.Label
    Friend WithEvents _updateNumSecValueLabel As System.Windows.Forms.Label
    Friend WithEvents _updateServerPicture As System.Windows.Forms.PictureBox
    Friend WithEvents _updateSecurityValueLabel As System.Windows.Forms.Label
    Friend WithEvents _updateServerValueLabel As System.Windows.Forms.Label
    Friend WithEvents _updateQuotes01FieldLabel As System.Windows.Forms.Label
    Friend WithEvents _updateTime01FieldLabel As System.Windows.Forms.Label
    Friend WithEvents _separator02Label As System.Windows.Forms.Label
    Friend WithEvents _updateOrderValueLabel As System.Windows.Forms.Label
    Friend WithEvents _updateOrderFieldLabel As System.Windows.Forms.Label
    Friend WithEvents _appDotNetValueLabel As System.Windows.Forms.Label
    Friend WithEvents _appDotNetFieldLabel As System.Windows.Forms.Label
    Friend WithEvents _appVersionValueLabel As System.Windows.Forms.Label
    Friend WithEvents _appVersionFieldLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' CheckedChanged fires when Checked is set in code too, but only when the value actually
    ''' changes, so assigning the current value raises nothing.
    ''' </summary>
    Friend WithEvents _showCorpActionsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _showCorpActions01Picture As System.Windows.Forms.PictureBox
    Friend WithEvents _showInChartLabel As System.Windows.Forms.Label
    Friend WithEvents _limitedData02ValueLabel As System.Windows.Forms.Label
    Friend WithEvents _showCorpActions02Picture As System.Windows.Forms.PictureBox
    Friend WithEvents _etc01Label As System.Windows.Forms.Label
    Friend WithEvents _priceLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' A ToolStripItem has only one owner, and adding it to a second strip removes it from the
    ''' first. That is why the menu bar, toolbar and context menu each hold separate items for the
    ''' same command. Each of them needs its own handler wiring.
    ''' </summary>
    ''' <summary>
    ''' Every grid column has a field of its own. A column's Index stays fixed when the user drags
    ''' columns into another order, because only DisplayIndex changes.
    ''' </summary>
    Friend WithEvents _interestTradeColumn As System.Windows.Forms.DataGridViewTextBoxColumn

#Region "Form Global Variables"

    ''' <summary>
    ''' This starts at 0, which is also a valid index, so the value alone cannot tell an unset
    ''' position from the first entry.
    ''' </summary>
    Private _currentIndex As Integer

    ''' <summary>
    ''' Until assigned this holds DateTime.MinValue, so an elapsed time measured from it before the
    ''' first assignment comes out huge rather than zero.
    ''' </summary>
    Private _lastUpdateTime As DateTime

    ''' <summary>
    ''' This is a public field rather than a property, so setting it raises no event; code that
    ''' should stop has to read it, and it starts as False.
    ''' </summary>
    Public CancelRequested As Boolean

    'Global variable to set culture info for the application

    Public Config As AppSettings

    'colors

    Friend Icons As IconIndexes

    ''' <summary>
    ''' Despite the underscore prefix, Friend makes this field reachable from any code in the
    ''' assembly, not only from this class.
    ''' </summary>
    Friend _license As ScheduleState

#End Region

End Class
