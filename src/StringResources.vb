''' <summary>
''' Stand-in for the program's hidden string table: every id gives its own decimal text.
''' The real texts are not known; see README.
''' Two ids name what the runtime itself must resolve, which no number can be: 1014492191, the
''' culture MainForm.FixedCulture parses with, and 1014483908, the text encoding of RijndaelCipher
''' and ConfigSection. They give the runtime's own neutral values (the invariant culture's name and
''' the default encoding's name), not the hidden texts. No other id is special.
''' </summary>
Friend Module StringResources

    Friend Function LookupString(id As Integer) As String
        If id = 1014492191 Then Return Globalization.CultureInfo.InvariantCulture.Name
        If id = 1014483908 Then Return Text.Encoding.Default.WebName
        Return id.ToString()
    End Function
End Module
