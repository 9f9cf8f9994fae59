Friend Class NewFolderForm

    ''' <summary>
    ''' The folder kinds are the ones OnCreatePortfolioClick compares, the custom kind named by Config. The
    ''' list is filled once, so the kind chosen last stays selected.
    ''' </summary>
    Private Sub NewFolderForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If TypeComboBox.Items.Count = 0 Then
            TypeComboBox.Items.AddRange(New Object() {StringResources.LookupString(1014485036), StringResources.LookupString(1014468323), StringResources.LookupString(1014468337), StringResources.LookupString(1014467436), My.Forms.MainForm.Config.CustomTypeName})
            TypeComboBox.SelectedIndex = 0
        End If
    End Sub

End Class
