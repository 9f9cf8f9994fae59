<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DataServerDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ButtonLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.DataServerCombo = New System.Windows.Forms.ComboBox()
        Me.SelectDataServerTitle = New System.Windows.Forms.Label()
        Me.AdjustedCheck = New System.Windows.Forms.CheckBox()
        Me.MainPanel = New System.Windows.Forms.Panel()
        Me.MoreInfoAdjLink = New System.Windows.Forms.LinkLabel()
        Me.AdjustedForLabel = New System.Windows.Forms.Label()
        Me.TopSeparator = New System.Windows.Forms.Label()
        Me.AdjEventsLine04 = New System.Windows.Forms.Label()
        Me.HeaderLogo = New System.Windows.Forms.PictureBox()
        Me.OpenTosLink = New System.Windows.Forms.LinkLabel()
        Me.DisclaimerCheck = New System.Windows.Forms.CheckBox()
        Me.YahooExchangesButton = New System.Windows.Forms.Button()
        Me.AmountOfDataDemoValue = New System.Windows.Forms.Label()
        Me.MaxNumSymbolValue = New System.Windows.Forms.Label()
        Me.OutputFormatValue = New System.Windows.Forms.Label()
        Me.DataSourceValue = New System.Windows.Forms.Label()
        Me.AmountOfDataValue = New System.Windows.Forms.Label()
        Me.DailyUpdateTimeValue = New System.Windows.Forms.Label()
        Me.DataTypeValue = New System.Windows.Forms.Label()
        Me.MarketCoverageValue = New System.Windows.Forms.Label()
        Me.ExchangeValue = New System.Windows.Forms.Label()
        Me.MaxNumSymbolField = New System.Windows.Forms.Label()
        Me.DataSourceField = New System.Windows.Forms.Label()
        Me.AmountOfDataField = New System.Windows.Forms.Label()
        Me.DailyUpdateTimeField = New System.Windows.Forms.Label()
        Me.DataTypeField = New System.Windows.Forms.Label()
        Me.MarketCoverageField = New System.Windows.Forms.Label()
        Me.OutputFormatField = New System.Windows.Forms.Label()
        Me.OutputFormatTitle = New System.Windows.Forms.Label()
        Me.CheckPicture = New System.Windows.Forms.PictureBox()
        Me.AdjEventsLine03 = New System.Windows.Forms.Label()
        Me.AdjEventsLine02 = New System.Windows.Forms.Label()
        Me.AdjustedQuotesTitle = New System.Windows.Forms.Label()
        Me.ExchangeField = New System.Windows.Forms.Label()
        Me.AvailableDataTitle = New System.Windows.Forms.Label()
        Me.AdjEventsLine01 = New System.Windows.Forms.Label()
        Me.ServerDisclaimerTitle = New System.Windows.Forms.Label()
        Me.Separator02 = New System.Windows.Forms.Label()
        Me.Separator01 = New System.Windows.Forms.Label()
        Me.Separator03 = New System.Windows.Forms.Label()
        Me.Separator04 = New System.Windows.Forms.Label()
        Me.FooterPanel = New System.Windows.Forms.Panel()
        Me.SdLogo = New System.Windows.Forms.PictureBox()
        Me.ButtonLayout.SuspendLayout()
        Me.MainPanel.SuspendLayout()
        CType(Me.HeaderLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FooterPanel.SuspendLayout()
        CType(Me.SdLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButtonLayout
        '
        Me.ButtonLayout.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonLayout.ColumnCount = 2
        Me.ButtonLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ButtonLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ButtonLayout.Controls.Add(Me.OkButton, 0, 0)
        Me.ButtonLayout.Controls.Add(Me.CancelButton, 1, 0)
        Me.ButtonLayout.Location = New System.Drawing.Point(368, 494)
        Me.ButtonLayout.Name = "TableLayoutPanel1"
        Me.ButtonLayout.RowCount = 1
        Me.ButtonLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ButtonLayout.Size = New System.Drawing.Size(146, 29)
        Me.ButtonLayout.TabIndex = 0
        '
        'OkButton
        '
        Me.OkButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OkButton.Location = New System.Drawing.Point(3, 3)
        Me.OkButton.Name = "btnDServerOK"
        Me.OkButton.Size = New System.Drawing.Size(67, 23)
        Me.OkButton.TabIndex = 0
        Me.OkButton.Text = "OK"
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.Location = New System.Drawing.Point(76, 3)
        Me.CancelButton.Name = "btnDServerCancel"
        Me.CancelButton.Size = New System.Drawing.Size(67, 23)
        Me.CancelButton.TabIndex = 1
        Me.CancelButton.Text = "Cancel"
        '
        'DataServerCombo
        '
        Me.DataServerCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DataServerCombo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataServerCombo.FormattingEnabled = True
        Me.DataServerCombo.Items.AddRange(New Object() {"Yahoo!", "Financial Modeling Prep"})
        Me.DataServerCombo.Location = New System.Drawing.Point(63, 32)
        Me.DataServerCombo.MaxDropDownItems = 5
        Me.DataServerCombo.Name = "cmbDataServer"
        Me.DataServerCombo.Size = New System.Drawing.Size(283, 24)
        Me.DataServerCombo.TabIndex = 1
        '
        'SelectDataServerTitle
        '
        Me.SelectDataServerTitle.AutoSize = True
        Me.SelectDataServerTitle.BackColor = System.Drawing.Color.White
        Me.SelectDataServerTitle.Location = New System.Drawing.Point(60, 16)
        Me.SelectDataServerTitle.Name = "lblSelectDataServer_title"
        Me.SelectDataServerTitle.Size = New System.Drawing.Size(67, 13)
        Me.SelectDataServerTitle.TabIndex = 2
        Me.SelectDataServerTitle.Text = "Data server"
        '
        'AdjustedCheck
        '
        Me.AdjustedCheck.AutoSize = True
        Me.AdjustedCheck.Checked = True
        Me.AdjustedCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AdjustedCheck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AdjustedCheck.Location = New System.Drawing.Point(326, 100)
        Me.AdjustedCheck.Name = "cbAdjusted"
        Me.AdjustedCheck.Size = New System.Drawing.Size(172, 17)
        Me.AdjustedCheck.TabIndex = 4
        Me.AdjustedCheck.Text = "display adjusted quotes (weekly)"
        Me.AdjustedCheck.UseVisualStyleBackColor = True
        Me.AdjustedCheck.Visible = False
        '
        'MainPanel
        '
        Me.MainPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainPanel.BackColor = System.Drawing.SystemColors.Control
        Me.MainPanel.Controls.Add(Me.MoreInfoAdjLink)
        Me.MainPanel.Controls.Add(Me.AdjustedForLabel)
        Me.MainPanel.Controls.Add(Me.TopSeparator)
        Me.MainPanel.Controls.Add(Me.AdjEventsLine04)
        Me.MainPanel.Controls.Add(Me.HeaderLogo)
        Me.MainPanel.Controls.Add(Me.OpenTosLink)
        Me.MainPanel.Controls.Add(Me.DisclaimerCheck)
        Me.MainPanel.Controls.Add(Me.YahooExchangesButton)
        Me.MainPanel.Controls.Add(Me.AmountOfDataDemoValue)
        Me.MainPanel.Controls.Add(Me.MaxNumSymbolValue)
        Me.MainPanel.Controls.Add(Me.OutputFormatValue)
        Me.MainPanel.Controls.Add(Me.DataSourceValue)
        Me.MainPanel.Controls.Add(Me.AmountOfDataValue)
        Me.MainPanel.Controls.Add(Me.DailyUpdateTimeValue)
        Me.MainPanel.Controls.Add(Me.DataTypeValue)
        Me.MainPanel.Controls.Add(Me.MarketCoverageValue)
        Me.MainPanel.Controls.Add(Me.ExchangeValue)
        Me.MainPanel.Controls.Add(Me.MaxNumSymbolField)
        Me.MainPanel.Controls.Add(Me.DataSourceField)
        Me.MainPanel.Controls.Add(Me.AmountOfDataField)
        Me.MainPanel.Controls.Add(Me.DailyUpdateTimeField)
        Me.MainPanel.Controls.Add(Me.DataTypeField)
        Me.MainPanel.Controls.Add(Me.MarketCoverageField)
        Me.MainPanel.Controls.Add(Me.OutputFormatField)
        Me.MainPanel.Controls.Add(Me.OutputFormatTitle)
        Me.MainPanel.Controls.Add(Me.CheckPicture)
        Me.MainPanel.Controls.Add(Me.AdjEventsLine03)
        Me.MainPanel.Controls.Add(Me.AdjEventsLine02)
        Me.MainPanel.Controls.Add(Me.AdjustedQuotesTitle)
        Me.MainPanel.Controls.Add(Me.ExchangeField)
        Me.MainPanel.Controls.Add(Me.AvailableDataTitle)
        Me.MainPanel.Controls.Add(Me.AdjEventsLine01)
        Me.MainPanel.Controls.Add(Me.ServerDisclaimerTitle)
        Me.MainPanel.Controls.Add(Me.DataServerCombo)
        Me.MainPanel.Controls.Add(Me.SelectDataServerTitle)
        Me.MainPanel.Controls.Add(Me.AdjustedCheck)
        Me.MainPanel.Controls.Add(Me.Separator02)
        Me.MainPanel.Controls.Add(Me.Separator01)
        Me.MainPanel.Controls.Add(Me.Separator03)
        Me.MainPanel.Controls.Add(Me.Separator04)
        Me.MainPanel.Controls.Add(Me.FooterPanel)
        Me.MainPanel.Location = New System.Drawing.Point(0, 0)
        Me.MainPanel.Name = "Panel1"
        Me.MainPanel.Size = New System.Drawing.Size(522, 488)
        Me.MainPanel.TabIndex = 6
        '
        'MoreInfoAdjLink
        '
        Me.MoreInfoAdjLink.AutoSize = True
        Me.MoreInfoAdjLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.MoreInfoAdjLink.Location = New System.Drawing.Point(437, 181)
        Me.MoreInfoAdjLink.Name = "btnYahooExchanges"
        Me.MoreInfoAdjLink.Size = New System.Drawing.Size(40, 13)
        Me.MoreInfoAdjLink.TabIndex = 60
        Me.MoreInfoAdjLink.TabStop = True
        Me.MoreInfoAdjLink.Text = "details"
        '
        'AdjustedForLabel
        '
        Me.AdjustedForLabel.AutoSize = True
        Me.AdjustedForLabel.Location = New System.Drawing.Point(60, 104)
        Me.AdjustedForLabel.Name = "lblMoreInfoAdj"
        Me.AdjustedForLabel.Size = New System.Drawing.Size(66, 13)
        Me.AdjustedForLabel.TabIndex = 59
        Me.AdjustedForLabel.Text = "View details"
        '
        'TopSeparator
        '
        Me.TopSeparator.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TopSeparator.Location = New System.Drawing.Point(0, 78)
        Me.TopSeparator.Name = "lblExchange_field"
        Me.TopSeparator.Size = New System.Drawing.Size(530, 2)
        Me.TopSeparator.TabIndex = 58
        Me.TopSeparator.Text = "_______________________________________________________________________________" & _
            "___________________"
        '
        'AdjEventsLine04
        '
        Me.AdjEventsLine04.AutoSize = True
        Me.AdjEventsLine04.Location = New System.Drawing.Point(60, 181)
        Me.AdjEventsLine04.Name = "lblAvailableData_title"
        Me.AdjEventsLine04.Size = New System.Drawing.Size(114, 13)
        Me.AdjEventsLine04.TabIndex = 56
        Me.AdjEventsLine04.Text = "Exchange and adjusted"
        '
        'HeaderLogo
        '
        Me.HeaderLogo.BackColor = System.Drawing.Color.White
        Me.HeaderLogo.Image = ImageResources.GetBitmap11()
        Me.HeaderLogo.Location = New System.Drawing.Point(15, 19)
        Me.HeaderLogo.Name = "lblAjustedQuotes_title"
        Me.HeaderLogo.Size = New System.Drawing.Size(32, 32)
        Me.HeaderLogo.TabIndex = 55
        Me.HeaderLogo.TabStop = False
        '
        'OpenTosLink
        '
        Me.OpenTosLink.AutoSize = True
        Me.OpenTosLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.OpenTosLink.Location = New System.Drawing.Point(257, 452)
        Me.OpenTosLink.Name = "lblAdjEvents_line01"
        Me.OpenTosLink.Size = New System.Drawing.Size(69, 13)
        Me.OpenTosLink.TabIndex = 54
        Me.OpenTosLink.TabStop = True
        Me.OpenTosLink.Text = "Report page"
        '
        'DisclaimerCheck
        '
        Me.DisclaimerCheck.AutoSize = True
        Me.DisclaimerCheck.Location = New System.Drawing.Point(45, 452)
        Me.DisclaimerCheck.Name = "lblAdjEvents_line02"
        Me.DisclaimerCheck.Size = New System.Drawing.Size(175, 17)
        Me.DisclaimerCheck.TabIndex = 53
        Me.DisclaimerCheck.Text = "see adjustment explanations on"
        Me.DisclaimerCheck.UseVisualStyleBackColor = True
        '
        'YahooExchangesButton
        '
        Me.YahooExchangesButton.Location = New System.Drawing.Point(456, 228)
        Me.YahooExchangesButton.Name = "lblAdjEvents_line03"
        Me.YahooExchangesButton.Size = New System.Drawing.Size(40, 23)
        Me.YahooExchangesButton.TabIndex = 47
        Me.YahooExchangesButton.Text = "details"
        Me.YahooExchangesButton.UseVisualStyleBackColor = True
        Me.YahooExchangesButton.Visible = False
        '
        'AmountOfDataDemoValue
        '
        Me.AmountOfDataDemoValue.AutoSize = True
        Me.AmountOfDataDemoValue.Location = New System.Drawing.Point(295, 313)
        Me.AmountOfDataDemoValue.Name = "lblOutputFormat_field"
        Me.AmountOfDataDemoValue.Size = New System.Drawing.Size(129, 13)
        Me.AmountOfDataDemoValue.TabIndex = 46
        Me.AmountOfDataDemoValue.Text = "Client voter/Redundancy"
        '
        'MaxNumSymbolValue
        '
        Me.MaxNumSymbolValue.AutoSize = True
        Me.MaxNumSymbolValue.Location = New System.Drawing.Point(185, 404)
        Me.MaxNumSymbolValue.Name = "lblOutputFormat_title"
        Me.MaxNumSymbolValue.Size = New System.Drawing.Size(78, 13)
        Me.MaxNumSymbolValue.TabIndex = 45
        Me.MaxNumSymbolValue.Text = "+320K/account"
        '
        'OutputFormatValue
        '
        Me.OutputFormatValue.AutoSize = True
        Me.OutputFormatValue.Location = New System.Drawing.Point(185, 384)
        Me.OutputFormatValue.Name = "lblDataSource_field"
        Me.OutputFormatValue.Size = New System.Drawing.Size(177, 13)
        Me.OutputFormatValue.TabIndex = 44
        Me.OutputFormatValue.Text = "end of quote day, about midnight"
        '
        'DataSourceValue
        '
        Me.DataSourceValue.AutoSize = True
        Me.DataSourceValue.Location = New System.Drawing.Point(185, 333)
        Me.DataSourceValue.Name = "lblAmountOfData_field"
        Me.DataSourceValue.Size = New System.Drawing.Size(142, 13)
        Me.DataSourceValue.TabIndex = 43
        Me.DataSourceValue.Text = "end of trade day, 1am GMT"
        '
        'AmountOfDataValue
        '
        Me.AmountOfDataValue.AutoSize = True
        Me.AmountOfDataValue.Location = New System.Drawing.Point(185, 313)
        Me.AmountOfDataValue.Name = "lblDailyUpdateTime_field"
        Me.AmountOfDataValue.Size = New System.Drawing.Size(98, 13)
        Me.AmountOfDataValue.TabIndex = 42
        Me.AmountOfDataValue.Text = "of $/J/E and adjust."
        '
        'DailyUpdateTimeValue
        '
        Me.DailyUpdateTimeValue.AutoSize = True
        Me.DailyUpdateTimeValue.Location = New System.Drawing.Point(185, 293)
        Me.DailyUpdateTimeValue.Name = "lblDataType_field"
        Me.DailyUpdateTimeValue.Size = New System.Drawing.Size(183, 13)
        Me.DailyUpdateTimeValue.TabIndex = 41
        Me.DailyUpdateTimeValue.Text = "only full-wk adjustments & tickers"
        '
        'DataTypeValue
        '
        Me.DataTypeValue.AutoSize = True
        Me.DataTypeValue.Location = New System.Drawing.Point(185, 273)
        Me.DataTypeValue.Name = "lblMarketCoverage_field"
        Me.DataTypeValue.Size = New System.Drawing.Size(58, 13)
        Me.DataTypeValue.TabIndex = 40
        Me.DataTypeValue.Text = "end of day"
        '
        'MarketCoverageValue
        '
        Me.MarketCoverageValue.AutoSize = True
        Me.MarketCoverageValue.Location = New System.Drawing.Point(185, 253)
        Me.MarketCoverageValue.Name = "lblMaxNumSymbol_field"
        Me.MarketCoverageValue.Size = New System.Drawing.Size(126, 13)
        Me.MarketCoverageValue.TabIndex = 39
        Me.MarketCoverageValue.Text = "Nasdaq, NYSE, Amex"
        '
        'ExchangeValue
        '
        Me.ExchangeValue.AutoSize = True
        Me.ExchangeValue.Location = New System.Drawing.Point(185, 233)
        Me.ExchangeValue.Name = "lblExchange_value"
        Me.ExchangeValue.Size = New System.Drawing.Size(223, 13)
        Me.ExchangeValue.TabIndex = 38
        Me.ExchangeValue.Text = "U.S. exchanges plus partially foreign"
        '
        'MaxNumSymbolField
        '
        Me.MaxNumSymbolField.AutoSize = True
        Me.MaxNumSymbolField.Location = New System.Drawing.Point(60, 404)
        Me.MaxNumSymbolField.Name = "lblAmountOfDataDemo_value"
        Me.MaxNumSymbolField.Size = New System.Drawing.Size(99, 13)
        Me.MaxNumSymbolField.TabIndex = 37
        Me.MaxNumSymbolField.Text = "Output file format:"
        '
        'DataSourceField
        '
        Me.DataSourceField.AutoSize = True
        Me.DataSourceField.Location = New System.Drawing.Point(60, 333)
        Me.DataSourceField.Name = "lblMaxNumSymbol_value"
        Me.DataSourceField.Size = New System.Drawing.Size(70, 13)
        Me.DataSourceField.TabIndex = 36
        Me.DataSourceField.Text = "Outpu cycle:"
        '
        'AmountOfDataField
        '
        Me.AmountOfDataField.AutoSize = True
        Me.AmountOfDataField.Location = New System.Drawing.Point(60, 313)
        Me.AmountOfDataField.Name = "lblOutputFormat_value"
        Me.AmountOfDataField.Size = New System.Drawing.Size(108, 13)
        Me.AmountOfDataField.TabIndex = 35
        Me.AmountOfDataField.Text = " Methods of update:"
        '
        'DailyUpdateTimeField
        '
        Me.DailyUpdateTimeField.AutoSize = True
        Me.DailyUpdateTimeField.Location = New System.Drawing.Point(60, 293)
        Me.DailyUpdateTimeField.Name = "lblDataSource_value"
        Me.DailyUpdateTimeField.Size = New System.Drawing.Size(97, 13)
        Me.DailyUpdateTimeField.TabIndex = 34
        Me.DailyUpdateTimeField.Text = "Updates contain:"
        '
        'DataTypeField
        '
        Me.DataTypeField.AutoSize = True
        Me.DataTypeField.Location = New System.Drawing.Point(60, 273)
        Me.DataTypeField.Name = "lblAmountOfData_value"
        Me.DataTypeField.Size = New System.Drawing.Size(60, 13)
        Me.DataTypeField.TabIndex = 33
        Me.DataTypeField.Text = "Coverage:"
        '
        'MarketCoverageField
        '
        Me.MarketCoverageField.AutoSize = True
        Me.MarketCoverageField.Location = New System.Drawing.Point(60, 253)
        Me.MarketCoverageField.Name = "lblDailyUpdateTime_value"
        Me.MarketCoverageField.Size = New System.Drawing.Size(92, 13)
        Me.MarketCoverageField.TabIndex = 32
        Me.MarketCoverageField.Text = "Price data from: "
        '
        'OutputFormatField
        '
        Me.OutputFormatField.AutoSize = True
        Me.OutputFormatField.Location = New System.Drawing.Point(60, 384)
        Me.OutputFormatField.Name = "lblDataType_value"
        Me.OutputFormatField.Size = New System.Drawing.Size(42, 13)
        Me.OutputFormatField.TabIndex = 31
        Me.OutputFormatField.Text = "Status:"
        '
        'OutputFormatTitle
        '
        Me.OutputFormatTitle.AutoSize = True
        Me.OutputFormatTitle.Location = New System.Drawing.Point(12, 363)
        Me.OutputFormatTitle.Name = "lblMarketCoverage_value"
        Me.OutputFormatTitle.Size = New System.Drawing.Size(65, 13)
        Me.OutputFormatTitle.TabIndex = 30
        Me.OutputFormatTitle.Text = "Data type:"
        '
        'CheckPicture
        '
        Me.CheckPicture.Image = ImageResources.GetBitmap4()
        Me.CheckPicture.Location = New System.Drawing.Point(15, 126)
        Me.CheckPicture.Name = "PictureBox1"
        Me.CheckPicture.Size = New System.Drawing.Size(32, 32)
        Me.CheckPicture.TabIndex = 29
        Me.CheckPicture.TabStop = False
        '
        'AdjEventsLine03
        '
        Me.AdjEventsLine03.AutoSize = True
        Me.AdjEventsLine03.Location = New System.Drawing.Point(60, 162)
        Me.AdjEventsLine03.Name = "lblServerDisclaimer_title"
        Me.AdjEventsLine03.Size = New System.Drawing.Size(294, 13)
        Me.AdjEventsLine03.TabIndex = 28
        Me.AdjEventsLine03.Text = "and link to server disclaimer (possibly before first use)."
        '
        'AdjEventsLine02
        '
        Me.AdjEventsLine02.AutoSize = True
        Me.AdjEventsLine02.Location = New System.Drawing.Point(60, 143)
        Me.AdjEventsLine02.Name = "picSD_Logo_01"
        Me.AdjEventsLine02.Size = New System.Drawing.Size(231, 13)
        Me.AdjEventsLine02.TabIndex = 27
        Me.AdjEventsLine02.Text = "verify quote details and adjustment events"
        '
        'AdjustedQuotesTitle
        '
        Me.AdjustedQuotesTitle.AutoSize = True
        Me.AdjustedQuotesTitle.Location = New System.Drawing.Point(12, 85)
        Me.AdjustedQuotesTitle.Name = "linkOpenTOS"
        Me.AdjustedQuotesTitle.Size = New System.Drawing.Size(65, 13)
        Me.AdjustedQuotesTitle.TabIndex = 25
        Me.AdjustedQuotesTitle.Text = "Full service"
        '
        'ExchangeField
        '
        Me.ExchangeField.AutoSize = True
        Me.ExchangeField.Location = New System.Drawing.Point(60, 233)
        Me.ExchangeField.Name = "cbDisclaimer"
        Me.ExchangeField.Size = New System.Drawing.Size(58, 13)
        Me.ExchangeField.TabIndex = 24
        Me.ExchangeField.Text = "weekly"
        '
        'AvailableDataTitle
        '
        Me.AvailableDataTitle.AutoSize = True
        Me.AvailableDataTitle.Location = New System.Drawing.Point(12, 212)
        Me.AvailableDataTitle.Name = "lblAdjEvents_line04"
        Me.AvailableDataTitle.Size = New System.Drawing.Size(76, 13)
        Me.AvailableDataTitle.TabIndex = 23
        Me.AvailableDataTitle.Text = "Market data"
        '
        'AdjEventsLine01
        '
        Me.AdjEventsLine01.AutoSize = True
        Me.AdjEventsLine01.Location = New System.Drawing.Point(60, 124)
        Me.AdjEventsLine01.Name = "Label1"
        Me.AdjEventsLine01.Size = New System.Drawing.Size(301, 13)
        Me.AdjEventsLine01.TabIndex = 8
        Me.AdjEventsLine01.Text = "the demo allows a one-day jump back resp. forward from the close"
        '
        'ServerDisclaimerTitle
        '
        Me.ServerDisclaimerTitle.AutoSize = True
        Me.ServerDisclaimerTitle.Location = New System.Drawing.Point(12, 433)
        Me.ServerDisclaimerTitle.Name = StringResources.LookupString(1014481848)
        Me.ServerDisclaimerTitle.Size = New System.Drawing.Size(55, 13)
        Me.ServerDisclaimerTitle.TabIndex = 6
        Me.ServerDisclaimerTitle.Text = StringResources.LookupString(1014481752)
        '
        'Separator02
        '
        Me.Separator02.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Separator02.Location = New System.Drawing.Point(84, 218)
        Me.Separator02.Name = StringResources.LookupString(1014481769)
        Me.Separator02.Size = New System.Drawing.Size(414, 2)
        Me.Separator02.TabIndex = 49
        Me.Separator02.Text = "_______________________________________________________________________________" & _
            "___________________"
        '
        'Separator01
        '
        Me.Separator01.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Separator01.Location = New System.Drawing.Point(80, 91)
        Me.Separator01.Name = "lblSeparator_02"
        Me.Separator01.Size = New System.Drawing.Size(418, 2)
        Me.Separator01.TabIndex = 50
        Me.Separator01.Text = "_______________________________________________________________________________" & _
            "___________________"
        '
        'Separator03
        '
        Me.Separator03.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Separator03.Location = New System.Drawing.Point(80, 369)
        Me.Separator03.Name = "lblSeparator_01"
        Me.Separator03.Size = New System.Drawing.Size(418, 2)
        Me.Separator03.TabIndex = 51
        Me.Separator03.Text = "_______________________________________________________________________________" & _
            "___________________"
        '
        'Separator04
        '
        Me.Separator04.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Separator04.Location = New System.Drawing.Point(64, 439)
        Me.Separator04.Name = StringResources.LookupString(1014481707)
        Me.Separator04.Size = New System.Drawing.Size(434, 2)
        Me.Separator04.TabIndex = 52
        Me.Separator04.Text = "_______________________________________________________________________________" & _
            "___________________"
        '
        'FooterPanel
        '
        Me.FooterPanel.BackColor = System.Drawing.Color.White
        Me.FooterPanel.Controls.Add(Me.SdLogo)
        Me.FooterPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.FooterPanel.Location = New System.Drawing.Point(0, 0)
        Me.FooterPanel.Name = "Panel2"
        Me.FooterPanel.Size = New System.Drawing.Size(522, 78)
        Me.FooterPanel.TabIndex = 57
        '
        'SdLogo
        '
        Me.SdLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SdLogo.BackColor = System.Drawing.Color.Transparent
        Me.SdLogo.Image = ImageResources.GetBitmap7()
        Me.SdLogo.Location = New System.Drawing.Point(451, 7)
        Me.SdLogo.Name = "PictureBox4"
        Me.SdLogo.Size = New System.Drawing.Size(64, 64)
        Me.SdLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.SdLogo.TabIndex = 7
        Me.SdLogo.TabStop = False
        '
        'DataServerDialog
        '
        Me.AcceptButton = Me.OkButton
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        MyBase.CancelButton = Me.CancelButton
        Me.ClientSize = New System.Drawing.Size(522, 535)
        Me.Controls.Add(Me.MainPanel)
        Me.Controls.Add(Me.ButtonLayout)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Choose data server"
        Me.ButtonLayout.ResumeLayout(False)
        Me.MainPanel.ResumeLayout(False)
        Me.MainPanel.PerformLayout()
        CType(Me.HeaderLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FooterPanel.ResumeLayout(False)
        CType(Me.SdLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents DataServerCombo As System.Windows.Forms.ComboBox
    Friend WithEvents SelectDataServerTitle As System.Windows.Forms.Label
    Friend WithEvents AdjustedCheck As System.Windows.Forms.CheckBox
    Friend WithEvents MainPanel As System.Windows.Forms.Panel
    Friend WithEvents ServerDisclaimerTitle As System.Windows.Forms.Label
    Friend WithEvents SdLogo As System.Windows.Forms.PictureBox
    Friend WithEvents AdjEventsLine01 As System.Windows.Forms.Label
    Friend WithEvents ExchangeField As System.Windows.Forms.Label
    Friend WithEvents AvailableDataTitle As System.Windows.Forms.Label
    Friend WithEvents AdjustedQuotesTitle As System.Windows.Forms.Label
    Friend WithEvents AdjEventsLine02 As System.Windows.Forms.Label
    Friend WithEvents AdjEventsLine03 As System.Windows.Forms.Label
    Friend WithEvents CheckPicture As System.Windows.Forms.PictureBox
    Friend WithEvents OutputFormatField As System.Windows.Forms.Label
    Friend WithEvents OutputFormatTitle As System.Windows.Forms.Label
    Friend WithEvents DataSourceField As System.Windows.Forms.Label
    Friend WithEvents AmountOfDataField As System.Windows.Forms.Label
    Friend WithEvents DailyUpdateTimeField As System.Windows.Forms.Label
    Friend WithEvents DataTypeField As System.Windows.Forms.Label
    Friend WithEvents MarketCoverageField As System.Windows.Forms.Label
    Friend WithEvents MaxNumSymbolField As System.Windows.Forms.Label
    Friend WithEvents ExchangeValue As System.Windows.Forms.Label
    Friend WithEvents AmountOfDataDemoValue As System.Windows.Forms.Label
    Friend WithEvents MaxNumSymbolValue As System.Windows.Forms.Label
    Friend WithEvents OutputFormatValue As System.Windows.Forms.Label
    Friend WithEvents DataSourceValue As System.Windows.Forms.Label
    Friend WithEvents AmountOfDataValue As System.Windows.Forms.Label
    Friend WithEvents DailyUpdateTimeValue As System.Windows.Forms.Label
    Friend WithEvents DataTypeValue As System.Windows.Forms.Label
    Friend WithEvents MarketCoverageValue As System.Windows.Forms.Label
    Friend WithEvents YahooExchangesButton As System.Windows.Forms.Button
    Friend WithEvents Separator02 As System.Windows.Forms.Label
    Friend WithEvents Separator01 As System.Windows.Forms.Label
    Friend WithEvents Separator03 As System.Windows.Forms.Label
    Friend WithEvents Separator04 As System.Windows.Forms.Label
    Friend WithEvents DisclaimerCheck As System.Windows.Forms.CheckBox
    Friend WithEvents OpenTosLink As System.Windows.Forms.LinkLabel
    Friend WithEvents HeaderLogo As System.Windows.Forms.PictureBox
    Friend WithEvents AdjEventsLine04 As System.Windows.Forms.Label
    Friend WithEvents FooterPanel As System.Windows.Forms.Panel
    Friend WithEvents TopSeparator As System.Windows.Forms.Label
    Friend WithEvents AdjustedForLabel As System.Windows.Forms.Label
    Friend WithEvents MoreInfoAdjLink As System.Windows.Forms.LinkLabel
End Class
