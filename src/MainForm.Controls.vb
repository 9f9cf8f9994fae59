' Declares the main form's controls as assembly-visible WithEvents fields, so the other parts of
' this partial class can reach each menu item, label, grid column, status label, image list and
' the web browser, and can bind event handlers to them with Handles clauses. Each field is Nothing
' until a control is assigned to it. Assigning wires up any Handles-declared handlers, and
' assigning a different instance later moves those handlers to the new object. The class inherits
' from Form and is NotInheritable, so no other form can derive from it.
Partial Friend NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Like every field here, this is Nothing until assigned, so reading one of its members before
    ''' that throws a NullReferenceException.
    ''' </summary>
    Friend WithEvents ohlcValueLabel As System.Windows.Forms.Label
    Friend WithEvents tabControlFour As System.Windows.Forms.TabControl
    Friend WithEvents newsAndInfoTabPage As System.Windows.Forms.TabPage
    ''' <summary>
    ''' A DataGridViewTextBoxColumn appears only once it is added to a grid's Columns collection.
    ''' Its on-screen position comes from that collection and DisplayIndex, not from the order of
    ''' these declarations.
    ''' </summary>
    Friend WithEvents newsDateColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents newsMessageColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents newsTypeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents newsSymbolColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Top-level headers like this one hold their submenu entries in DropDownItems. Declaring the
    ''' items as separate fields does not nest them; the nesting comes from adding them to that
    ''' collection.
    ''' </summary>
    Friend WithEvents fileHeaderItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents portfolioArrowItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents newPortfolioItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents statusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents statusMessageLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents optionsHeaderItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents helpHeaderItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Separators take no input, so WithEvents adds nothing to them except the option of handling
    ''' layout or paint events if needed.
    ''' </summary>
    Friend WithEvents menuSeparatorOne As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents addPortfolioTopItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents deletePortfolioTopItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents securityArrowItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents addSecurityTopItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents deleteSecurityTopItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSeparatorThree As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents exitTopItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Declaring the header and its entries with WithEvents lets each entry have its own Click
    ''' handler, rather than one handler checking which item was the sender.
    ''' </summary>
    Friend WithEvents updateHeaderItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents updateAllTopItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents updateSelectedTopItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSeparatorTwo As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents reloadAllTopItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents reloadSelectedSecurityTopItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents languageTopItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSeparatorFour As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents preferencesTopItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents helpCenterTopItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSeparatorFive As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents privacyPolicyItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents termsOfServiceItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSeparatorSix As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents appWebsiteItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents userAccountItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents contactUsItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSeparatorSeven As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents aboutAppItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dataServerHeaderItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eodServerItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents yahooEodItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents showWelcomeItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents xAxisLabel As System.Windows.Forms.Label
    Friend WithEvents yAxisLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' An ImageList is a component rather than a Control, so it is not part of any control tree.
    ''' Controls that point at it share its images, which are looked up by index or key.
    ''' </summary>
    Friend WithEvents icons16 As System.Windows.Forms.ImageList
    Friend WithEvents optionsTopItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents languageMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents showMarkersPanel As System.Windows.Forms.Panel
    Friend WithEvents separatorThirteen As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' This is a ToolStripLabel rather than a button. It can still raise Click, and it can be drawn
    ''' as a hyperlink through its IsLink property.
    ''' </summary>
    Friend WithEvents stockLinkButton As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' The WebBrowser control wraps an ActiveX browser. It must be created and used on an STA
    ''' thread, and its navigation events are raised on the UI thread.
    ''' </summary>
    Friend WithEvents adWebBrowser As System.Windows.Forms.WebBrowser
    ''' <summary>
    ''' Each status label is a ToolStripItem, not a Control, so it is placed and drawn by the
    ''' StatusStrip that holds it in its Items collection.
    ''' </summary>
    Friend WithEvents statusXAxisLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents statusLabelOne As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents statusYAxisLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents statusLabelTwo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents statusLabelThree As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents statusRightAlignHelper As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' These grid columns are declared WithEvents like the others. Column events such as width or
    ''' header changes can therefore be handled per column, apart from the owning grid's events.
    ''' </summary>
    Friend WithEvents withDateColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codEventColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents descEventColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents divValueColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents changePercentColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sbPercentColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sPriceColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents splitCommentsColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents commentsColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents announceDateColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents paymentDateColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents relatedToColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents applyToColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents subRightsStartColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents subRightsEndColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents applyToDescColumn As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
