''' <summary>
''' Shows a browser window sized to 80% of the main form's width and height, which opens the given
''' address when created. The go, back, forward and refresh buttons act on the embedded WebBrowser.
''' The constructor starts Timer1, whose first tick enables the close button and switches the timer
''' off. Closing first navigates the browser to a fixed address, then closes the form.
''' </summary>
Public Class WebBrowserGeneric

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        btnClose.Enabled = True
        Timer1.Enabled = False
    End Sub

    Public Sub New(ByVal UrlLink As String)
        InitializeComponent()

        Me.Width = My.Forms.MainForm.Width * 0.8
        Me.Height = My.Forms.MainForm.Height * 0.8
        WebBrowser1.Navigate(UrlLink)
        Timer1.Enabled = True

    End Sub

    Private Sub btnGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGo.Click
        WebBrowser1.Navigate(txtURL.Text)
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        WebBrowser1.GoBack()
    End Sub

    Private Sub btnForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnForward.Click
        WebBrowser1.GoForward()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        WebBrowser1.Refresh()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        WebBrowser1.Navigate("http://www.galnotec.com")
        Me.Close()
    End Sub
End Class
