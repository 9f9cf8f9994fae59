''' <summary>
''' Shows the terms of use for the market named in the main form's server header item and records
''' when the user agrees to them. On load, the header text selects one of two branches. Each branch
''' sets the labels, restores the checkbox from that market's stored agreement value, and navigates
''' the browser to the terms page. The checkbox gates the OK button. OK stamps the matching
''' agreement field in the settings and returns DialogResult.OK, while Cancel returns without
''' storing anything.
''' </summary>
Friend NotInheritable Class DisclaimerForm
    ''' <summary>
    ''' Read from the main form once, when this dialog is created, so the main form and its Config
    ''' must already exist. The agreement checks on load and the timestamps written by OK both use
    ''' this value.
    ''' </summary>
    Private dummy As AppSettings = My.Forms.MainForm.Config
    Private URL As String = "www.terms-site.example/tos/"
    ''' <summary>
    ''' Copied from Config at construction, so a later change to subTosInfoFile does not reach a
    ''' dialog that is already open.
    ''' </summary>
    Private sFileName As String = My.Forms.MainForm.Config.subTosInfoFile

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub


    Private Sub Load_DisclaimerDialog(sender As Object, e As EventArgs) Handles Me.Load

        ' Stays visible until webTos raises DocumentCompleted, which hides it.
        pbarLoadTos.Visible = True

        Me.Font = SystemFonts.MessageBoxFont
        Me.Icon = ImageResources.GetIcon()
        Me.ShowIcon = True

        lblServerNameDisclaimer.Font = New Font(Me.Font, FontStyle.Bold)
        Me.Text = MessageText.Trans_008()
        lblReadCarefully.Font = New Font(Me.Font, FontStyle.Bold)
        btnDisclaimerCancel.Text = MessageText.Trans_001()

        ' If the header text matches neither "TWSE" nor SecondMarketName, the labels keep their
        ' designer text, no page is loaded and the bar stays visible.
        If My.Forms.MainForm.dataServerHeaderItem.Text = "TWSE" Then
            lblServerNameDisclaimer.Text = MessageText.Trans_032()
            lblDisclaimer_title.Text = MessageText.Trans_033()
            cbAgreeDisclaimer.Text = MessageText.Trans_013() + MessageText.Trans_033() + "."

            lblReadCarefully.Text = MessageText.Trans_014() + MessageText.Trans_033()
            ' The stored value "Not Clicked Yet" means no agreement. Any other value, such as a
            ' timestamp written by OK, restores the ticked box and the enabled OK button.
            If dummy.DisclaimerClickedDateTime = "Not Clicked Yet" Then
                cbAgreeDisclaimer.Checked = False
                btnDisclaimerOK.Enabled = False
            Else
                cbAgreeDisclaimer.Checked = True
                btnDisclaimerOK.Enabled = True
            End If

            Try
                ' This branch appends ".html" to the file name, while the other branch uses the
                ' name as it stands.
                webTos.Navigate("https://" + URL + sFileName + ".html")
            Catch ex As Exception
                MessageBox.Show("Cannot load Terms of Use temporarily." + vbNewLine +
                                "Please visit the https://www.terms-site.example later.")
                Me.Close()
            End Try

        ElseIf My.Forms.MainForm.dataServerHeaderItem.Text = dummy.SecondMarketName Then
            lblServerNameDisclaimer.Text = MessageText.Trans_027()
            lblDisclaimer_title.Text = MessageText.Trans_031()
            cbAgreeDisclaimer.Text = MessageText.Trans_013() + MessageText.Trans_031() + "."

            lblReadCarefully.Text = MessageText.Trans_014() + MessageText.Trans_031()
            If dummy.SecondDisclaimerClickedDateTime = "Not Clicked Yet" Then
                cbAgreeDisclaimer.Checked = False
                btnDisclaimerOK.Enabled = False
            Else
                cbAgreeDisclaimer.Checked = True
                btnDisclaimerOK.Enabled = True
            End If

            Try
                webTos.Navigate("https://" + URL + sFileName)
            Catch ex As Exception
                MessageBox.Show("Cannot load Terms of Use temporarily." + vbNewLine +
                                "Please visit the https://www.terms-site.example later.")
                Me.Close()
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Keeps OK enabled only while the box is ticked, so an agreement cannot be recorded without
    ''' it.
    ''' </summary>
    Private Sub cbAgreeDisclaimer_CheckedChanged(sender As Object, e As EventArgs) Handles cbAgreeDisclaimer.CheckedChanged
        If cbAgreeDisclaimer.Checked = True Then
            btnDisclaimerOK.Enabled = True
        Else
            btnDisclaimerOK.Enabled = False
        End If

    End Sub

    Private Sub btnDisclaimerOK_Click(sender As Object, e As EventArgs) Handles btnDisclaimerOK.Click
        ' Writes the local time as yyyy-MM-dd HH:mm:ss into the field for the current market only.
        ' This replaces "Not Clicked Yet", so the next load starts with the box ticked.
        If My.Forms.MainForm.dataServerHeaderItem.Text = "TWSE" Then
            dummy.DisclaimerClickedDateTime = Now.ToString("yyyy-MM-dd HH:mm:ss")
        ElseIf My.Forms.MainForm.dataServerHeaderItem.Text = dummy.SecondMarketName Then
            dummy.SecondDisclaimerClickedDateTime = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")
        End If
        ' The OK result lets the caller of ShowDialog tell an agreement apart from Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnDisclaimerCancel_Click(sender As Object, e As EventArgs) Handles btnDisclaimerCancel.Click
        ' Stores nothing, so any agreement recorded earlier remains in the settings.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub webTos_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles webTos.DocumentCompleted
        pbarLoadTos.Visible = False
    End Sub


End Class
