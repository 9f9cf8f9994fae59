Public Class SecurityListTests

    ' The list is read from the settings the main form holds: one record of fifteen fields.
    <Fact>
    Public Sub MissingSymbolHasNoIndex()
        RunSta(Sub()
                   My.Forms.MainForm.Config = New AppSettings With {.sd_Security = "AAA|A|d|t|x|c|NULL|m|i|s|se|in|sg|w|y#"}
                   Dim securities As New SD_SecurityList
                   Assert.Equal(0, securities.SecurityIndex("aaa"))
                   Assert.Equal(-1, securities.SecurityIndex("BBB"))
               End Sub)
    End Sub
End Class
