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
    ''' The path box starts at the configured default folder.
    ''' </summary>
    Private Sub OptionsDialog_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If PathTextBox.Text = String.Empty Then PathTextBox.Text = My.Forms.MainForm.Config.DefaultFolder
    End Sub

End Class
