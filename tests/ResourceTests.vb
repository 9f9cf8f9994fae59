Imports System.ComponentModel

Public Class ResourceTests

    ' MainForm's resources are read as its InitializeComponent reads them: a
    ' ComponentResourceManager on the form type, with the same keys.
    <Fact>
    Public Sub MainFormResourcesHoldWhatInitializeComponentReads()
        Dim resources As New ComponentResourceManager(GetType(MainForm))
        Dim icons As New ImageList()
        icons.ImageStream = CType(resources.GetObject(StringResources.LookupString(1014468820)), ImageListStreamer)
        Assert.Equal(15, icons.Images.Count)
        icons.Images.SetKeyName(14, StringResources.LookupString(1014469451))
        Assert.NotNull(resources.GetString(StringResources.LookupString(1014491576)))
        Assert.NotNull(resources.GetString(StringResources.LookupString(1014489349)))
        ' The two chart-type items are the texts ApplyChartType tells apart.
        Assert.Equal(StringResources.LookupString(1014466216), resources.GetString(StringResources.LookupString(1014489928)))
        Assert.Equal(StringResources.LookupString(1014466226), resources.GetString(StringResources.LookupString(1014489958)))
    End Sub

    <Fact>
    Public Sub SplashFormLaysOutItsLabelsFromItsResources()
        Using splash As New SplashForm()
            Assert.NotEqual(splash.VersionLabel.Top, splash.ConnectingLabel.Top)
            Assert.NotEqual(splash.ConnectingLabel.Top, splash.CopyrightLabel.Top)
            Assert.Equal(FormStartPosition.CenterScreen, splash.StartPosition)
        End Using
    End Sub
End Class
