Friend Class LicenseDialog

    ''' <summary>
    ''' True while the program is not registered. The dialog only shows the licence texts; the
    ''' check in MainForm_Load still decides whether the program goes on.
    ''' </summary>
    Friend ReadOnly Property MustShow As Boolean
        Get
            Return Not My.Forms.MainForm.Config.IsRegistered
        End Get
    End Property

    ''' <summary>
    ''' Shows the title, prompt and value that ShowSetupDialog put in Config.
    ''' </summary>
    Private Sub LicenseDialog_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Text = My.Forms.MainForm.Config.DialogTitle
        PromptLabel.Text = My.Forms.MainForm.Config.DialogPrompt
        ValueTextBox.Text = My.Forms.MainForm.Config.DialogValue
    End Sub

End Class
