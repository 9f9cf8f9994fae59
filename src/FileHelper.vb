Imports System.IO

''' <summary>
''' File, folder and tree-node helpers that the forms call. The data directory and the separator
''' are the ones OnCreatePortfolioClick uses (ids 1014467512 and 1014484744). A data directory keeps an
''' index file that lists every data folder entered with its type name and flag, one line each,
''' the three fields separated by tabs; LoadData rebuilds the tree from it.
''' </summary>
Friend Module FileHelper

    Private Const IndexFileName As String = "folders.txt"

    ''' <summary>
    ''' Returns the text that the bytes encode as ASCII, one character a byte.
    ''' </summary>
    Friend Function AsciiText(ByVal bytes As Byte()) As String
        Return System.Text.Encoding.ASCII.GetString(bytes)
    End Function

    ''' <summary>
    ''' Empties the file when it exists; a path that names no file is left alone.
    ''' </summary>
    Friend Sub ClearFile(ByVal path As String)
        If File.Exists(path) Then File.WriteAllText(path, String.Empty)
    End Sub

    ''' <summary>
    ''' Gives a data folder the empty header and track files that ConversionJob loads (one
    ''' zero-filled first block each, so they hold no item yet) unless it has them already, and
    ''' enters the folder, as given, with its type name and flag in the data directory's index once.
    ''' </summary>
    Friend Sub CreateIndex(ByVal folder As String, ByVal typeName As String, ByVal flag As Boolean)
        ' The files go where ConversionJob's constructor looks for them.
        Dim filePath As String = folder
        If filePath(filePath.Length - 1) <> StringResources.LookupString(1014484744) Then filePath &= StringResources.LookupString(1014484744)
        If Not File.Exists(filePath & StringResources.LookupString(1014484709)) Then File.WriteAllBytes(filePath & StringResources.LookupString(1014484709), New Byte(New MasterRecordLayout().RecordLength - 1) {})
        If Not File.Exists(filePath & StringResources.LookupString(1014497031)) Then File.WriteAllBytes(filePath & StringResources.LookupString(1014497031), New Byte(New TrackRecordLayout().Code01 - 1) {})
        For Each entry As String() In ReadIndex()
            If entry(0) = folder Then Exit Sub
        Next
        CreateInitConfig(GetDataDirectory())
        File.AppendAllText(GetDataDirectory() & IndexFileName, folder & vbTab & typeName & vbTab & flag.ToString() & vbCrLf)
    End Sub

    ''' <summary>
    ''' Creates the folder's empty index file unless it exists. The path ends with the separator.
    ''' </summary>
    Friend Sub CreateInitConfig(ByVal path As String)
        If Not File.Exists(path & IndexFileName) Then File.WriteAllText(path & IndexFileName, String.Empty)
    End Sub

    ''' <summary>
    ''' Returns the folders entered in the data directory's index, in the order entered, each as
    ''' {folder, type name, flag}; an empty list when there is no index yet.
    ''' </summary>
    Friend Function ReadIndex() As List(Of String())
        Dim entries As New List(Of String())
        If File.Exists(GetDataDirectory() & IndexFileName) Then
            For Each line As String In File.ReadAllLines(GetDataDirectory() & IndexFileName)
                If line <> String.Empty Then entries.Add(Split(line, vbTab))
            Next
        End If
        Return entries
    End Function

    Private Function GetDataDirectory() As String
        Return StringResources.LookupString(1014467512) & StringResources.LookupString(1014484744)
    End Function

    ''' <summary>
    ''' Returns the first node, searching each node before its children, whose text is key
    ''' (ignoring case), or Nothing.
    ''' </summary>
    Friend Function FindNode(ByVal key As String, ByVal nodes As TreeNodeCollection) As TreeNode
        For Each node As TreeNode In nodes
            If String.Compare(node.Text, key, True) = 0 Then Return node
            Dim found As TreeNode = FindNode(key, node.Nodes)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    Friend Function FormatFlagText(ByVal flag As Boolean) As String
        Return If(flag, "Yes", "No")
    End Function

    ''' <summary>
    ''' The name the closing summary shows for a data folder: its short name.
    ''' </summary>
    Friend Function FormatName(ByVal name As String) As String
        Return GetShortName(name)
    End Function

    ''' <summary>
    ''' Returns the folder's own name, the last part of the path that is not empty.
    ''' </summary>
    Friend Function GetShortName(ByVal path As String) As String
        Dim parts() As String = Split(path, StringResources.LookupString(1014484744))
        For i As Integer = parts.Length - 1 To 0 Step -1
            If parts(i) <> String.Empty Then Return parts(i)
        Next
        Return path
    End Function

    ''' <summary>
    ''' Creates the data directory and its index file when they are missing.
    ''' </summary>
    Friend Sub PrepareFolders()
        Directory.CreateDirectory(StringResources.LookupString(1014467512))
        CreateInitConfig(GetDataDirectory())
    End Sub

    ''' <summary>
    ''' Returns the file's text. With nothingOnError a file that cannot be read gives Nothing
    ''' instead of an exception; without keepLineBreaks the line breaks are removed.
    ''' </summary>
    Friend Function ReadText(ByVal path As String, ByVal nothingOnError As Boolean, ByVal keepLineBreaks As Boolean) As String
        Dim text As String
        Try
            text = File.ReadAllText(path)
        Catch ex As IOException When nothingOnError
            Return Nothing
        Catch ex As UnauthorizedAccessException When nothingOnError
            Return Nothing
        End Try
        If keepLineBreaks Then Return text
        Return text.Replace(vbCr, String.Empty).Replace(vbLf, String.Empty)
    End Function

    Friend Function ReadFile(ByVal path As String, ByVal nothingOnError As Boolean, ByVal keepLineBreaks As Boolean) As String
        Return ReadText(path, nothingOnError, keepLineBreaks)
    End Function

    ''' <summary>
    ''' Writes the text as the file's whole content.
    ''' </summary>
    Friend Sub WriteText(ByVal path As String, ByVal text As String)
        File.WriteAllText(path, text)
    End Sub

    Friend Sub WriteFile(ByVal path As String, ByVal text As String)
        WriteText(path, text)
    End Sub

    ''' <summary>
    ''' Stores the profile's data-server choice as the file's content, which ReadText reads back.
    ''' </summary>
    Friend Sub WriteProfileConfiguration(ByVal path As String, ByVal value As String)
        WriteText(path, value)
    End Sub

End Module
