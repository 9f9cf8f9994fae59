<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial NotInheritable Class WelcomeForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents SdLogo As PictureBox
    Friend WithEvents NewPortfolioButton As Button
    Friend WithEvents CloseButton As Button
    Friend WithEvents TopPanel As Panel
    Friend WithEvents InfoPanel As Panel
    Friend WithEvents SdInfoLabel As Label
    Friend WithEvents WelcomeMessageLabel As Label
    Friend WithEvents Step03Label As Label
    Friend WithEvents Step02Label As Label
    Friend WithEvents Step01Label As Label
    Friend WithEvents StepsTitleLabel As Label
    Friend WithEvents Step04Label As Label
    Friend WithEvents SeparatorLabel As Label
    Friend WithEvents ThanksLabel As Label
    Friend WithEvents ServersGroup As System.Windows.Forms.GroupBox
    Friend WithEvents KtServerRadio As System.Windows.Forms.RadioButton
    Friend WithEvents YahooServerRadio As System.Windows.Forms.RadioButton
    Friend WithEvents KtFreeTrialLabel As System.Windows.Forms.Label
    Friend WithEvents YahooFreeSourceLabel As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.TopPanel = New System.Windows.Forms.Panel()
        Me.ServersGroup = New System.Windows.Forms.GroupBox()
        Me.KtFreeTrialLabel = New System.Windows.Forms.Label()
        Me.YahooFreeSourceLabel = New System.Windows.Forms.Label()
        Me.KtServerRadio = New System.Windows.Forms.RadioButton()
        Me.YahooServerRadio = New System.Windows.Forms.RadioButton()
        Me.ThanksLabel = New System.Windows.Forms.Label()
        Me.Step04Label = New System.Windows.Forms.Label()
        Me.SeparatorLabel = New System.Windows.Forms.Label()
        Me.Step03Label = New System.Windows.Forms.Label()
        Me.Step02Label = New System.Windows.Forms.Label()
        Me.Step01Label = New System.Windows.Forms.Label()
        Me.StepsTitleLabel = New System.Windows.Forms.Label()
        Me.InfoPanel = New System.Windows.Forms.Panel()
        Me.SdInfoLabel = New System.Windows.Forms.Label()
        Me.SdLogo = New System.Windows.Forms.PictureBox()
        Me.WelcomeMessageLabel = New System.Windows.Forms.Label()
        Me.NewPortfolioButton = New System.Windows.Forms.Button()
        Me.TopPanel.SuspendLayout()
        Me.ServersGroup.SuspendLayout()
        Me.InfoPanel.SuspendLayout()
        CType(Me.SdLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(406, 396)
        Me.CloseButton.Name = "btnWelcomeClose"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 4
        Me.CloseButton.Text = "&Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'TopPanel
        '
        Me.TopPanel.BackColor = System.Drawing.Color.White
        Me.TopPanel.Controls.Add(Me.ServersGroup)
        Me.TopPanel.Controls.Add(Me.ThanksLabel)
        Me.TopPanel.Controls.Add(Me.Step04Label)
        Me.TopPanel.Controls.Add(Me.SeparatorLabel)
        Me.TopPanel.Controls.Add(Me.Step03Label)
        Me.TopPanel.Controls.Add(Me.Step02Label)
        Me.TopPanel.Controls.Add(Me.Step01Label)
        Me.TopPanel.Controls.Add(Me.StepsTitleLabel)
        Me.TopPanel.Controls.Add(Me.InfoPanel)
        Me.TopPanel.Controls.Add(Me.NewPortfolioButton)
        Me.TopPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopPanel.Location = New System.Drawing.Point(0, 0)
        Me.TopPanel.Name = "Panel1"
        Me.TopPanel.Size = New System.Drawing.Size(493, 378)
        Me.TopPanel.TabIndex = 5
        '
        'ServersGroup
        '
        Me.ServersGroup.Controls.Add(Me.KtFreeTrialLabel)
        Me.ServersGroup.Controls.Add(Me.YahooFreeSourceLabel)
        Me.ServersGroup.Controls.Add(Me.KtServerRadio)
        Me.ServersGroup.Controls.Add(Me.YahooServerRadio)
        Me.ServersGroup.Location = New System.Drawing.Point(266, 108)
        Me.ServersGroup.Name = "gbServers"
        Me.ServersGroup.Size = New System.Drawing.Size(202, 114)
        Me.ServersGroup.TabIndex = 64
        Me.ServersGroup.TabStop = False
        Me.ServersGroup.Text = "Choose ONE: "
        '
        'KtFreeTrialLabel
        '
        Me.KtFreeTrialLabel.AutoSize = True
        Me.KtFreeTrialLabel.Location = New System.Drawing.Point(21, 87)
        Me.KtFreeTrialLabel.Name = "lblKt_freeTrial"
        Me.KtFreeTrialLabel.Size = New System.Drawing.Size(51, 13)
        Me.KtFreeTrialLabel.TabIndex = 3
        Me.KtFreeTrialLabel.Text = "lblKt_free"
        '
        'YahooFreeSourceLabel
        '
        Me.YahooFreeSourceLabel.AutoSize = True
        Me.YahooFreeSourceLabel.Location = New System.Drawing.Point(21, 41)
        Me.YahooFreeSourceLabel.Name = "lblY_freeSource"
        Me.YahooFreeSourceLabel.Size = New System.Drawing.Size(65, 13)
        Me.YahooFreeSourceLabel.TabIndex = 2
        Me.YahooFreeSourceLabel.Text = "lblY_free"
        '
        'KtServerRadio
        '
        Me.KtServerRadio.AutoSize = True
        Me.KtServerRadio.Location = New System.Drawing.Point(6, 67)
        Me.KtServerRadio.Name = "rbKtServer"
        Me.KtServerRadio.Size = New System.Drawing.Size(122, 17)
        Me.KtServerRadio.TabIndex = 1
        Me.KtServerRadio.TabStop = True
        Me.KtServerRadio.Text = "Premium data server"
        Me.KtServerRadio.UseVisualStyleBackColor = True
        '
        'YahooServerRadio
        '
        Me.YahooServerRadio.AutoSize = True
        Me.YahooServerRadio.Location = New System.Drawing.Point(6, 21)
        Me.YahooServerRadio.Name = "rbYahooServer"
        Me.YahooServerRadio.Size = New System.Drawing.Size(158, 17)
        Me.YahooServerRadio.TabIndex = 0
        Me.YahooServerRadio.TabStop = True
        Me.YahooServerRadio.Text = "Yahoo server (RECOMANDAT)"
        Me.YahooServerRadio.UseVisualStyleBackColor = True
        '
        'ThanksLabel
        '
        Me.ThanksLabel.AutoSize = True
        Me.ThanksLabel.Location = New System.Drawing.Point(12, 352)
        Me.ThanksLabel.Name = "lblThanks"
        Me.ThanksLabel.Size = New System.Drawing.Size(147, 13)
        Me.ThanksLabel.TabIndex = 62
        Me.ThanksLabel.Text = "Thank you for downloading!"
        '
        'Step04Label
        '
        Me.Step04Label.AutoSize = True
        Me.Step04Label.Location = New System.Drawing.Point(12, 219)
        Me.Step04Label.Name = "lblStep_04"
        Me.Step04Label.Size = New System.Drawing.Size(88, 13)
        Me.Step04Label.TabIndex = 61
        Me.Step04Label.Text = "lblStep_04 Info"
        '
        'SeparatorLabel
        '
        Me.SeparatorLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SeparatorLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SeparatorLabel.Location = New System.Drawing.Point(0, 85)
        Me.SeparatorLabel.Name = "Label10"
        Me.SeparatorLabel.Size = New System.Drawing.Size(502, 2)
        Me.SeparatorLabel.TabIndex = 60
        Me.SeparatorLabel.Text = "Label1"
        '
        'Step03Label
        '
        Me.Step03Label.AutoSize = True
        Me.Step03Label.Location = New System.Drawing.Point(12, 199)
        Me.Step03Label.Name = "lblStep_03"
        Me.Step03Label.Size = New System.Drawing.Size(108, 13)
        Me.Step03Label.TabIndex = 9
        Me.Step03Label.Text = "lblStep_03 Info 123123 row 1"
        '
        'Step02Label
        '
        Me.Step02Label.AutoSize = True
        Me.Step02Label.Location = New System.Drawing.Point(12, 159)
        Me.Step02Label.Name = "lblStep_02"
        Me.Step02Label.Size = New System.Drawing.Size(108, 13)
        Me.Step02Label.TabIndex = 8
        Me.Step02Label.Text = "lblStep_02 Info 2 row"
        '
        'Step01Label
        '
        Me.Step01Label.AutoSize = True
        Me.Step01Label.Location = New System.Drawing.Point(12, 179)
        Me.Step01Label.Name = "lblStep_01"
        Me.Step01Label.Size = New System.Drawing.Size(201, 13)
        Me.Step01Label.TabIndex = 7
        Me.Step01Label.Text = "lblStep_01 Info 1 row"
        '
        'StepsTitleLabel
        '
        Me.StepsTitleLabel.AutoSize = True
        Me.StepsTitleLabel.Location = New System.Drawing.Point(9, 127)
        Me.StepsTitleLabel.Name = "lblSteps_title"
        Me.StepsTitleLabel.Size = New System.Drawing.Size(154, 13)
        Me.StepsTitleLabel.TabIndex = 6
        Me.StepsTitleLabel.Text = "Follow these simples steps in order to start:"
        '
        'InfoPanel
        '
        Me.InfoPanel.BackColor = System.Drawing.Color.White
        Me.InfoPanel.Controls.Add(Me.SdInfoLabel)
        Me.InfoPanel.Controls.Add(Me.SdLogo)
        Me.InfoPanel.Controls.Add(Me.WelcomeMessageLabel)
        Me.InfoPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.InfoPanel.Location = New System.Drawing.Point(0, 0)
        Me.InfoPanel.Name = "Panel2"
        Me.InfoPanel.Size = New System.Drawing.Size(493, 87)
        Me.InfoPanel.TabIndex = 4
        '
        'SdInfoLabel
        '
        Me.SdInfoLabel.AutoSize = True
        Me.SdInfoLabel.Location = New System.Drawing.Point(82, 44)
        Me.SdInfoLabel.Name = "lblSD_Info"
        Me.SdInfoLabel.Size = New System.Drawing.Size(178, 13)
        Me.SdInfoLabel.TabIndex = 4
        Me.SdInfoLabel.Text = "Thank you for choosing my tool!"
        '
        'SdLogo
        '
        Me.SdLogo.Image = ImageResources.GetBitmap9()
        Me.SdLogo.Location = New System.Drawing.Point(12, 12)
        Me.SdLogo.Name = "picSDLogo"
        Me.SdLogo.Size = New System.Drawing.Size(64, 64)
        Me.SdLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.SdLogo.TabIndex = 0
        Me.SdLogo.TabStop = False
        '
        'WelcomeMessageLabel
        '
        Me.WelcomeMessageLabel.AutoSize = True
        Me.WelcomeMessageLabel.Location = New System.Drawing.Point(82, 12)
        Me.WelcomeMessageLabel.Name = "lblWelcome_msg"
        Me.WelcomeMessageLabel.Size = New System.Drawing.Size(143, 13)
        Me.WelcomeMessageLabel.TabIndex = 12
        Me.WelcomeMessageLabel.Text = "Welcome to the Portfolio!"
        '
        'NewPortfolioButton
        '
        Me.NewPortfolioButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NewPortfolioButton.Image = ImageResources.GetBitmap10()
        Me.NewPortfolioButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.NewPortfolioButton.Location = New System.Drawing.Point(266, 242)
        Me.NewPortfolioButton.Name = "btnWelcomeNewPortf"
        Me.NewPortfolioButton.Size = New System.Drawing.Size(202, 73)
        Me.NewPortfolioButton.TabIndex = 2
        Me.NewPortfolioButton.Text = "I have completed ALL required steps. Let's start to USE THE PORTFOLIO now."
        Me.NewPortfolioButton.UseVisualStyleBackColor = True
        '
        'WelcomeForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(493, 431)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.TopPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "X_WelcomeToPortfolioStep01"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "X_WelcomeStep00"
        Me.TopPanel.ResumeLayout(False)
        Me.TopPanel.PerformLayout()
        Me.ServersGroup.ResumeLayout(False)
        Me.ServersGroup.PerformLayout()
        Me.InfoPanel.ResumeLayout(False)
        Me.InfoPanel.PerformLayout()
        CType(Me.SdLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
