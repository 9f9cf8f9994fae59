''' <summary>
''' Lets the user pick a market-data server, shows that server's details and disclaimer, and accepts
''' OK only once the disclaimer box is ticked. Load sets defaults and restores the last choice
''' through the combo, whose SelectedIndexChanged handler rewrites the labels and sets the box from
''' that server's stored acceptance. Ticking the box or clicking the terms link shows
''' DisclaimerForm, and an acceptance writes a timestamp into the shared settings object
''' MarkerHosts. OK writes the chosen server text to a file and to the main form's footer, which the
''' next Load reads back.
''' </summary>
Friend NotInheritable Class DataServerDialog

    ''' <summary>
    ''' Read from the main form's Config when this dialog instance is created; the handlers read
    ''' server names from it and write disclaimer acceptance timestamps back into it.
    ''' </summary>
    Private MarkerHosts As AppSettings = My.Forms.MainForm.Config

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        ' OK succeeds only with the box ticked; otherwise the dialog stays open and the box is
        ' highlighted in bold on yellow, a highlight that Load and each acceptance path reset to
        ' regular on the control colour.
        If Me.DisclaimerCheck.Checked = True Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            ' The display text is stored, not the index. The Load handler compares the main form's
            ' FooterText with the literal "Financial Modeling Prep", so combo item texts must
            ' stay in step with it.
            FileHelper.WriteText(My.Forms.MainForm.Title, Me.DataServerCombo.Text)
            ' Kept on the main form so the next Load can preselect this server by comparing the
            ' footer with the literal server name.
            My.Forms.MainForm.FooterText = Me.DataServerCombo.Text
            Me.Close()
        Else
            MessageBox.Show(MessageText.WarningMarketDataServer)
            Me.DisclaimerCheck.Font = New Font(Me.Font, FontStyle.Bold)
            Me.DisclaimerCheck.BackColor = Color.Yellow
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The picture shows only while adjusted quotes are on and the selected server equals
    ''' MarkerHosts.hYahoo; any other server hides it.
    ''' </summary>
    Private Sub cbWeekly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdjustedCheck.CheckedChanged
        If Me.AdjustedCheck.Checked = True AndAlso DataServerCombo.Text = MarkerHosts.hYahoo Then
            Me.CheckPicture.Visible = True
        Else
            Me.CheckPicture.Visible = False
        End If
    End Sub


    Private Sub btnYahooExchanges_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YahooExchangesButton.Click
        ' The default instance is shown modally and then disposed, so the next access through
        ' My.Forms builds a fresh form.
        My.Forms.OptionDetailsForm.ShowDialog()
        My.Forms.OptionDetailsForm.Dispose()
    End Sub


    Private Sub cmbDataServer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataServerCombo.SelectedIndexChanged

        ' Cases match on display text, not index; text matching neither case leaves every control
        ' as it was.
        Select Case Me.DataServerCombo.Text
            Case "Financial Modeling Prep"
                Me.SdLogo.Visible = False
                Me.CheckPicture.Visible = False
                Me.AdjEventsLine03.Visible = False
                Me.AdjEventsLine04.Visible = False
                Me.AdjEventsLine01.Text = MessageText.FmpNote1
                Me.AdjEventsLine02.Text = MessageText.FmpNote2
                Me.AmountOfDataDemoValue.Visible = False
                Me.YahooExchangesButton.Visible = True
                Me.AdjustedForLabel.Text = MessageText.AdjustedFor

                Me.ExchangeValue.Text = MessageText.FmpExchanges
                Me.MarketCoverageValue.Text = MessageText.FmpMarketCoverage
                Me.DataTypeValue.Text = MessageText.DataTypeText
                Me.DailyUpdateTimeValue.Text = StringResources.LookupString(1014485520)
                Me.AmountOfDataValue.Text = StringResources.LookupString(1014485520)
                Me.DataSourceValue.Text = StringResources.LookupString(1014485520)

                Me.DisclaimerCheck.Text = MessageText.DisclaimerPrefix & MessageText.FmpDisclaimer & StringResources.LookupString(1014481636)
                ' The box mirrors this server's stored acceptance: if the stored value equals the
                ' looked-up marker, nothing is accepted yet; any other value, such as a timestamp,
                ' counts as accepted. Setting True here fires the disclaimer handler, but that
                ' handler asks only when the marker is stored, so no dialog appears.
                If MarkerHosts.hFmpDisclaimer = StringResources.LookupString(1014481644) Then
                    Me.DisclaimerCheck.Checked = False
                Else
                    Me.DisclaimerCheck.Checked = True
                End If
                Me.MoreInfoAdjLink.Visible = False
            ' The Case value is read from settings at run time, so this branch follows whatever
            ' name MarkerHosts.hYahoo holds.
            Case MarkerHosts.hYahoo
                Me.SdLogo.Visible = True
                ' Only shows the picture; it is never hidden here, because the hiding is left to
                ' the adjusted-check handler and to the first case.
                If Me.AdjustedCheck.Checked Then
                    Me.CheckPicture.Visible = True
                End If
                Me.AdjEventsLine01.Visible = True
                Me.AdjEventsLine02.Visible = True
                Me.AdjEventsLine03.Visible = True
                Me.AdjEventsLine04.Visible = True
                Me.YahooExchangesButton.Visible = False
                Me.Text = MessageText.DataServerChoose
                Me.AdjEventsLine01.ForeColor = Color.Black
                Me.AdjEventsLine01.Text = MessageText.YahooNoteA1 & StringResources.LookupString(1014481655) & MessageText.YahooNoteA2 & StringResources.LookupString(1014481655) & MessageText.YahooNoteA3 & StringResources.LookupString(1014481655) & MessageText.YahooNoteA4 & StringResources.LookupString(1014484171)
                Me.AdjEventsLine02.Text = MessageText.YahooNoteB1 & StringResources.LookupString(1014481655) & MessageText.YahooNoteB2 & StringResources.LookupString(1014481655) & MessageText.YahooNoteB3 & StringResources.LookupString(1014484171)
                Me.AdjEventsLine03.Text = MessageText.YahooNoteC1 & StringResources.LookupString(1014481655) & MessageText.YahooNoteC2 & StringResources.LookupString(1014481655) & MessageText.YahooNoteC3 & StringResources.LookupString(1014484171)
                Me.AdjEventsLine04.Text = MessageText.YahooNoteD1 & StringResources.LookupString(1014481655) & MessageText.YahooNoteD2 & StringResources.LookupString(1014481536)
                Me.SelectDataServerTitle.Text = MessageText.SelectDataServer
                Me.AdjustedQuotesTitle.Text = MessageText.AdjustedQuotes
                Me.AvailableDataTitle.Text = MessageText.AvailableData
                Me.OutputFormatTitle.Text = MessageText.OutputFormat
                Me.ServerDisclaimerTitle.Text = MessageText.ServerDisclaimer
                Me.AdjustedCheck.Text = MessageText.DisplayAdjusted
                Me.AdjustedForLabel.Text = MessageText.AdjustedFor
                Me.DisclaimerCheck.Text = MessageText.DisclaimerPrefix & MessageText.YahooDisclaimer & StringResources.LookupString(1014481636)
                Me.OpenTosLink.Text = MessageText.ServerOpenDisclaimer
                If MarkerHosts.hEdition = StringResources.LookupString(1014481548) Then
                    Me.AmountOfDataDemoValue.Visible = False
                Else
                    Me.AmountOfDataDemoValue.Visible = False
                End If

                Me.ExchangeField.Text = MessageText.ExchangeLabel
                Me.ExchangeValue.Text = MessageText.YahooExchanges
                Me.MarketCoverageField.Text = MessageText.MarketCoverageLabel
                Me.MarketCoverageValue.Text = MessageText.YahooMarketCoverage
                Me.DataTypeField.Text = MessageText.DataTypeLabel
                Me.DataTypeValue.Text = MessageText.DataTypeText
                Me.DailyUpdateTimeField.Text = MessageText.DailyUpdateTimeLabel
                Me.DailyUpdateTimeValue.Text = MessageText.YahooDailyUpdateTime
                Me.AmountOfDataField.Text = MessageText.AmountOfDataLabel
                Me.AmountOfDataValue.Text = MessageText.YahooAmountOfData
                Me.DataSourceField.Text = MessageText.DataSourceLabel
                Me.DataSourceValue.Text = MessageText.YahooDataSource
                Me.OutputFormatField.Text = MessageText.OutputFormatLabel
                Me.OutputFormatValue.Text = MessageText.YahooOutputFormat
                Me.MaxNumSymbolField.Text = MessageText.MaxNumSymbolLabel
                Me.MaxNumSymbolValue.Text = MessageText.YahooMaxNumSymbol
                Me.CancelButton.Text = MessageText.CancelText
                ' As in the first case, the box follows this server's own stored acceptance, so
                ' switching servers can tick or clear it.
                If MarkerHosts.hYahooDisclaimer = StringResources.LookupString(1014481644) Then
                    Me.DisclaimerCheck.Checked = False
                Else
                    Me.DisclaimerCheck.Checked = True
                End If
                Me.MoreInfoAdjLink.Text = MessageText.DetailInformation
                Me.MoreInfoAdjLink.Visible = True
        End Select

    End Sub

    Private Sub DataServerDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.Font = System.Drawing.SystemFonts.MessageBoxFont

        Me.Icon = ImageResources.GetIcon
        Me.ShowIcon = True
        ' Changing the index fires SelectedIndexChanged, so the labels are filled for that entry
        ' before the lines below run.
        Me.DataServerCombo.SelectedIndex = 0
        ' Fires the adjusted-check handler, which shows the picture only if the selected server is
        ' MarkerHosts.hYahoo.
        Me.AdjustedCheck.Checked = True

        Me.AdjustedQuotesTitle.Font = New Font(Me.Font, FontStyle.Bold)
        Me.AdjustedCheck.Font = New Font(Me.Font, FontStyle.Bold)
        Me.AdjustedForLabel.Font = New Font(Me.Font, FontStyle.Bold)
        Me.AvailableDataTitle.Font = New Font(Me.Font, FontStyle.Bold)
        Me.OutputFormatTitle.Font = New Font(Me.Font, FontStyle.Bold)
        Me.ServerDisclaimerTitle.Font = New Font(Me.Font, FontStyle.Bold)

        ' This reads only the hYahoo acceptance; if the index is then switched below, the combo
        ' handler sets the box again from that server's stored acceptance.
        If MarkerHosts.hYahooDisclaimer = StringResources.LookupString(1014481644) Then
            Me.DisclaimerCheck.Checked = False
        Else
            Me.DisclaimerCheck.Checked = True
        End If

        If My.Forms.MainForm.FooterText = "Financial Modeling Prep" Then
            ' The saved choice is restored by index, so the combo must keep the entry with this
            ' text at index 1; for example, a footer of exactly that text selects item 1 and fires
            ' SelectedIndexChanged again.
            Me.DataServerCombo.SelectedIndex = 1
        End If

        ' Runs last so the highlight left by a refused OK is cleared whenever the dialog loads,
        ' whatever the steps above did.
        Me.DisclaimerCheck.Font = New Font(Me.Font, FontStyle.Regular)
        Me.DisclaimerCheck.BackColor = SystemColors.Control

    End Sub

    ''' <summary>
    ''' This runs when the user checks the box and no acceptance is stored. The disclaimer dialog
    ''' then decides the box's state, and its acceptance is stored. Setting Checked to False re-enters
    ''' this handler, but with the box unchecked it ends without asking again.
    ''' </summary>
    Private Sub cbDisclaimer_CheckedChanged(sender As Object, e As EventArgs) Handles DisclaimerCheck.CheckedChanged

        ' Each server keeps its own acceptance, so accepting one server's terms leaves the other
        ' still asking.
        If Me.DataServerCombo.Text = "Financial Modeling Prep" Then
            If Me.DisclaimerCheck.Checked = True Then
                If MarkerHosts.hFmpDisclaimer = StringResources.LookupString(1014481644) Then
                    My.Forms.DisclaimerForm.ShowDialog()
                    If My.Forms.DisclaimerForm.DialogResult = Windows.Forms.DialogResult.OK Then
                        ' The box is already ticked, so this assignment raises no further
                        ' CheckedChanged.
                        Me.DisclaimerCheck.Checked = True
                        ' The timestamp replaces the marker value, so later checks in this dialog
                        ' treat this server as accepted and stop asking.
                        MarkerHosts.hFmpDisclaimer = Now.ToString("yyyy-MM-dd HH:mm:ss")
                        Me.DisclaimerCheck.Font = New Font(Me.Font, FontStyle.Regular)
                        Me.DisclaimerCheck.BackColor = SystemColors.Control
                    Else
                        Me.DisclaimerCheck.Checked = False
                    End If
                End If
            End If
        ElseIf Me.DataServerCombo.Text = MarkerHosts.hYahoo AndAlso Me.DisclaimerCheck.Checked = True AndAlso MarkerHosts.hYahooDisclaimer = StringResources.LookupString(1014481644) Then
            My.Forms.DisclaimerForm.ShowDialog()
            If My.Forms.DisclaimerForm.DialogResult = Windows.Forms.DialogResult.OK Then
                Me.DisclaimerCheck.Checked = True
                MarkerHosts.hYahooDisclaimer = Now.ToString("yyyy-MM-dd HH:mm:ss")
                Me.DisclaimerCheck.Font = New Font(Me.Font, FontStyle.Regular)
                Me.DisclaimerCheck.BackColor = SystemColors.Control
            Else
                Me.DisclaimerCheck.Checked = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' The link always shows the disclaimer, even once accepted; an acceptance is stored for the
    ''' selected server before the box is ticked, so ticking it asks nothing more. On refusal the
    ''' box is cleared only if no acceptance is stored for the selected server, so an earlier
    ''' acceptance stays ticked.
    ''' </summary>
    Private Sub linkOpenTOS_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles OpenTosLink.LinkClicked
        My.Forms.DisclaimerForm.ShowDialog()
        If My.Forms.DisclaimerForm.DialogResult = Windows.Forms.DialogResult.OK Then
            ' Any selection other than MarkerHosts.hYahoo stores into hFmpDisclaimer, including
            ' text matching neither case.
            If Me.DataServerCombo.Text = MarkerHosts.hYahoo Then MarkerHosts.hYahooDisclaimer = Now.ToString("yyyy-MM-dd HH:mm:ss") Else MarkerHosts.hFmpDisclaimer = Now.ToString("yyyy-MM-dd HH:mm:ss")
            Me.DisclaimerCheck.Checked = True
        Else
            ' Refusal stores nothing, so only a ticked box with no stored acceptance is cleared;
            ' clearing it re-enters the checkbox handler, which ends at once for an unticked box.
            If Me.DataServerCombo.Text = "Financial Modeling Prep" Then
                If Me.DisclaimerCheck.Checked = True AndAlso MarkerHosts.hFmpDisclaimer = StringResources.LookupString(1014481644) Then
                    Me.DisclaimerCheck.Checked = False
                End If
            ElseIf Me.DataServerCombo.Text = MarkerHosts.hYahoo AndAlso Me.DisclaimerCheck.Checked = True AndAlso MarkerHosts.hYahooDisclaimer = StringResources.LookupString(1014481644) Then
                Me.DisclaimerCheck.Checked = False
            End If
        End If
    End Sub

    Private Sub lblMoreInfoAdj_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles MoreInfoAdjLink.LinkClicked
        ' Passes the looked-up string straight to Process.Start; nothing here checks or catches a
        ' launch failure.
        Process.Start(StringResources.LookupString(1014481559))
    End Sub
End Class
