''' <summary>
''' Builds the designer layout, then uses the system message-box font.
''' </summary>
Friend Class SplashForm

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Font = SystemFonts.MessageBoxFont
    End Sub

End Class
