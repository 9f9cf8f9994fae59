' Loads a folder of fixed-length binary record files into an ordered list of PriceHistory items,
' then lets callers add, find, remove, export and refresh those items. The constructor pairs the
' i-th master record with the i-th track record and then appends items from the optional extended
' file, so list order follows file order. Run refreshes either on the calling thread, driving
' MainForm controls and pumping messages, or on a fresh worker thread whose RunWorker hands items
' to up to _threadCount AsyncLoader instances. The worker shares _completedCount, _bytesProcessed
' and _threadStatus with callers through the getters, and _isRunning blocks mode and thread-count
' changes until the worker finishes or Stop is called.
Imports System.Threading
Imports System.IO

''' <summary>
''' Plain holder of fields; Notes starts as an empty list so AddNote can append at once, and
''' IsLocked starts False.
''' </summary>
Friend NotInheritable Class ImportRecord
    Public Label As String
    Public StartTime As Date
    Public EndTime As Date
    Public IsComplete As Boolean
    Public ModifiedTime As Date
    Public Notes As New List(Of String)
    Public Samples As Sample()
    Public IsLocked As Boolean = False

    ''' <summary>
    ''' Appends in call order and keeps duplicates.
    ''' </summary>
    Public Sub AddNote(ByVal e As String)
        Me.Notes.Add(e)
    End Sub
End Class

''' <summary>
''' quan ly cac item PriceHistory
''' </summary>
Friend NotInheritable Class ConversionJob
    ''' <summary>
    ''' Once the constructor has run, this ends with the separator resource string, so file names
    ''' are appended to it directly.
    ''' </summary>
    Private _folderPath As String    'ten duong dan cua tap du lieu
    ''' <summary>
    ''' Set from the loaded list and raised by AddItem, but removals leave it unchanged, so
    ''' GetItemCount can differ from _items.Count.
    ''' </summary>
    Friend _itemCount As Integer = 0    'tong so luong du lieu (ma)
    ''' <summary>
    ''' Position matters: GetItem, the foreground Run and its tree child nodes all use the same
    ''' index.
    ''' </summary>
    Friend _items As New List(Of PriceHistory)  'chua tat ca item
    ''' <summary>
    ''' Read when each item's refresh starts; in the foreground Run, Best makes every item refresh.
    ''' </summary>
    Private _mode As ChartKind = ChartKind.Best
    Private _forceUpdate As Boolean = False
    Private _paused As Boolean = False
    ''' <summary>
    ''' Items finished so far; GetProgress divides it by the list size. The worker updates it with
    ''' Interlocked calls, while the foreground Run writes it directly.
    ''' </summary>
    Private _completedCount As Integer = 0
    ''' <summary>
    ''' Running sum of the values returned by Refresh or held in each loader's _result.
    ''' </summary>
    Private _bytesProcessed As Integer = 0
    ''' <summary>
    ''' True from a background Run until RunWorker finishes normally or Stop is called; it guards
    ''' SetMode, SetThreadCount and a second background Run.
    ''' </summary>
    Private _isRunning As Boolean = False
    ''' <summary>
    ''' Upper limit on concurrent loaders in RunWorker; fewer are used when the list is shorter.
    ''' </summary>
    Private _threadCount As Integer = 3
    ''' <summary>
    ''' Slot i names the item that loader i is working on and is emptied when that loader finishes.
    ''' This initializer gives _threadCount + 1 slots because the bound is the upper index;
    ''' SetThreadCount resizes it to exactly the count.
    ''' </summary>
    Private _threadStatus() As String = New String(_threadCount) {} 'ten cac ma dang duoc cac thread cap nhat
    ''' <summary>
    ''' Each background run that starts gets a fresh thread here, because a Thread cannot be
    ''' started twice.
    ''' </summary>
    Private _worker As New Thread(AddressOf RunWorker)  'thread cap nhat he thong
    ''' <summary>
    ''' Written by the foreground Run with the item being refreshed; the worker does not set it.
    ''' </summary>
    Private _currentItemName As String = String.Empty

    ''' <summary>
    ''' Normalizes the folder and checks that it exists. When load is True, builds the item list
    ''' from the master, track and optional extended files; with load False the list stays empty and
    ''' the count is 0.
    ''' </summary>
    Public Sub New(ByVal folderPath As String, ByVal load As Boolean, ByVal forceUpdate As Boolean)
        ' Reads the last character, so an empty path throws here; the separator is appended so
        ' that later concatenations form file paths.
        If folderPath(folderPath.Length - 1) <> StringResources.LookupString(1014484744) Then folderPath += StringResources.LookupString(1014484744)
        If Not IO.Directory.Exists(folderPath) Then
            Throw New Exception(StringResources.LookupString(1014493050) + folderPath)
        Else
            Me._folderPath = folderPath
            Me._forceUpdate = forceUpdate
            If load Then
                Dim headerBytes() As Byte, trackBytes() As Byte
                Dim codes As TrackRecordLayout
                Dim tracks() As TrackRecord
                Dim count As Integer
                Dim sourceLayout As MasterRecordLayout = New MasterRecordLayout
                codes = New TrackRecordLayout
                headerBytes = BinaryFileCodec.LoadFileBytes(folderPath + StringResources.LookupString(1014484709))
                ' Counts one less than the number of whole record lengths in the file; for
                ' example, 4 × RecordLength bytes gives 3 records.
                count = CInt(headerBytes.Length / sourceLayout.RecordLength - 1)
                Dim sources() As MasterRecord = New MasterRecord(count - 1) {}
                For i As Integer = 0 To count - 1
                    sources(i) = New MasterRecord
                    sources(i).ReadRecord(headerBytes, i)
                Next
                trackBytes = BinaryFileCodec.LoadFileBytes(folderPath + StringResources.LookupString(1014497031))
                ' ReadFrom starts record i at (i + 1) × Code01, so the first block is skipped; a
                ' file of 4 × Code01 bytes yields records from blocks 1 to 3.
                count = CInt(trackBytes.Length / codes.Code01 - 1)
                tracks = New TrackRecord(count - 1) {}
                For i As Integer = 0 To count - 1
                    tracks(i) = New TrackRecord
                    tracks(i).ReadFrom(trackBytes, i)
                Next
                ' Uses the track count for both arrays, pairing master record i with track record
                ' i; each item path is the folder plus the master record's Describe text.
                For i As Integer = 0 To count - 1
                    Dim item As New PriceHistory(Me._folderPath + sources(i).Describe(), sources(i), tracks(i))
                    Me._items.Add(item)
                Next
                ' The extended file is optional; each of its records becomes one item, placed
                ' after the paired items.
                If IO.File.Exists(Me._folderPath + StringResources.LookupString(1014497045)) Then
                    Dim settingsLayout As ExtendedRecordLayout
                    Dim settings() As ExtendedRecord
                    Dim settingsBytes() As Byte
                    settingsLayout = New ExtendedRecordLayout
                    settingsBytes = BinaryFileCodec.LoadFileBytes(folderPath + StringResources.LookupString(1014497045))
                    count = CInt(settingsBytes.Length / settingsLayout.RecordSize - 1)
                    settings = New ExtendedRecord(count - 1) {}
                    For i As Integer = 0 To count - 1
                        settings(i) = New ExtendedRecord
                        settings(i).ReadRecord(settingsBytes, i)
                    Next
                    For i As Integer = 0 To count - 1
                        Dim item As New PriceHistory(Me._folderPath + settings(i).Summarize(), settings(i))
                        Me._items.Add(item)
                    Next
                End If
                Me._itemCount = Me._items.Count
            Else
                Me._itemCount = 0
            End If
        End If

    End Sub

    ''' <summary>
    ''' tra ve phan tram cua qua trinh load du lieu
    ''' </summary>
    Public Function GetProgress() As Decimal
        ' Returns a fraction, not a percent: 3 done out of 12 gives 0.25, and Run multiplies it by
        ' 100 for the progress bar.
        Return Me._completedCount / Me._items.Count
    End Function

    Public Function IsPaused() As Boolean
        Return Me._paused
    End Function

    ''' <summary>
    ''' The flag is handed to each Refresh or loader as it is created, so a change affects only
    ''' items started later.
    ''' </summary>
    Public Sub SetPaused(ByVal value As Boolean)
        Me._paused = value
    End Sub

    Public Function GetMode(ByVal unused As Object) As ChartKind
        Return Me._mode
    End Function

    ''' <summary>
    ''' Throws while a background run is active; otherwise the new mode applies to the next run.
    ''' </summary>
    Public Sub SetMode(ByVal unused As Object, ByVal value As ChartKind)
        If Me._isRunning Then Throw New Exception(StringResources.LookupString(1014493060))
        Me._mode = value
    End Sub

    ''' <summary>
    ''' While running, returns a copy so callers cannot change the worker's array. Otherwise returns
    ''' a new array of the same length whose elements are all Nothing, because Initialize does not
    ''' fill reference-type elements.
    ''' </summary>
    Public Function GetThreadStatus() As String()
        If Me._isRunning Then
            Dim st() As String = New String(Me._threadStatus.Length - 1) {}
            Array.Copy(Me._threadStatus, st, Me._threadStatus.Length)
            Return st
        End If
        'neu ko thi tra ve mang rong
        Dim ch() As String = New String(Me._threadStatus.Length - 1) {}
        ch.Initialize()
        Return ch
    End Function

    Public Function GetCurrentItemName() As String
        Return Me._currentItemName
    End Function

    Public Sub SetCurrentItemName(ByVal value As String)
        Me._currentItemName = value
    End Sub

    ''' <summary>
    ''' so thread cap nhat cung luc
    ''' </summary>
    Public Function GetThreadCount() As Integer
        Return Me._threadCount
    End Function

    ''' <summary>
    ''' Rejected while running; otherwise reallocates the status array to exactly value slots, which
    ''' discards any names it held.
    ''' </summary>
    Public Sub SetThreadCount(ByVal value As Integer)
        If Me._isRunning Then
            Throw New Exception(StringResources.LookupString(1014493117))
        Else : Me._threadCount = value
            Me._threadStatus = New String(Me._threadCount - 1) {}
        End If
    End Sub

    Public Function GetBytesProcessed() As Long
        Return Me._bytesProcessed
    End Function

    ''' <summary>
    ''' An out-of-range index is rethrown as a plain Exception whose message holds the index, with
    ''' the original kept as the inner exception.
    ''' </summary>
    Public Function GetItem(ByVal e As Integer) As PriceHistory
        Try : Return Me._items(e)
        Catch ex As Exception
            Throw New Exception(StringResources.LookupString(1014493013) + CStr(e) + StringResources.LookupString(1014493029), ex)
        End Try
    End Function

    ''' <summary>
    ''' Exact name match that ignores case, and the first hit wins. Returns Nothing when no name
    ''' matches, unlike IndexOfName, which matches substrings.
    ''' </summary>
    Public Function FindItemByName(ByVal name As String) As PriceHistory
        For i As Integer = 0 To Me._items.Count - 1
            If Me._items(i).Name.ToLower = name.ToLower Then
                Return Me._items(i)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' tra ve duong dan du lieu
    ''' </summary>
    Public Function GetFolderPath() As String
        Return Me._folderPath
    End Function

    Public Function GetItemCount() As Integer
        Return Me._itemCount
    End Function

    ''' <summary>
    ''' luu toan bo du lieu sang thu muc moi
    ''' </summary>
    Public Sub ExportTo(ByVal New_Path As String, ByVal overfileisExist As Boolean)
        If New_Path = String.Empty Then New_Path = Me._folderPath
        If New_Path(New_Path.Length - 1) <> StringResources.LookupString(1014484744) Then New_Path += StringResources.LookupString(1014484744)
        ' Compared as plain strings, so a different spelling of the same folder takes the copy
        ' branch.
        If New_Path <> Me._folderPath Then
            Try
                ' A missing target is created only when overfileisExist is True; otherwise the
                ' next check fails and the exception below is raised.
                If IO.Directory.Exists(New_Path) = False And overfileisExist Then IO.Directory.CreateDirectory(New_Path)
                If IO.Directory.Exists(New_Path) Then
                    Dim fileList() As String = IO.Directory.GetFiles(Me._folderPath)
                    For i As Integer = 0 To fileList.Length - 1
                        ' A file of that name already in the target is overwritten only when
                        ' overfileisExist is True. Only top-level files are copied.
                        System.IO.File.Copy(fileList(i), fileList(i).Replace(Me._folderPath, New_Path), overfileisExist)
                    Next
                    ' Runs after the copy, so whatever Save writes into New_Path goes over the
                    ' copied files.
                    For i As Integer = 0 To Me._items.Count - 1
                        Me.GetItem(i).Save(True, New_Path + Me.GetItem(i).GetFileName())
                    Next
                Else
                    Throw New Exception(StringResources.LookupString(1014492950) + New_Path + StringResources.LookupString(1014493029))
                End If
            Catch ex As Exception
                Throw New Exception(StringResources.LookupString(1014492966), ex)
            End Try
        Else
            Try
                System.Windows.Forms.MessageBox.Show(StringResources.LookupString(1014492886))
                ' A failing Save stops the loop, so earlier items are saved and later ones are
                ' not.
                For i As Integer = 0 To Me._items.Count - 1
                    Me._items(i).Save(True, String.Empty)
                Next
            Catch ex As Exception
                Throw New Exception(StringResources.LookupString(1014492829), ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' dung thread cap nhat
    ''' </summary>
    Public Sub [Stop]()
        If Me._isRunning Then
            Me._worker.Abort()
            Me._isRunning = False
        End If
    End Sub

    ''' <summary>
    ''' Calls Rebuild on the item before removing it; a bad index throws from GetItem before
    ''' anything changes.
    ''' </summary>
    Public Sub RemoveItem(ByVal e As Integer)
        Me.GetItem(e).Rebuild()
        Me._items.RemoveAt(e)
    End Sub

    ''' <summary>
    ''' Finds the first item whose name contains e, ignoring case, and looks it up again for the
    ''' removal; with no match the index is -1 and GetItem throws.
    ''' </summary>
    Public Sub RemoveItemByName(ByVal e As String)
        Me.GetItem(Me.IndexOfName(e)).Rebuild()
        Me._items.RemoveAt(Me.IndexOfName(e))
    End Sub

    ''' <summary>
    ''' tra ve index dau tien co ten chua e
    ''' </summary>
    Public Function IndexOfName(ByVal e As String) As Integer
        For i As Integer = 0 To Me._items.Count - 1
            If Me._items(i).Name.ToLower.IndexOf(e.ToLower) >= 0 Then
                Return i
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Returns -1 when no security name contains e.
    ''' </summary>
    Public Function IndexOfSource(ByVal e As String) As Integer
        For i As Integer = 0 To Me._items.Count - 1
            ' Applies the same substring rule to SecurityName.
            If Me._items(i).SecurityName.ToLower.IndexOf(e.ToLower) >= 0 Then
                Return i
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' add 1 ma moi
    ''' </summary>
    Public Function AddItem(ByVal code As String, ByVal title As String, ByVal startDate As Date) As PriceHistory
        Dim ch As PriceHistory
        Dim b() As Byte, body() As Byte
        If Me._itemCount = 0 Then
            ' 53 zero bytes, because a new array from ReDim is already zero-filled.
            ReDim b(0 To 52)
            b.Initialize()
            BinaryFileCodec.WriteBinaryFile(b, Me._folderPath, StringResources.LookupString(1014484709), 1, False)

            ' 192 zero bytes for the track file.
            ReDim b(0 To 191)
            BinaryFileCodec.WriteBinaryFile(b, Me._folderPath, StringResources.LookupString(1014497031), 1, False)
        Else
            ' True when the count is exactly 255 or the other resource-named file exists, but only
            ' while the extended file is absent. Once the header below is written the file exists,
            ' so the header is written only once.
            If (Me._itemCount = 255 Or IO.File.Exists(Me._folderPath + StringResources.LookupString(1014497136))) AndAlso Not IO.File.Exists(Me._folderPath + StringResources.LookupString(1014497045)) Then
                If Me.ContainsName(code) Then
                    Throw New Exception(StringResources.LookupString(1014492860))
                Else
                    ' body is allocated and then replaced by the fixed 150-byte block built below;
                    ' bytes 65 onward are zero.
                    body = New Byte(150 - 1) {}
                    Dim buffern() As Byte = New Byte(150 - 1) {}
                    buffern(0) = &H5D
                    buffern(1) = &HFE
                    buffern(2) = &H58
                    buffern(3) = &H4D
                    buffern(4) = &H8B
                    buffern(5) = &H2
                    buffern(6) = &HA8
                    buffern(7) = &HEB
                    buffern(8) = &H45
                    buffern(9) = &H8A
                    buffern(10) = &H0
                    buffern(11) = &H0
                    buffern(12) = &H0
                    buffern(13) = &H0
                    buffern(14) = &H1
                    buffern(15) = &H0
                    buffern(16) = &H0
                    buffern(17) = &H0
                    buffern(18) = &H0
                    buffern(19) = &H1
                    buffern(20) = &H0
                    buffern(21) = &H0
                    buffern(22) = &H43
                    buffern(23) = &H6F
                    buffern(24) = &H70
                    buffern(25) = &H79
                    buffern(26) = &H72
                    buffern(27) = &H69
                    buffern(28) = &H67
                    buffern(29) = &H68
                    buffern(30) = &H74
                    buffern(31) = &H20
                    buffern(32) = &H28
                    buffern(33) = &H43
                    buffern(34) = &H29
                    buffern(35) = &H20
                    buffern(36) = &H31
                    buffern(37) = &H39
                    buffern(38) = &H39
                    buffern(39) = &H32
                    buffern(40) = &H2D
                    buffern(41) = &H32
                    buffern(42) = &H30
                    buffern(43) = &H30
                    buffern(44) = &H31
                    buffern(45) = &H20
                    buffern(46) = &H45
                    buffern(47) = &H71
                    buffern(48) = &H75
                    buffern(49) = &H69
                    buffern(50) = &H73
                    buffern(51) = &H20
                    buffern(52) = &H49
                    buffern(53) = &H6E
                    buffern(54) = &H74
                    buffern(55) = &H65
                    buffern(56) = &H72
                    buffern(57) = &H6E
                    buffern(58) = &H61
                    buffern(59) = &H74
                    buffern(60) = &H69
                    buffern(61) = &H6F
                    buffern(62) = &H6E
                    buffern(63) = &H61
                    buffern(64) = &H6C
                    buffern(65) = &H0
                    buffern(66) = &H0
                    buffern(67) = &H0
                    buffern(68) = &H0
                    buffern(69) = &H0
                    buffern(70) = &H0
                    buffern(71) = &H0
                    buffern(72) = &H0
                    buffern(73) = &H0
                    buffern(74) = &H0
                    buffern(75) = &H0
                    buffern(76) = &H0
                    buffern(77) = &H0
                    buffern(78) = &H0
                    buffern(79) = &H0
                    buffern(80) = &H0
                    buffern(81) = &H0
                    buffern(82) = &H0
                    buffern(83) = &H0
                    buffern(84) = &H0
                    buffern(85) = &H0
                    buffern(86) = &H0
                    buffern(87) = &H0
                    buffern(88) = &H0
                    buffern(89) = &H0
                    buffern(90) = &H0
                    buffern(91) = &H0
                    buffern(92) = &H0
                    buffern(93) = &H0
                    buffern(94) = &H0
                    buffern(95) = &H0
                    buffern(96) = &H0
                    buffern(97) = &H0
                    buffern(98) = &H0
                    buffern(99) = &H0
                    buffern(100) = &H0
                    buffern(101) = &H0
                    buffern(102) = &H0
                    buffern(103) = &H0
                    buffern(104) = &H0
                    buffern(105) = &H0
                    buffern(106) = &H0
                    buffern(107) = &H0
                    buffern(108) = &H0
                    buffern(109) = &H0
                    buffern(110) = &H0
                    buffern(111) = &H0
                    buffern(112) = &H0
                    buffern(113) = &H0
                    buffern(114) = &H0
                    buffern(115) = &H0
                    buffern(116) = &H0
                    buffern(117) = &H0
                    buffern(118) = &H0
                    buffern(119) = &H0
                    buffern(120) = &H0
                    buffern(121) = &H0
                    buffern(122) = &H0
                    buffern(123) = &H0
                    buffern(124) = &H0
                    buffern(125) = &H0
                    buffern(126) = &H0
                    buffern(127) = &H0
                    buffern(128) = &H0
                    buffern(129) = &H0
                    buffern(130) = &H0
                    buffern(131) = &H0
                    buffern(132) = &H0
                    buffern(133) = &H0
                    buffern(134) = &H0
                    buffern(135) = &H0
                    buffern(136) = &H0
                    buffern(137) = &H0
                    buffern(138) = &H0
                    buffern(139) = &H0
                    buffern(140) = &H0
                    buffern(141) = &H0
                    buffern(142) = &H0
                    buffern(143) = &H0
                    buffern(144) = &H0
                    buffern(145) = &H0
                    buffern(146) = &H0
                    buffern(147) = &H0
                    buffern(148) = &H0
                    buffern(149) = &H0
                    body = buffern
                    ' Written under the extended file name, which AddItem checks above and the
                    ' constructor reads from.
                    BinaryFileCodec.WriteBinaryFile(body, Me._folderPath, StringResources.LookupString(1014497045), 1, False)
                End If
            Else
                If Me.ContainsName(code) Then
                    Throw New Exception(StringResources.LookupString(1014492860))
                End If
            End If
        End If
        ' The item number is the count before the increment: after 5 loaded items, the new one
        ' gets 5.
        ch = New PriceHistory(Me._folderPath, code, title, startDate, Me._itemCount)
        ' Saved before being added, so a failing Save leaves the list and the count unchanged.
        ch.Save(True, String.Empty)
        Me._items.Add(ch)
        Me._itemCount += 1
        Return ch
    End Function

    ''' <summary>
    ''' Whole-name comparison that ignores case via ToUpper; AddItem uses it to reject duplicate
    ''' codes.
    ''' </summary>
    Public Function ContainsName(ByVal e As String) As Boolean
        Dim i As Integer = 0
        For i = 0 To Me._items.Count - 1
            If Me._items(i).Name.ToUpper = e.ToUpper Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' update du lieu cac ma dang quan ly
    ''' </summary>
    Public Function Run(ByVal nodeIndex As Short, ByVal inBackground As Boolean) As Long
        Dim processed As Integer
        If inBackground Then
            If Me._isRunning Then Throw New InvalidOperationException(StringResources.LookupString(1014492759))
            Me._worker = New Thread(AddressOf RunWorker)
            Try
                Me._isRunning = True
                ' The counters are reset with Interlocked, matching how RunWorker updates them
                ' from its own thread.
                Interlocked.Exchange(Me._bytesProcessed, 0)
                Interlocked.Exchange(Me._completedCount, 0)
                Me._worker.Priority = ThreadPriority.BelowNormal
                ' A foreground thread keeps the process alive until RunWorker ends.
                Me._worker.IsBackground = False
                Me._worker.Start()
                Return (0)
            Catch ex As Exception
                ' A failed start only shows a message and falls through to the end of the method.
                MsgBox(ex.Message)
            End Try
        Else
            Dim nodes As TreeNodeCollection
            Dim node As TreeNode
            Dim total As Long = 0
            ' Child i of the node at nodeIndex is paired with item i, so that node needs at least
            ' as many children as there are items.
            nodes = My.Forms.MainForm.NavigationTree.Nodes
            Me._completedCount = 0
            For i As Integer = 0 To Me._items.Count - 1
                If Not My.Forms.MainForm.CancelRequested Then
                    ' Counted before the refresh, so the bar shows the item in progress: item 1 of
                    ' 4 gives 25.
                    Me._completedCount += 1
                    If Me.GetProgress() * 100 > 0 Then
                        My.Forms.MainForm.ProgressBar01.Value = CInt(Me.GetProgress() * 100)
                    End If
                    Me._currentItemName = Me.GetItem(i).Name
                    My.Forms.MainForm.Label39.Text = Me.GetItem(i).Name
                    ' Pumping messages lets the form repaint and lets a cancel set CancelRequested
                    ' before the next item.
                    My.Application.DoEvents()
                    ' Refreshes when the mode is Best, the item is not current, or the form's
                    ' config forces it; otherwise logs a skip and counts 0.
                    If Me._mode = ChartKind.Best OrElse Not Me.GetItem(i).IsCurrent() OrElse My.Forms.MainForm.Config.ForceUpdate Then
                        processed = CInt(Me.GetItem(i).Refresh(Me._mode, Me._forceUpdate, Me._paused))
                        My.Forms.MainForm.AppendLog(Me.GetItem(i).Name + StringResources.LookupString(1014492795) + Me.GetItem(i).SecurityName + StringResources.LookupString(1014492677) + CStr(processed) + StringResources.LookupString(1014495500))
                        Me.GetItem(i).Save(True, String.Empty)
                    Else
                        My.Forms.MainForm.AppendLog(Me.GetItem(i).Name + StringResources.LookupString(1014492795) + Me.GetItem(i).SecurityName + StringResources.LookupString(1014492705))
                        processed = 0
                    End If
                    total += processed
                    node = New TreeNode
                    node = nodes(nodeIndex).Nodes(i)
                    My.Forms.MainForm.ShowNodeHistory(Me.GetItem(i), node)
                    ' Bars are cleared only after ShowNodeHistory has drawn from them.
                    Me.GetItem(i).ClearBars()
                Else
                    ' A cancel marks the count as 100 and stops the loop; the total so far is
                    ' still returned.
                    Me._completedCount = 100
                    Exit For
                End If
                Me._bytesProcessed += processed
                My.Application.DoEvents()
            Next
            Return total
        End If
        ' Reached only from the background branch after a failed start, because every other path
        ' returns earlier; Nothing converts to 0 for Long.
        Me._worker = Nothing
        GC.Collect()
        Return Nothing
    End Function

    ''' <summary>
    ''' cap nhat cac ma tren nhieu thread
    ''' </summary>
    Private Sub RunWorker()
        Dim crr As Integer = 0
        ' With 3 threads and 2 items, tried is 2; with 10 items, it is 3.
        Dim tried As Integer = Math.Min(Me._threadCount, Me._items.Count)
        Dim Belive1 As AsyncLoader() = New AsyncLoader(tried - 1) {}
        Try
            Do While crr < Me._items.Count
                For i As Integer = 0 To tried - 1
                    If Belive1(i) Is Nothing Then
                        If crr < Me._items.Count Then
                            Me._threadStatus(i) = Me._items(crr).Name
                            Belive1(i) = New AsyncLoader(Me._items(crr), Me._mode, Me._forceUpdate, Me._paused)
                            Belive1(i).Worker.Priority = ThreadPriority.BelowNormal
                            Belive1(i).Worker.IsBackground = False
                            Belive1(i).Worker.Start()
                            crr += 1
                        End If
                    ElseIf Belive1(i).GetState() = 0 AndAlso crr < Me._items.Count Then
                        Me._threadStatus(i) = Me._items(crr).Name
                        Belive1(i) = New AsyncLoader(Me._items(crr), Me._mode, Me._forceUpdate, Me._paused)
                        Belive1(i).Worker.Priority = ThreadPriority.BelowNormal
                        Belive1(i).Worker.IsBackground = False
                        Belive1(i).Worker.Start()
                        crr += 1
                    End If
                Next
                ' Spins without sleeping until at least one loader reports state 0, then returns
                ' to hand out more items.
                Dim b As Boolean = True
                While b
                    For i As Integer = 0 To tried - 1
                        If Belive1(i).GetState() = 0 Then
                            b = False
                            Me._threadStatus(i) = String.Empty
                            Interlocked.Increment(Me._completedCount)
                            ' The result is taken out of the loader, so a later pass adds it only once.
                            Interlocked.Add(Me._bytesProcessed, Interlocked.Exchange(Belive1(i)._result, 0))
                        End If
                    Next
                End While
            Loop
            ' Drain: iDump counts the loaders not yet at state 0, and the loop repeats until none
            ' remain. Results already moved out above are 0, so countDO plus the remaining results
            ' counts nothing twice. With 10 items and one loader still busy, the completed count
            ' reads 9.
            Dim iDump As Integer = tried
            Dim total As Integer = 0
            Dim countDO As Integer = Me._bytesProcessed
            While iDump > 0
                iDump = tried
                total = 0
                For crr = 0 To tried - 1
                    If Belive1(crr).GetState() = 0 Then
                        Me._threadStatus(crr) = String.Empty
                        iDump -= 1
                        total += Belive1(crr)._result
                    End If
                Next
                Interlocked.Exchange(Me._completedCount, Me._items.Count - iDump)
                Interlocked.Exchange(Me._bytesProcessed, countDO + total)
            End While
            ' Cleared only on normal completion; the abort path relies on Stop having cleared it.
            Me._isRunning = False
            Return
        Catch ex As ThreadAbortException
            Dim remaining As Integer = tried
            Dim abortedTotal As Integer = 0
            Dim startCount As Integer = Me._bytesProcessed
            While remaining > 0
                remaining = tried
                abortedTotal = 0
                For crr = 0 To tried - 1
                    If Belive1(crr).GetState() = 0 Then
                        Me._threadStatus(crr) = String.Empty
                        remaining -= 1
                        abortedTotal += Belive1(crr)._result
                    End If
                Next
                Interlocked.Exchange(Me._completedCount, Me._items.Count - remaining)
                Interlocked.Exchange(Me._bytesProcessed, startCount + abortedTotal)
            End While
        Finally
            ' Drops the loader references and forces a collection, on both the normal path and the
            ' abort path.
            Belive1 = Nothing
            GC.Collect()
        End Try
    End Sub
End Class
