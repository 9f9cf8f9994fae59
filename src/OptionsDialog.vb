Friend Class OptionsDialog

    ''' <summary>
    ''' The data folder typed in the path box.
    ''' </summary>
    Friend ReadOnly Property SelectedPath As String
        Get
            Return PathTextBox.Text
        End Get
    End Property

    ''' <summary>
    ''' The path box starts at the configured default folder, the notification box at its setting.
    ''' </summary>
    Private Sub OptionsDialog_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If PathTextBox.Text = String.Empty Then PathTextBox.Text = My.Forms.MainForm.Config.DefaultFolder
        NotificationCheckBox.Checked = My.Forms.MainForm.Config.Notification
    End Sub

End Class
