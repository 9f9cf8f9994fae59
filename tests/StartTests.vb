Imports System.IO

Public Class StartTests

    ' A user's start: the splash, the licence dialog (answered), then the licence check closes the
    ' form; OnFormClosing lets that close pass and saves the settings.
    <Fact>
    Public Sub LicenceCheckClosesTheFormAndTheSettingsAreSaved()
        RunSta(Sub()
                   Dim form As MainForm = My.Forms.MainForm
                   File.Delete(New AppSettings().FilePath)
                   Using answers As New Answers(Press(DialogResult.OK))
                       form.Show()
                       Application.DoEvents()
                       Assert.Single(answers.Seen)
                   End Using
                   Assert.True(form.IsDisposed)
                   Assert.True(My.Settings.formResized)
                   Assert.True(File.Exists(form.Config.FilePath))
               End Sub)
    End Sub
End Class
