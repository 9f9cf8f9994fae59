''' <summary>
''' file, folder and tree-node helpers called by the forms
''' </summary>
Friend Module FileHelper

    Friend Function ase(ByVal bytes As Byte()) As String
        Return System.Text.Encoding.ASCII.GetString(bytes)
    End Function

    Friend Sub ClearFile(ByVal path As String)
    End Sub

    Friend Sub CreateIndex(ByVal folder As String, ByVal typeName As String, ByVal flag As Boolean)
    End Sub

    Friend Sub CreateInitConfig(ByVal path As String)
    End Sub

    Friend Function FindNode(ByVal key As String, ByVal nodes As TreeNodeCollection) As TreeNode
        Return Nothing
    End Function

    Friend Function FormatFlagText(ByVal flag As Boolean) As String
        Return String.Empty
    End Function

    Friend Function FormatName(ByVal name As String) As String
        Return name
    End Function

    Friend Function GetShortName(ByVal path As String) As String
        Return path
    End Function

    Friend Sub PrepareFolders()
    End Sub

    Friend Function ReadFile(ByVal path As String, ByVal b1 As Boolean, ByVal b2 As Boolean) As String
        Return Nothing
    End Function

    Friend Function ReadText(ByVal path As String, ByVal b1 As Boolean, ByVal b2 As Boolean) As String
        Return Nothing
    End Function

    Friend Sub WriteFile(ByVal path As String, ByVal text As String)
    End Sub

    Friend Sub WriteProfileConfiguration(ByVal path As String, ByVal value As String)
    End Sub

    Friend Sub WriteText(ByVal path As String, ByVal text As String)
    End Sub

End Module
