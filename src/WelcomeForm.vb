''' <summary>
''' Welcome dialog that labels and styles its controls, preselects one of two server radio buttons
''' from MainForm's FooterText, and records the chosen server when it closes. The New Portfolio
''' button copies the radio choice into MainForm.FooterText and closes the form. The FormClosing
''' handler then writes the same choice to the profile configuration under MainForm.Title. Both
''' handlers map the Yahoo radio to one looked-up id and the other radio to a second id.
''' </summary>
Friend Class WelcomeForm

    ''' <summary>
    ''' Set only by the New Portfolio button, so it stays False when the dialog is closed any other
    ''' way.
    ''' </summary>
    Friend _closeRequested As Boolean = False

    Friend Sub New()
        MyBase.New()
        InitializeComponent()
        Font = SystemFonts.MessageBoxFont

        ' These fonts take Font.Name, so they must follow the message-box assignment to share its
        ' family.
        SdInfoLabel.Font = New Font(Font.Name, 10.0F)

        WelcomeMessageLabel.Font = New Font(Font.Name, 14.0F, FontStyle.Bold)
        WelcomeMessageLabel.ForeColor = Color.FromArgb(44, 44, 44)

        StepsTitleLabel.Font = New Font(Font.Name, 11.0F)
        ThanksLabel.Font = New Font(Font.Name, 10.0F)
        YahooFreeSourceLabel.Font = New Font(Font.Name, 8.0F)
        YahooFreeSourceLabel.ForeColor = Color.FromArgb(96, 96, 96)

        KtFreeTrialLabel.Font = New Font(Font.Name, 8.0F)
        KtFreeTrialLabel.ForeColor = Color.FromArgb(96, 96, 96)

        Text = MessageText.GetAppName()
        WelcomeMessageLabel.Text = MessageText.X_WelcomeStep00
        SdInfoLabel.Text = MessageText.X_WelcomeStep01
        StepsTitleLabel.Text = MessageText.X_WelcomeStep05

        Step01Label.Text = MessageText.X_WelcomeStepChoicesInfo
        Step02Label.Text = MessageText.X_WelcomeStep02
        Step03Label.Text = MessageText.X_WelcomeStep03
        Step04Label.Text = MessageText.X_WelcomeStep04

        ThanksLabel.Text = MessageText.X_WelcomeStepBeta
        NewPortfolioButton.Text = MessageText.X_WelcomeStepNewPortfolio
        CloseButton.Text = MessageText.X_WelcomeStepClose
        ServersGroup.Text = MessageText.X_WelcomeStepChooseServer
        YahooServerRadio.Text = StringResources.LookupString(1014452340) + MessageText.X_WelcomeStepYahooServer
        KtServerRadio.Text = StringResources.LookupString(1014452229) + MessageText.X_WelcomeStepKtServer

        YahooFreeSourceLabel.Text = MessageText.X_WelcomeStepYahooServerMsg
        KtFreeTrialLabel.Text = MessageText.X_WelcomeStepKtServerMsg

        Me.Icon = ImageResources.GetIcon()
        Me.ShowIcon = True

        ' Only an exact match with the looked-up string selects the Kt radio; any other footer
        ' selects Yahoo.
        If My.Forms.MainForm.FooterText.ToString() <> StringResources.LookupString(1014492586) Then
            Me.YahooServerRadio.Checked = True
        Else
            Me.KtServerRadio.Checked = True
        End If

    End Sub

    Private Sub NewPortfolioButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NewPortfolioButton.Click
        _closeRequested = True

        If YahooServerRadio.Checked Then
            My.Forms.MainForm.FooterText = StringResources.LookupString(1014485036)
        Else
            My.Forms.MainForm.FooterText = StringResources.LookupString(1014483309)
        End If

        ' Closing raises FormClosing, which saves the same choice that was just written to
        ' FooterText.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on every close path, so the radio choice is saved even when FooterText was left
    ''' unchanged.
    ''' </summary>
    Private Sub me_closing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' This initial value is always replaced by one of the branches below.
        Dim gbChoiceId As String = StringResources.LookupString(1014483309)

        If YahooServerRadio.Checked Then
            gbChoiceId = StringResources.LookupString(1014485036)
        Else
            gbChoiceId = StringResources.LookupString(1014483309)
        End If

        FileHelper.WriteProfileConfiguration(My.Forms.MainForm.Title, gbChoiceId)
    End Sub

End Class
