Imports System.IO
Imports System.Reflection

''' <summary>The options, welcome, data-server and closing dialogs of the main window, begun behind the licence check.</summary>
Public Class DialogTests

    ''' <summary>Fires act under its own Answers (a reused dialog is answered once per Answers).</summary>
    Private Shared Function Seen(act As Action, ParamArray answers As Action(Of Form)()) As List(Of String)
        Using boxes As New Answers(answers)
            act()
            Return boxes.Seen
        End Using
    End Function

    ''' <summary>Runs steps from the dialog's own loop, so the dialogs they open get the next answers.</summary>
    Private Shared Function Later(steps As Action(Of Form)) As Action(Of Form)
        Return Sub(d) d.BeginInvoke(New MethodInvoker(Sub()
                                                          Try
                                                              steps(d)
                                                          Finally
                                                              If d.Visible Then d.Close()
                                                          End Try
                                                      End Sub))
    End Function

    ' The options dialog: OK with nothing changed asks nothing; a changed path and notification box
    ' ask for the restart (No) and are kept where the next start reads them; Cancel keeps nothing; Yes
    ' sets IsLocked and goes on to Application.Restart, which here (no entry assembly in the test's
    ' domain) throws at its first line, before it would exit and start a process.
    <Fact>
    Public Sub OptionsAskForTheRestartAndKeepTheChoice()
        RunSta(Sub()
                   File.Delete(New AppSettings().FilePath)
                   Dim form As MainForm = Open()
                   Dim choose As Action(Of Form) = Sub(d)
                                                       CType(d, OptionsDialog).PathTextBox.Text = "data"
                                                       CType(d, OptionsDialog).NotificationCheckBox.Checked = True
                                                       Press(DialogResult.OK)(d)
                                                   End Sub
                   Assert.Single(Seen(Sub() form.MenuItemNineteen.PerformClick(), Press(DialogResult.OK)))
                   Dim boxes = Seen(Sub() form.optionsTopItem.PerformClick(), choose, Press(DialogResult.No))
                   Assert.EndsWith(MessageText.RestartNotice, boxes(1))
                   Assert.False(form.IsLocked)
                   Assert.Single(Seen(Sub() form.MenuItemNineteen.PerformClick(),
                                      Sub(d)
                                          CType(d, OptionsDialog).PathTextBox.Text = "other"
                                          CType(d, OptionsDialog).NotificationCheckBox.Checked = False
                                          Press(DialogResult.Cancel)(d)
                                      End Sub))
                   Assert.Equal({"data", "True"}, {form.Config.DefaultFolder, CStr(form.Config.Notification)})
                   Assert.Null(Assembly.GetEntryAssembly())
                   Assert.Throws(Of NotSupportedException)(Sub() Seen(Sub() form.MenuItemNineteen.PerformClick(), choose, Press(DialogResult.Yes)))
                   Assert.True(form.IsLocked)
                   form.Close()
                   ' The next start: the dialog shows the kept path and box, and their OK asks nothing.
                   form = Open()
                   My.Forms.OptionsDialog = Nothing
                   Dim shown As String = Nothing
                   Assert.Single(Seen(Sub() form.MenuItemNineteen.PerformClick(),
                                      Sub(d)
                                          shown = CType(d, OptionsDialog).PathTextBox.Text & CType(d, OptionsDialog).NotificationCheckBox.Checked
                                          Press(DialogResult.OK)(d)
                                      End Sub))
                   Assert.Equal("dataTrue", shown)
                   File.Delete(form.Config.FilePath)
               End Sub)
    End Sub

    ' A restart asked while a run is busy: the close that Application.Restart makes (here
    ' it throws first, so the test closes) is cancelled, and the cache stays for the clock.
    <Fact>
    Public Sub RestartWhileBusyKeepsTheCache()
        RunSta(Sub()
                   Dim notify As Action(Of Form) = Sub(d)
                                                       CType(d, OptionsDialog).NotificationCheckBox.Checked = Not CType(d, OptionsDialog).NotificationCheckBox.Checked
                                                       Press(DialogResult.OK)(d)
                                                   End Sub
                   Dim form As MainForm = Open()
                   form.ToolButtonSix.Enabled = True
                   Assert.Throws(Of NotSupportedException)(Sub() Seen(Sub() form.MenuItemNineteen.PerformClick(), notify, Press(DialogResult.Yes)))
                   Seen(Sub() form.Close(), Press(DialogResult.No))
                   Assert.False(form.IsDisposed)
                   Assert.NotNull(Field(form, "_cacheStore").GetValue(form))
                   File.Delete(form.Config.FilePath)
               End Sub)
    End Sub

    ' On a first run the welcome comes on Shown; its new-portfolio button writes the chosen
    ' server to FooterText and the file named by Title, and the main form then clicks ToolButtonOne
    ' (its new-folder dialog is answered Cancel). showWelcomeItem opens it again: closing it by its Close
    ' button writes the radio choice to the file only, and clicks nothing.
    <Fact>
    Public Sub WelcomeWritesTheServerChoice()
        RunSta(Sub()
                   Dim form As MainForm = Open(firstRun:=True)
                   Dim boxes = Seen(Sub()
                                        form.Show()
                                        Application.DoEvents()
                                    End Sub, Sub(d) CType(d, WelcomeForm).NewPortfolioButton.PerformClick(), Press(DialogResult.Cancel), Press(DialogResult.OK))
                   Assert.StartsWith(MessageText.CommandOneText & "|", boxes(1))
                   Assert.Equal(StringResources.LookupString(1014485036), form.FooterText)
                   Assert.Equal(form.FooterText, File.ReadAllText(form.Title))
                   boxes = Seen(Sub() form.showWelcomeItem.PerformClick(),
                                Sub(d)
                                    CType(d, WelcomeForm).KtServerRadio.Checked = True
                                    CType(d, WelcomeForm).CloseButton.PerformClick()
                                End Sub)
                   Assert.Single(boxes)
                   Assert.Equal(StringResources.LookupString(1014485036), form.FooterText)
                   Assert.Equal(StringResources.LookupString(1014483309), File.ReadAllText(form.Title))
               End Sub)
    End Sub

    ' Each server fills its page; OK needs the disclaimer ticked (a warning otherwise);
    ' ticking it asks the disclaimer, whose acceptance is kept, so the next opening asks nothing;
    ' the exchanges button opens OptionDetailsForm; OK writes the choice to the file named by Title
    ' and to FooterText, which the next opening selects; Cancel leaves both. An acceptance through
    ' the disclaimer link is kept too, so the box it ticks does not ask again.
    <Fact>
    Public Sub DataServerDialogKeepsTheChoiceAndTheAcceptance()
        RunSta(Sub()
                   File.Delete(New AppSettings().FilePath)
                   Dim form As MainForm = Open()
                   Dim pages As New List(Of String)
                   Dim accept As Action(Of Form) = Sub(d)
                                                       CType(d, DisclaimerForm).cbAgreeDisclaimer.Checked = True
                                                       CType(d, DisclaimerForm).btnDisclaimerOK.PerformClick()
                                                   End Sub
                   Dim boxes = Seen(Sub() form.eodServerItem.PerformClick(),
                                    Later(Sub(d)
                                              Dim s As DataServerDialog = CType(d, DataServerDialog)
                                              pages.Add(s.DailyUpdateTimeValue.Text)
                                              s.OkButton.PerformClick()
                                              s.DataServerCombo.SelectedIndex = 1
                                              pages.Add(s.DailyUpdateTimeValue.Text)
                                              s.DisclaimerCheck.Checked = True
                                              s.YahooExchangesButton.PerformClick()
                                              s.OkButton.PerformClick()
                                          End Sub), Press(DialogResult.OK), accept, Press(DialogResult.OK))
                   Assert.Equal({MessageText.YahooDailyUpdateTime, StringResources.LookupString(1014485520)}, pages)
                   Assert.Equal(4, boxes.Count)
                   Assert.EndsWith(MessageText.WarningMarketDataServer, boxes(1))
                   Assert.StartsWith(MessageText.Trans_008 & "|", boxes(2))
                   Assert.StartsWith(MessageText.ExchangeLabel & "|", boxes(3))
                   Assert.Equal("Financial Modeling Prep", File.ReadAllText(form.Title))
                   Assert.Equal("Financial Modeling Prep", form.FooterText)
                   boxes = Seen(Sub() form.eodServerItem.PerformClick(),
                                Later(Sub(d)
                                          Dim s As DataServerDialog = CType(d, DataServerDialog)
                                          pages.Add(s.DataServerCombo.Text & s.DisclaimerCheck.Checked)
                                          s.DataServerCombo.SelectedIndex = 0
                                          CallPrivate(s.OpenTosLink, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(Nothing))
                                          pages.Add(s.DataServerCombo.Text & s.DisclaimerCheck.Checked)
                                          s.CancelButton.PerformClick()
                                      End Sub), accept)
                   Assert.Equal(2, boxes.Count)
                   Assert.Equal({"Financial Modeling PrepTrue", "Yahoo!True"}, pages.Skip(2))
                   Assert.Equal("Financial Modeling Prep", File.ReadAllText(form.Title))
                   Assert.Equal("Financial Modeling Prep", form.FooterText)
               End Sub)
    End Sub

    ' While a run is busy (stop button enabled) the close asks and is cancelled, and Yes
    ' clicks the stop button; idle, the form closes saving My.Settings and the settings file, and
    ' the next start applies them; ResizeLayout keeps the tree width when the window is resized.
    <Fact>
    Public Sub CloseAsksWhileBusyAndSavesWhenIdle()
        RunSta(Sub()
                   File.Delete(New AppSettings().FilePath)
                   Dim form As MainForm = Open()
                   form.ToolButtonSix.Enabled = True
                   Assert.Contains(MessageText.CloseQuestion, Seen(Sub() form.MenuItemTwentyOne.PerformClick(), Press(DialogResult.No)).Single())
                   Assert.True(form.ToolButtonSix.Enabled)
                   Seen(Sub() form.exitTopItem.PerformClick(), Press(DialogResult.Yes))
                   Assert.False(form.ToolButtonSix.Enabled)
                   Assert.True(form.CancelRequested)
                   Assert.False(form.IsDisposed)
                   form.WindowState = FormWindowState.Normal
                   form.SetBounds(20, 30, 900, 700)
                   FilterCombo(form).SelectedIndex = 1
                   form.MainSplitter.SplitterDistance = 250
                   Assert.Empty(Seen(Sub() form.MenuItemTwentyOne.PerformClick()))
                   Assert.True(form.IsDisposed)
                   Assert.Equal({1, 250, 900, 700, 30, 20}, {My.Settings.chartType, My.Settings.treeviewWidth, My.Settings.SD_Form_width, My.Settings.SD_Form_height, My.Settings.SD_Form_top, My.Settings.SD_Form_left})
                   Assert.False(My.Settings.SD_Form_maximized)
                   form = Open()
                   Assert.Equal(2, form.Config.RunCount)
                   Assert.Equal(1, FilterCombo(form).SelectedIndex)
                   form.WindowState = FormWindowState.Normal
                   Assert.Equal(New Size(900, 700), form.Size)
                   form.Height = 900
                   Assert.Equal({250, 720}, {form.MainSplitter.SplitterDistance, form.DetailSplitter.SplitterDistance})
                   My.Settings.Reload()
               End Sub)
    End Sub
End Class
