' Loads one security's price bars from a data file of fixed-length records, and writes the bars
' and the last bar's date back into that file and the directory's index files. Each record is a
' row of 4-byte MBF singles, and one header record comes first. The index is either ExtendedRecord
' entries in one file or MasterRecord plus TrackRecord files, chosen by isExtended; FindIndex and
' Save address entry i at (i + 1) record lengths, past each index header. LoadAllBars fills Bars
' and sets BarsLoaded. AppendBar, AppendBarWithTime, Refresh, SortBars and Save call it first when
' BarsLoaded is False, then change Bars in memory until Save writes them back, while LoadBars
' reads only the last two bars for BuildChangeText.
Imports System.IO
Imports System.Threading

''' <summary>
''' One security's chart-data file and the bars loaded from it. isExtended selects the index kind:
''' ExtendedRecord entries in one file, or MasterRecord master plus TrackRecord entry records.
''' </summary>
Friend NotInheritable Class PriceHistory
    ''' <summary>
    ''' Path.GetDirectoryName(fullPath) is the directory whose index files FindIndex, Save and
    ''' Rebuild open; GetFileName returns the last part, and Rebuild deletes the file itself.
    ''' </summary>
    Private fullPath As String = String.Empty       '1* File path včetně DAT, obsahuje název souboru včetně přípony
    ''' <summary>
    ''' Also the size of the header record at the start of the file: bar reads start at byte
    ''' recLength, and Save writes the bar table at write offset recLength + 1. Each constructor
    ''' either rejects a length of zero or less or sets 28.
    ''' </summary>
    Private recLength As Integer = 0                '2* Délka jednoho datového záznamu v DAT souboru
    ''' <summary>
    ''' Set by LoadBars and LoadAllBars to file length / recLength - 2; after LoadAllBars it is the
    ''' last index of Bars. Example: 168 bytes with recLength 28 give 4, so Bars holds five bars.
    ''' </summary>
    Private recNum As Integer = -1
    Friend SecurityName As String = String.Empty
    Public Name As String = String.Empty
    Friend FirstDate As Date
    Friend LastDate As Date
    ''' <summary>
    ''' Rebuild drops every index entry whose FileNumber equals this value.
    ''' </summary>
    Private fileNumber As Integer
    Friend Period As String
    Friend IsCompressed As Boolean
    ''' <summary>
    ''' Bars in file order unless SortBars has run; FindBar's binary search needs them ascending by
    ''' Timestamp. After LoadBars it holds just two entries.
    ''' </summary>
    Friend Bars() As Sample
    Friend ColumnCount As Short
    ''' <summary>
    ''' Set True by LoadAllBars, or by Refresh when its last bar is dated today. Methods that need
    ''' the full history call LoadAllBars while it is False, which replaces Bars with what the file
    ''' holds.
    ''' </summary>
    Friend BarsLoaded As Boolean = False
    Friend Label As String
    Friend Currency As String
    Friend Kind As Short
    Friend IsAdjusted As Boolean
    ''' <summary>
    ''' True for ExtendedRecord data, False for MasterRecord/TrackRecord data; FindIndex, Save and
    ''' Rebuild branch on it to pick the index files and record layout.
    ''' </summary>
    Private isExtended As Boolean = False
    ''' <summary>
    ''' Zero-based entry position in the index, -1 while unknown. The private constructors set it
    ''' directly, and FindIndex stores it after a successful search of the extended index.
    ''' </summary>
    Private listPosition As Integer = -1
    Friend Frequency As ChartKind = ChartKind.Fetcher
    Private byProperties As Boolean = False
    ''' <summary>
    ''' Number of bars added by the last AppendBar, AppendBarWithTime or Refresh merge, read through
    ''' GetCount.
    ''' </summary>
    Private addedCount As Long = 0
    Friend OpenScale As Single
    Friend CloseScale As Single
    Friend VolumeScale As Single
    Friend Format As ByteFlags
    ''' <summary>
    ''' These initializers read MainForm when the object is built; Refresh reads NeedsRefresh,
    ''' Source and Provider again at the start of each call, so later config changes reach it there.
    ''' </summary>
    Friend Log As ItemBatch = My.Forms.MainForm.Display
    Friend NeedsRefresh As Boolean = My.Forms.MainForm.Config.ForceUpdate
    Friend Source As String = My.Forms.MainForm.Config.DataSource
    Friend Provider As String = My.Forms.MainForm.Config.DataProvider

    ''' <summary>
    ''' Same mapping as the public MasterRecord constructor, plus position, which FindIndex then
    ''' returns without reading the master file.
    ''' </summary>
    Private Sub New(ByVal filePath As String, ByRef meta As MasterRecord, ByRef definition As TrackRecord, ByVal position As Integer)
        If Not File.Exists(filePath) Then
            Throw New Exception(StringResources.LookupString(1014497265) & filePath)
        End If
        ' recLength divides the file length into records and is the step of the read loops, so a
        ' zero length would make that arithmetic divide by zero and the loops step by zero.
        If meta.DataRecordLength <= 0 Then
            Throw New Exception(StringResources.LookupString(1014497160))
        End If

        Me.fullPath = filePath
        Me.recLength = meta.DataRecordLength
        Me.ColumnCount = meta.ColumnCount
        Me.SecurityName = meta.SecurityName
        ' definition.SecurityName overwrites the meta.SecurityName value assigned on the line above.
        Me.SecurityName = definition.SecurityName
        Me.Name = meta.Symbol
        Me.FirstDate = meta.StartDate
        Me.LastDate = meta.EndDate
        Me.fileNumber = meta.FileNumber
        Me.Period = meta.Period
        Me.Kind = meta.Level
        Me.IsCompressed = meta.IsStarred
        Me.Label = meta.Title
        Me.Currency = CStr(definition.ModifiedDate)
        Me.OpenScale = definition.Ratio
        Me.CloseScale = definition.Scale
        Me.IsAdjusted = meta.IsActive
        Me.isExtended = False
        Me.listPosition = position
        Me.Format = definition.ColumnFlags
    End Sub
    ''' <summary>
    ''' Extended-index counterpart of the constructor above: CreatedOn and ModifiedOn become
    ''' FirstDate and LastDate, and position is cached for FindIndex.
    ''' </summary>
    Private Sub New(ByVal filePath As String, ByRef meta As ExtendedRecord, ByVal position As Integer)
        If Not File.Exists(filePath) Then
            Throw New Exception(StringResources.LookupString(1014497265) & filePath)
        End If
        If meta.DataRecordLength <= 0 Then
            Throw New Exception(StringResources.LookupString(1014497160))
        End If

        Me.isExtended = True
        Me.fullPath = filePath
        Me.recLength = meta.DataRecordLength
        Me.ColumnCount = meta.ColumnCount
        Me.SecurityName = meta.SecurityName
        Me.Name = meta.Symbol
        Me.FirstDate = meta.CreatedOn
        Me.LastDate = meta.ModifiedOn
        Me.fileNumber = meta.FileNumber
        Me.Period = meta.Period
        Me.Kind = meta.Revision
        Me.IsCompressed = meta.IsActive
        Me.Label = meta.Label
        Me.IsAdjusted = meta.IsDeleted
        Me.listPosition = position
        Me.Format = meta.ColumnFlags
    End Sub
    ''' <summary>
    ''' Leaves listPosition at -1, so the first FindIndex call searches the master file by Name.
    ''' </summary>
    Friend Sub New(ByVal filePath As String, ByRef meta As MasterRecord, ByRef definition As TrackRecord)
        If Not File.Exists(filePath) Then
            Throw New Exception(StringResources.LookupString(1014497265) & filePath)
        End If
        If meta.DataRecordLength <= 0 Then
            Throw New Exception(StringResources.LookupString(1014497212))
        End If

        Me.fullPath = filePath
        Me.recLength = meta.DataRecordLength
        Me.ColumnCount = meta.ColumnCount
        Me.SecurityName = meta.SecurityName
        Me.SecurityName = definition.SecurityName
        Me.Name = meta.Symbol
        Me.FirstDate = meta.StartDate
        Me.LastDate = meta.EndDate
        Me.fileNumber = meta.FileNumber
        Me.Period = meta.Period
        Me.Kind = meta.Level
        Me.IsCompressed = meta.IsStarred
        Me.Label = meta.Title
        Me.Currency = CStr(definition.ModifiedDate)
        Me.OpenScale = definition.Ratio
        Me.CloseScale = definition.Scale
        Me.IsAdjusted = meta.IsActive
        Me.isExtended = False
        Me.Format = definition.ColumnFlags
    End Sub
    ''' <summary>
    ''' listPosition stays -1 here as well; FindIndex caches the position once its search of the
    ''' extended index succeeds.
    ''' </summary>
    Friend Sub New(ByVal filePath As String, ByRef meta As ExtendedRecord)
        If Not File.Exists(filePath) Then
            Throw New Exception(StringResources.LookupString(1014497265) & filePath)
        End If
        If meta.DataRecordLength <= 0 Then
            Throw New Exception(StringResources.LookupString(1014497212))
        End If

        Me.isExtended = True
        Me.fullPath = filePath
        Me.recLength = meta.DataRecordLength
        Me.ColumnCount = meta.ColumnCount
        Me.SecurityName = meta.SecurityName
        Me.Name = meta.Symbol
        Me.FirstDate = meta.CreatedOn
        Me.LastDate = meta.ModifiedOn
        Me.fileNumber = meta.FileNumber
        Me.Period = meta.Period
        Me.Kind = meta.Revision
        Me.IsCompressed = meta.IsActive
        Me.Label = meta.Label
        Me.IsAdjusted = meta.IsDeleted
        Me.Format = meta.ColumnFlags
    End Sub
    ''' <summary>
    ''' Adds a new security to the index in filePath's directory and creates its data file holding
    ''' one zeroed 28-byte header record, then fills the fields from the values it just wrote, so
    ''' LoadAllBars on the new object finds no bars.
    ''' </summary>
    Friend Sub New(ByVal filePath As String, ByVal stockTick As String, ByVal stockNm As String, ByVal wkDay As Date, ByVal dataDef As Integer)
        ' Makes filePath end with the joining string that is placed between directory and file
        ' name when fullPath is built below.
        If filePath(filePath.Length - 1) <> StringResources.LookupString(1014484744) Then
            filePath &= StringResources.LookupString(1014484744)
        End If

        ' The MasterRecord/TrackRecord index is used when dataDef is below 255 and the file named
        ' by this resource does not exist in filePath; any other case goes to the ExtendedRecord
        ' index.
        If dataDef < 255 AndAlso Not File.Exists(filePath & StringResources.LookupString(1014497136)) Then
            Dim meta As New MasterRecord()
            Dim definition As New TrackRecord()
            Dim d() As Byte = New Byte(0) {}
            ' Convert.ToByte throws OverflowException when GetNextFileNumber returns a value
            ' outside 0 to 255, so the new number has to fit the one-byte buffer d.
            d(0) = Convert.ToByte(BinaryFileCodec.GetNextFileNumber(Path.GetDirectoryName(filePath)))
            meta.FileNumber = d(0)
            definition.FileNumber = meta.FileNumber
            meta.Symbol = stockTick
            definition.Symbol = stockTick
            meta.StartDate = wkDay.Date
            meta.EndDate = wkDay.Date
            definition.StartDate = meta.StartDate
            definition.ModifiedDate = meta.StartDate
            definition.EndDate = meta.EndDate
            meta.SecurityName = stockNm
            definition.SecurityName = meta.SecurityName
            meta.IsStarred = False
            definition.IsSelected = False
            meta.Title = CStr(25856)
            definition.Name = CStr(25856)
            meta.Level = 0
            definition.Index = 0
            ' 28 bytes is seven columns of four bytes, the width ReadMbfSingle reads per column,
            ' matching ColumnCount 7 below.
            meta.DataRecordLength = 28
            meta.Period = StringResources.LookupString(1014497151)
            definition.Period = StringResources.LookupString(1014497151)
            meta.IsActive = False
            definition.IsEnabled = False
            definition.Number = 66
            meta.ColumnCount = 7
            definition.ColumnCount = 7
            definition.ColumnFlags = New ByteFlags(127)

            ' The new master and track records are written with the same offset-0/True call that
            ' Rebuild uses to add each kept record after the header.
            Dim record() As Byte = BinaryFileCodec.BuildMasterRecord(meta)
            BinaryFileCodec.WriteBinaryFile(record, Path.GetDirectoryName(filePath), StringResources.LookupString(1014484709), 0, True)
            record = BinaryFileCodec.BuildTrackRecord(definition)
            BinaryFileCodec.WriteBinaryFile(record, Path.GetDirectoryName(filePath), StringResources.LookupString(1014497031), 0, True)

            ' The single new file-number byte is then written at write offsets 1 and 3 of both
            ' index files' headers.
            BinaryFileCodec.WriteBinaryFile(d, Path.GetDirectoryName(filePath), StringResources.LookupString(1014484709), 1, False)
            BinaryFileCodec.WriteBinaryFile(d, Path.GetDirectoryName(filePath), StringResources.LookupString(1014484709), 3, False)
            BinaryFileCodec.WriteBinaryFile(d, Path.GetDirectoryName(filePath), StringResources.LookupString(1014497031), 1, False)
            BinaryFileCodec.WriteBinaryFile(d, Path.GetDirectoryName(filePath), StringResources.LookupString(1014497031), 3, False)

            ' The data file is named by meta.Describe(), and its first record is 28 zero bytes,
            ' which the load methods skip as the header.
            BinaryFileCodec.CreateNewFile(filePath, meta.Describe())
            d = New Byte(27) {}
            BinaryFileCodec.WriteBinaryFile(d, Path.GetDirectoryName(filePath), meta.Describe(), 0, True)

            Me.fullPath = Path.GetDirectoryName(filePath) & StringResources.LookupString(1014484744) & meta.Describe()
            Me.recLength = meta.DataRecordLength
            Me.ColumnCount = meta.ColumnCount
            Me.SecurityName = meta.SecurityName
            Me.Name = meta.Symbol
            ' Each date goes through CStr and DateTime.Parse, so both conversions use the current
            ' culture.
            Me.FirstDate = DateTime.Parse(CStr(meta.StartDate))
            Me.LastDate = DateTime.Parse(CStr(meta.EndDate))
            Me.fileNumber = meta.FileNumber
            Me.Period = meta.Period
            Me.IsCompressed = meta.IsStarred
            Me.Label = meta.Title
            Me.Currency = CStr(definition.ModifiedDate)
            Me.IsAdjusted = meta.IsActive
            Me.isExtended = False
            Me.Format = definition.ColumnFlags
        Else
            ' The extended index header is read whole; fileId comes from the little-endian pair at
            ' Slot05/Slot06 and recordCount from Slot01/Slot02. Example: bytes 3 and 1 give 3 + 1
            ' * 256 = 259. Convert.ToInt16 throws above 32767.
            Dim settings As New ExtendedRecord()
            Dim layout As New ExtendedRecordLayout()
            Dim byR() As Byte = BinaryFileCodec.LoadFileBytes(filePath & StringResources.LookupString(1014497045))
            Dim fileIdBytes() As Byte = New Byte(1) {}
            Dim recordCountBytes() As Byte = New Byte(1) {}
            Dim fileId As Long = Convert.ToInt16(byR(layout.Slot05) + byR(layout.Slot06) * 256.0)
            Dim recordCount As Long = Convert.ToInt16(byR(layout.Slot01) + byR(layout.Slot02) * 256.0)

            settings.CreatedOn = wkDay.Date
            settings.ModifiedOn = wkDay.Date
            settings.SecurityName = stockNm
            settings.Symbol = stockTick
            settings.Period = StringResources.LookupString(1014497151)
            ' The new entry takes the current fileId before both header values are incremented, so
            ' the next creation gets the following number.
            settings.FileNumber = CShort(fileId)
            settings.ColumnFlags = New ByteFlags(127)

            fileId += 1
            recordCount += 1
            ' Each value is split back into low and high bytes. Example: 259 + 1 = 260 gives 260
            ' And 255 = 4 and (260 And 65280) >> 8 = 1.
            fileIdBytes(0) = Convert.ToByte(fileId And 255)
            fileIdBytes(1) = Convert.ToByte((fileId And 65280) >> 8)
            recordCountBytes(0) = Convert.ToByte(recordCount And 255)
            recordCountBytes(1) = Convert.ToByte((recordCount And 65280) >> 8)

            Dim record() As Byte = BinaryFileCodec.BuildExtendedRecord(settings)
            BinaryFileCodec.WriteBinaryFile(record, filePath, StringResources.LookupString(1014497045), 0, True)
            ' These write offsets are the read indexes plus one, the same convention as recLength
            ' + 1 in Save. The count goes to Slot01 + 1 and Slot03 + 1, the next id to Slot05 + 1.
            BinaryFileCodec.WriteBinaryFile(recordCountBytes, filePath, StringResources.LookupString(1014497045), layout.Slot01 + 1, False)
            BinaryFileCodec.WriteBinaryFile(recordCountBytes, filePath, StringResources.LookupString(1014497045), layout.Slot03 + 1, False)
            BinaryFileCodec.WriteBinaryFile(fileIdBytes, filePath, StringResources.LookupString(1014497045), layout.Slot05 + 1, False)

            ' The extended data file is named by settings.Summarize(), which is also used to build
            ' fullPath below.
            BinaryFileCodec.CreateNewFile(filePath, settings.Summarize())
            byR = New Byte(27) {}
            BinaryFileCodec.WriteBinaryFile(byR, filePath, settings.Summarize(), 0, True)

            Me.fullPath = Path.GetDirectoryName(filePath) & StringResources.LookupString(1014484744) & settings.Summarize()
            ' settings.DataRecordLength and ColumnCount are not set above, so the 28-byte,
            ' seven-column layout of the header just written is stored here directly.
            Me.recLength = 28
            Me.ColumnCount = 7
            Me.SecurityName = settings.SecurityName
            Me.Name = settings.Symbol
            Me.FirstDate = DateTime.Parse(CStr(settings.CreatedOn))
            Me.LastDate = DateTime.Parse(CStr(settings.ModifiedOn))
            Me.fileNumber = settings.FileNumber
            Me.Period = settings.Period
            Me.IsCompressed = False
            Me.Label = CStr(25856)
            Me.IsAdjusted = False
            Me.isExtended = True
            Me.Format = settings.ColumnFlags
        End If
    End Sub

    Friend Function GetFlag() As Object
        Return byProperties
    End Function
    Friend Function GetName() As String
        Return Name
    End Function
    Friend Function GetSecurityName() As String
        Return SecurityName
    End Function
    Friend Function GetCount() As Long
        Return addedCount
    End Function
    ''' <summary>
    ''' No bounds check: record must be a valid index into Bars, and Bars must not be Nothing.
    ''' </summary>
    Friend Function GetBar(ByVal record As Integer) As Sample
        Return Bars(record)
    End Function
    Friend Function GetFileName() As String
        Return Path.GetFileName(fullPath)
    End Function
    ''' <summary>
    ''' Binary search by Timestamp; Bars must hold at least one bar and be sorted ascending.
    ''' Example, five bars d0..d4 and a value between d0 and d1: record 2 → right 2, record 1 →
    ''' right 1, record 0 → left 1, record 1; left = right ends the loop, Bars(1) does not match and
    ''' Nothing is returned.
    ''' </summary>
    Friend Function FindBar(ByVal value As Date) As Sample
        Dim record As Integer
        Dim left, right As Integer
        left = 0
        right = Bars.Length - 1

        ' CInt rounds half to even, so the first probe is the middle bar: right 4 gives 2, right 3
        ' gives CInt(1.5) = 2.
        record = CInt(right / 2)
        While (Bars(record).Timestamp <> value) AndAlso (right <> left)
            If (value > Bars(record).Timestamp) Then
                left = record + 1
                record = left + ((right - left) \ 2)
            Else
                right = record
                record = left + ((right - left) \ 2)
            End If
        End While

        If (Bars(record).Timestamp <> value) Then
            Return Nothing
        End If

        Return Bars(record)
    End Function
    Friend Function IsLoaded() As Boolean
        Return BarsLoaded
    End Function
    ''' <summary>
    ''' A LastDate equal to Config.LastTradingDay already counts as current.
    ''' </summary>
    Friend Function IsCurrent() As Boolean
        Dim lastTradingDay As Date = My.Forms.MainForm.Config.LastTradingDay
        If (LastDate >= lastTradingDay) Then
            Return True
        End If

        Return False
    End Function
    ''' <summary>
    ''' Reads the whole file and moves LastDate to the last bar in file order, so Refresh computes
    ''' its start date from the stored data instead of the index date.
    ''' </summary>
    Private Sub ReloadAll()
        LoadAllBars()
        If Bars IsNot Nothing AndAlso Bars.Length <> 0 Then
            LastDate = Bars(Bars.Length - 1).Timestamp
        End If
    End Sub
    ''' <summary>
    ''' With all bars in memory their count is returned; otherwise file length / recLength - 1,
    ''' minus the header. Example: 168 / 28 - 1 = 5. The division is floating, so the Object holds a
    ''' Double.
    ''' </summary>
    Friend Function EstimateRecords() As Object
        If BarsLoaded Then
            Return Bars.Length
        End If
        Return BinaryFileCodec.LoadFileBytes(fullPath).Length / recLength - 1
    End Function
    ''' <summary>
    ''' At least two bars are needed; otherwise the fallback text is returned. The change compares
    ''' ClosePrice of the last two bars. Example: 10 to 10.5 gives 0.5 and 5 percent of the previous
    ''' value. Any exception raised while building the text also yields the fallback text.
    ''' </summary>
    Friend Function BuildChangeText() As String
        Dim change As Single
        Dim result As String
        If Bars IsNot Nothing Then
            If Bars.Length > 1 Then
                Try
                    change = Bars(Bars.Length - 1).ClosePrice - Bars(Bars.Length - 2).ClosePrice
                    Dim text As String = String.Empty
                    ' The sign of change chooses the resource pieces. The zero case formats change
                    ' in both value slots instead of dividing, and a previous close of 0 gives an
                    ' infinite Single rather than an exception, so the Catch does not supply the
                    ' fallback then.
                    If change > 0 Then
                        text = Bars(Bars.Length - 1).ClosePrice.ToString(StringResources.LookupString(1014497059)) _
                            & StringResources.LookupString(1014497072) _
                            & change.ToString(StringResources.LookupString(1014497083)) _
                            & StringResources.LookupString(1014496966) _
                            & (change / Bars(Bars.Length - 2).ClosePrice * 100).ToString(StringResources.LookupString(1014497083)) _
                            & StringResources.LookupString(1014496976)
                    ElseIf change < 0 Then
                        text = Bars(Bars.Length - 1).ClosePrice.ToString(StringResources.LookupString(1014497059)) _
                            & StringResources.LookupString(1014496985) _
                            & change.ToString(StringResources.LookupString(1014497083)) _
                            & StringResources.LookupString(1014496995) _
                            & (change / Bars(Bars.Length - 2).ClosePrice * 100).ToString(StringResources.LookupString(1014497083)) _
                            & StringResources.LookupString(1014496976)
                    Else
                        text = Bars(Bars.Length - 1).ClosePrice.ToString(StringResources.LookupString(1014497059)) _
                            & StringResources.LookupString(1014496985) _
                            & change.ToString(StringResources.LookupString(1014497083)) _
                            & StringResources.LookupString(1014496995) _
                            & change.ToString(StringResources.LookupString(1014497083)) _
                            & StringResources.LookupString(1014496976)
                    End If
                    result = text
                Catch ex As Exception
                    result = StringResources.LookupString(1014487036)
                End Try
            Else
                Return StringResources.LookupString(1014487036)
            End If
        Else
            Return StringResources.LookupString(1014487036)
        End If
        Return result
    End Function
    Friend Sub LoadBars()
        Dim stockData() As Byte
        Dim recordsNum As Integer = 0
        stockData = BinaryFileCodec.LoadFileBytes(fullPath)
        ' The first record of the file is a header. Length / recLength - 2 is the file record
        ' index of the second-to-last bar. Example: five bars plus the header make 168 bytes, 168
        ' / 28 = 6, recNum = 4, and offsets 112 and 140 read the last two bars into Bars(0) and
        ' Bars(1). Two bars are all BuildChangeText needs, so BarsLoaded stays False and the
        ' methods that need the whole history load it again. With fewer than two bars recNum 0
        ' would be the header record, so nothing is read.
        recNum = CInt(stockData.Length / recLength - 2)
        If (recNum >= 1) Then
            Bars = New Sample(1) {}
            ' recPrices has ColumnCount slots, capped at eight; column i of a record is the 4-byte
            ' value at offset + i * 4. Example: ColumnCount 7 and the record at byte 56 read bytes
            ' 56, 60, up to 80.
            Dim recPrices(Math.Min(ColumnCount - 1, 7)) As Single
            For offset As Integer = recLength * recNum To stockData.Length - 1 Step recLength
                For i As Integer = 0 To ColumnCount - 1
                    recPrices(i) = BinaryFileCodec.ReadMbfSingle(stockData, offset + i * 4)
                Next
                For i As Integer = ColumnCount To recPrices.Length - 1
                    recPrices(i) = 0
                Next
                ' Seven-value mapping, in the order Sample takes in AppendBar (date, open, high,
                ' low, close, amount, volume): with every flag, columns 1-4 are open to close, 5
                ' is volume and 6 amount. Without amount, amount is 0; without open, columns 1-4
                ' are high, low, close, volume.
                If Period = StringResources.LookupString(1014497151) Then
                    ' A flag set matching none of these branches leaves Bars(recordsNum) Nothing
                    ' for that record.
                    If Format.HasHigh And Format.HasLow And Format.HasAmount And Format.HasOpen Then
                        Bars(recordsNum) = New Sample(BinaryFileCodec.DateFromPackedFloat(recPrices(0)),
                            recPrices(1), recPrices(2), recPrices(3), recPrices(4), recPrices(6), recPrices(5))
                    ElseIf Format.HasHigh And Format.HasLow And Not Format.HasAmount And Format.HasOpen Then
                        Bars(recordsNum) = New Sample(BinaryFileCodec.DateFromPackedFloat(recPrices(0)),
                            recPrices(1), recPrices(2), recPrices(3), recPrices(4), 0, recPrices(5))
                    ElseIf Format.HasHigh And Format.HasLow And Not Format.HasAmount And Not Format.HasOpen Then
                        Bars(recordsNum) = New Sample(BinaryFileCodec.DateFromPackedFloat(recPrices(0)),
                            0, recPrices(1), recPrices(2), recPrices(3), 0, recPrices(4))
                    End If
                ElseIf Period = StringResources.LookupString(1014497004) Then
                    ' Eight-value mapping, in AppendBarWithTime's order (date, barTime, open,
                    ' high, low, close, amount, volume): Kind 0 uses column 1 as both barTime and
                    ' close and column 2 as volume; otherwise columns 1-5 are barTime to close, 6
                    ' volume and 7 amount.
                    If Kind = 0 Then
                        Bars(recordsNum) = New Sample(BinaryFileCodec.DateFromPackedFloat(recPrices(0)),
                            recPrices(1), 0, 0, 0, recPrices(1), 0, recPrices(2))
                    ElseIf Format.HasHigh And Format.HasLow And Format.HasAmount And Format.HasOpen Then
                        Bars(recordsNum) = New Sample(BinaryFileCodec.DateFromPackedFloat(recPrices(0)),
                            recPrices(1), recPrices(2), recPrices(3), recPrices(4), recPrices(5), recPrices(7), recPrices(6))
                    ElseIf Format.HasHigh And Format.HasLow And Not Format.HasAmount And Format.HasOpen Then
                        Bars(recordsNum) = New Sample(BinaryFileCodec.DateFromPackedFloat(recPrices(0)),
                            recPrices(1), recPrices(2), recPrices(3), recPrices(4), recPrices(5), 0, recPrices(6))
                    ElseIf Format.HasHigh And Format.HasLow And Not Format.HasAmount And Not Format.HasOpen Then
                        Bars(recordsNum) = New Sample(BinaryFileCodec.DateFromPackedFloat(recPrices(0)),
                            recPrices(1), 0, recPrices(2), recPrices(3), recPrices(4), 0, recPrices(5))
                    End If
                End If
                recordsNum += 1
            Next
            BarsLoaded = False
        Else
            BarsLoaded = False
        End If
    End Sub
    Friend Sub LoadAllBars()
        Dim stockData() As Byte
        Dim recordsNum As Integer = 0
        stockData = BinaryFileCodec.LoadFileBytes(fullPath)
        ' Same count rule as LoadBars. A file holding only its header gives -1, which leaves Bars
        ' as it was and BarsLoaded False.
        recNum = CInt(stockData.Length / recLength - 2)
        If (recNum >= 0) Then
            Bars = New Sample(recNum) {}
            Dim recPrices(Math.Min(ColumnCount - 1, 7)) As Single
            ' Starts at recLength to skip the header, so file record k lands in Bars(k - 1); the
            ' column mapping below is the same as in LoadBars.
            For offset As Integer = recLength To stockData.Length - 1 Step recLength
                For i As Integer = 0 To ColumnCount - 1
                    recPrices(i) = BinaryFileCodec.ReadMbfSingle(stockData, offset + i * 4)
                Next
                For i As Integer = ColumnCount To recPrices.Length - 1
                    recPrices(i) = 0
                Next
                If Period = StringResources.LookupString(1014497151) Then
                    If Format.HasHigh And Format.HasLow And Format.HasAmount And Format.HasOpen Then
                        Bars(recordsNum) = New Sample(BinaryFileCodec.DateFromPackedFloat(recPrices(0)),
                            recPrices(1), recPrices(2), recPrices(3), recPrices(4), recPrices(6), recPrices(5))
                    ElseIf Format.HasHigh And Format.HasLow And Not Format.HasAmount And Format.HasOpen Then
                        Bars(recordsNum) = New Sample(BinaryFileCodec.DateFromPackedFloat(recPrices(0)),
                            recPrices(1), recPrices(2), recPrices(3), recPrices(4), 0, recPrices(5))
                    ElseIf Format.HasHigh And Format.HasLow And Not Format.HasAmount And Not Format.HasOpen Then
                        Bars(recordsNum) = New Sample(BinaryFileCodec.DateFromPackedFloat(recPrices(0)),
                            0, recPrices(1), recPrices(2), recPrices(3), 0, recPrices(4))
                    End If
                ElseIf Period = StringResources.LookupString(1014497004) Then
                    If Kind = 0 Then
                        Bars(recordsNum) = New Sample(BinaryFileCodec.DateFromPackedFloat(recPrices(0)),
                            recPrices(1), 0, 0, 0, recPrices(1), 0, recPrices(2))
                    ElseIf Format.HasHigh And Format.HasLow And Format.HasAmount And Format.HasOpen Then
                        Bars(recordsNum) = New Sample(BinaryFileCodec.DateFromPackedFloat(recPrices(0)),
                            recPrices(1), recPrices(2), recPrices(3), recPrices(4), recPrices(5), recPrices(7), recPrices(6))
                    ElseIf Format.HasHigh And Format.HasLow And Not Format.HasAmount And Format.HasOpen Then
                        Bars(recordsNum) = New Sample(BinaryFileCodec.DateFromPackedFloat(recPrices(0)),
                            recPrices(1), recPrices(2), recPrices(3), recPrices(4), recPrices(5), 0, recPrices(6))
                    ElseIf Format.HasHigh And Format.HasLow And Not Format.HasAmount And Not Format.HasOpen Then
                        Bars(recordsNum) = New Sample(BinaryFileCodec.DateFromPackedFloat(recPrices(0)),
                            recPrices(1), 0, recPrices(2), recPrices(3), recPrices(4), 0, recPrices(5))
                    End If
                End If
                recordsNum += 1
            Next
            BarsLoaded = True
        Else
            BarsLoaded = False
        End If
    End Sub
    ''' <summary>
    ''' The next method that needs the history reloads it from the file, since BarsLoaded is False.
    ''' </summary>
    Friend Sub ClearBars()
        Bars = Nothing
        BarsLoaded = False
    End Sub
    ''' <summary>
    ''' The dedupe pass compares each bar only with the last one kept, so equal entries must sit
    ''' next to each other after the sort. In the eight-value period, bars with the same Timestamp
    ''' are kept when their BarTime differs.
    ''' </summary>
    Friend Sub SortBars(ByRef removeDuplicates As Boolean)
        If Not BarsLoaded Then
            LoadAllBars()
        End If
        ' A data file that holds only its header leaves Bars Nothing: there is nothing to sort.
        If Bars Is Nothing Then Return
        Dim i As Integer
        Dim comparer As BarDateComparer
        ' sorted refers to the same array as Bars, so Array.Sort reorders it in place; Bars is
        ' then pointed at a new array.
        Dim sorted() As Sample = Bars
        comparer = New BarDateComparer(Period)
        Array.Sort(sorted, comparer)
        ' The result starts as a one-slot array holding the first sorted bar and grows by one slot
        ' for each bar kept. Example, seven-value period, timestamps d1, d1, d2: d1 and d2 are
        ' kept.
        Bars = New Sample(0) {}
        If removeDuplicates Then
            For i = 0 To sorted.Length - 1
                If i = 0 Then
                    Bars(0) = sorted(0)
                ElseIf Period = StringResources.LookupString(1014497004) Then
                    If sorted(i).Timestamp <> Bars(Bars.Length - 1).Timestamp Then
                        ReDim Preserve Bars(Bars.Length)
                        Bars(Bars.Length - 1) = sorted(i)
                    ElseIf sorted(i).BarTime <> Bars(Bars.Length - 1).BarTime Then
                        ReDim Preserve Bars(Bars.Length)
                        Bars(Bars.Length - 1) = sorted(i)
                    End If
                ElseIf sorted(i).Timestamp <> Bars(Bars.Length - 1).Timestamp Then
                    ReDim Preserve Bars(Bars.Length)
                    Bars(Bars.Length - 1) = sorted(i)
                End If
            Next
        Else
            ' Without removal, Bars ends up as the sorted array itself.
            Bars = New Sample(sorted.Length - 1) {}
            Bars = sorted
        End If
    End Sub
    ''' <summary>
    ''' The index is searched only while no position is cached. Both searches compare Name with each
    ''' entry's symbol and return the zero-based entry number, or -1 when none matches.
    ''' </summary>
    Friend Function FindIndex() As Integer
        If (listPosition >= 0) Then
            Return listPosition
        End If

        Dim i As Integer = 0
        Dim result As Integer
        If isExtended Then
            Dim byRecords() As Byte = BinaryFileCodec.LoadFileBytes(Path.GetDirectoryName(fullPath) & StringResources.LookupString(1014497012))
            Dim found As Integer = -1
            Dim layout As New ExtendedRecordLayout()
            ' Entries start after the header, at (i + 1) * RecordSize. Example: four records of
            ' file length mean a header plus three entries, so lastRecord is 3 and i runs 0 to 2.
            Dim lastRecord As Integer = CInt(byRecords.Length / layout.RecordSize - 1)
            Do While found < 0 AndAlso i < lastRecord
                If Name = BinaryFileCodec.ReadNullTerminatedString(byRecords, (i + 1) * layout.RecordSize + layout.SymbolOffset, layout.SymbolLength) Then
                    found = i
                End If
                i += 1
            Loop
            If found > -1 Then
                listPosition = found
                Return found
            End If
            Return -1
        End If

        ' The master search does not store its result in listPosition, so each call on a
        ' standard-index object reads the master file again.
        Dim masterRecords() As Byte = BinaryFileCodec.LoadFileBytes(Path.GetDirectoryName(fullPath) & StringResources.LookupString(1014496899))
        Dim masterFound As Integer = -1
        Dim masterLayout As New MasterRecordLayout()
        If masterRecords IsNot Nothing AndAlso masterRecords.Length > 0 Then
            Dim masterLast As Integer = CInt(masterRecords.Length / masterLayout.RecordLength - 1)
            Do While masterFound < 0 AndAlso i < masterLast
                ' The master symbol field is compared as a 14-byte padded string.
                If Name = BinaryFileCodec.ReadPaddedString(masterRecords, (i + 1) * masterLayout.RecordLength + masterLayout.SymbolOffset, 14) Then
                    masterFound = i
                End If
                i += 1
            Loop
            If masterFound > -1 Then
                Return masterFound
            End If
            Return -1
        End If
        Return result
    End Function
    ''' <summary>
    ''' Adds one bar for the seven-value period after loading the whole history, and returns the
    ''' number added (1) as an Object. Save must be called for the file to change.
    ''' </summary>
    Friend Function AppendBar(ByVal dateText As String, ByVal closePrice As Single, ByVal highPrice As Single, ByVal lowPrice As Single, ByVal openPrice As Single, ByVal amount As Single, ByVal volume As Single) As Object
        Dim count As Integer
        Dim newBars() As Sample
        Dim extra As Integer
        If Period = StringResources.LookupString(1014497151) Then
            Dim barDate As Date
            newBars = New Sample(0) {}
            ' dateText is split on "/": the third part is the year, the first the month, the
            ' second the day. Non-numeric parts throw in Convert.ToInt16, and fewer than three
            ' parts throw IndexOutOfRangeException.
            barDate = New Date(Convert.ToInt16(dateText.Split("/"c)(2)), Convert.ToInt16(dateText.Split("/"c)(0)), Convert.ToInt16(dateText.Split("/"c)(1)))
            ' The parameter order differs from Sample's: openPrice comes fifth in the list of
            ' parameters but second in Sample.
            newBars(0) = New Sample(barDate, openPrice, highPrice, lowPrice, closePrice, amount, volume)
            If Not BarsLoaded Then
                LoadAllBars()
            End If
            If Bars Is Nothing Then
                count = 0
            Else
                count = Bars.Length
            End If
            If newBars IsNot Nothing AndAlso newBars.Length > 0 Then
                If Bars Is Nothing Then
                    addedCount = newBars.Length
                    ReDim Preserve Bars(newBars.Length - 1)
                    For i As Integer = newBars.Length - 1 To 0 Step -1
                        Bars(count) = New Sample(newBars(i).Timestamp, newBars(i).OpenPrice, newBars(i).HighPrice, newBars(i).LowPrice, newBars(i).ClosePrice, newBars(i).Amount, newBars(i).Volume)
                        count += 1
                    Next
                    LastDate = Bars(Bars.Length - 1).Timestamp
                    Return newBars.Length
                End If
                addedCount = newBars.Length
                ' extra is never assigned and so is 0: the array grows by exactly newBars.Length,
                ' and the copy loop fills the new slots from index count upward.
                ReDim Preserve Bars(Bars.Length + newBars.Length - 1 + extra)
                For i As Integer = newBars.Length - 1 To 0 Step -1
                    Bars(count) = New Sample(newBars(i).Timestamp, newBars(i).OpenPrice, newBars(i).HighPrice, newBars(i).LowPrice, newBars(i).ClosePrice, newBars(i).Amount, newBars(i).Volume)
                    count += 1
                Next
                LastDate = Bars(Bars.Length - 1).Timestamp
                Return newBars.Length
            End If
            Return 0
        End If
        ' Only the seven-value period takes this call. The other period has to use
        ' AppendBarWithTime.
        Throw New Exception(StringResources.LookupString(1014496913) & Name & StringResources.LookupString(1014496932))
    End Function
    ''' <summary>
    ''' Eight-value counterpart of AppendBar: the same date parsing and growth, with barTime kept in
    ''' the new Sample.
    ''' </summary>
    Friend Function AppendBarWithTime(ByVal dateText As String, ByVal barTime As Single, ByVal closePrice As Single, ByVal highPrice As Single, ByVal lowPrice As Single, ByVal openPrice As Single, ByVal amount As Single, ByVal volume As Single) As Object
        If Period = StringResources.LookupString(1014497004) Then
            Dim count As Integer
            Dim newBars() As Sample
            Dim barDate As Date
            newBars = New Sample(0) {}
            barDate = New Date(Convert.ToInt16(dateText.Split("/"c)(2)), Convert.ToInt16(dateText.Split("/"c)(0)), Convert.ToInt16(dateText.Split("/"c)(1)))
            newBars(0) = New Sample(barDate, barTime, openPrice, highPrice, lowPrice, closePrice, amount, volume)
            If Not BarsLoaded Then
                LoadAllBars()
            End If
            If Bars Is Nothing Then
                count = 0
            Else
                count = Bars.Length
            End If
            If newBars IsNot Nothing AndAlso newBars.Length > 0 Then
                addedCount = newBars.Length
                If Bars Is Nothing Then
                    ReDim Preserve Bars(newBars.Length - 1)
                    For i As Integer = newBars.Length - 1 To 0 Step -1
                        Bars(count) = New Sample(newBars(i).Timestamp, newBars(i).BarTime, newBars(i).OpenPrice, newBars(i).HighPrice, newBars(i).LowPrice, newBars(i).ClosePrice, newBars(i).Amount, newBars(i).Volume)
                        count += 1
                    Next
                    LastDate = Bars(Bars.Length - 1).Timestamp
                    Return newBars.Length
                End If
                ReDim Preserve Bars(Bars.Length + newBars.Length - 1)
                For i As Integer = newBars.Length - 1 To 0 Step -1
                    Bars(count) = New Sample(newBars(i).Timestamp, newBars(i).BarTime, newBars(i).OpenPrice, newBars(i).HighPrice, newBars(i).LowPrice, newBars(i).ClosePrice, newBars(i).Amount, newBars(i).Volume)
                    count += 1
                Next
                LastDate = Bars(Bars.Length - 1).Timestamp
                Return newBars.Length
            End If
            Return 0
        End If
        Throw New Exception(StringResources.LookupString(1014496913) & Name & StringResources.LookupString(1014496873))
    End Function

    ''' <summary>
    ''' Downloads bars for the seven-value period and merges them into Bars, returning how many it
    ''' reports through Log.Offset; other periods return Log.Offset unchanged. Save has to be called
    ''' afterwards to write the merged bars to the file.
    ''' </summary>
    Friend Function Refresh(ByVal sourceKind As ChartKind, ByVal adjusted As Boolean, ByVal fromLast As Boolean) As Long
        ' Parsing and formatting during the download use the application culture. The Finally
        ' block sets the thread to the user's culture (Config.Culture), not to the culture that was
        ' active before the call.
        Thread.CurrentThread.CurrentCulture = My.Forms.MainForm.FixedCulture
        Thread.CurrentThread.CurrentUICulture = My.Forms.MainForm.FixedCulture
        Me.NeedsRefresh = My.Forms.MainForm.Config.ForceUpdate
        Me.Source = My.Forms.MainForm.Config.DataSource
        Me.Provider = My.Forms.MainForm.Config.DataProvider
        Try
            Try
                If Period = StringResources.LookupString(1014497151) Then
                    Dim whole As Boolean = False
                    Dim startDate As Date
                    Dim newBars() As Sample
                    Dim count As Integer
                    Dim shift As Integer
                    ReloadAll()
                    ' Start date: fromLast backs up one day, or three from a Monday to reach the
                    ' Friday; a forced update starts at FirstDate; an existing series restarts at
                    ' LastDate (a Monday backs up three days); a series whose first and last dates
                    ' are equal is fetched whole.
                    If fromLast Then
                        If LastDate.DayOfWeek = DayOfWeek.Monday Then
                            startDate = LastDate.Subtract(New TimeSpan(3, 0, 0, 0))
                        Else
                            startDate = LastDate.Subtract(New TimeSpan(1, 0, 0, 0))
                        End If
                    ElseIf NeedsRefresh Then
                        startDate = FirstDate
                    ElseIf FirstDate <> LastDate Then
                        If LastDate.DayOfWeek = DayOfWeek.Monday Then
                            startDate = LastDate.Subtract(New TimeSpan(3, 0, 0, 0))
                        Else
                            startDate = LastDate
                        End If
                    Else
                        whole = True
                        startDate = LastDate
                        NeedsRefresh = True
                    End If
                    newBars = Nothing
                    ' Select Case does not fall through, so ChartKind.Manual and
                    ' ChartKind.Imported download nothing and leave newBars Nothing.
                    Select Case sourceKind
                        Case ChartKind.Downloader
                            Dim downloader As New QuoteDownloader()
                            ' No download when fromLast is set, startDate is yesterday and the
                            ' TimeOfDay of MainForm's _license value is before hour 20.
                            If fromLast AndAlso startDate.AddDays(1) = Date.Today AndAlso My.Forms.MainForm._license.TimeOfDay.TotalHours < 20 Then
                                newBars = Nothing
                            Else
                                Dim fromDate As Date
                                ' The downloader asks from one day before startDate for an
                                ' incremental update, and from startDate itself for a whole or
                                ' forced download.
                                If Not whole AndAlso Not NeedsRefresh Then
                                    fromDate = startDate.AddDays(-1)
                                Else
                                    fromDate = startDate
                                End If
                                Dim imported As New ImportRecord()
                                imported = downloader.FetchHistory(Name, fromDate, Now.Date, NeedsRefresh, adjusted)
                                ' A locked result is dropped and fetched again as a forced
                                ' download from FirstDate.
                                If imported.IsLocked Then
                                    imported.IsLocked = False
                                    imported.Samples = Nothing
                                    NeedsRefresh = True
                                    fromDate = FirstDate
                                    startDate = FirstDate
                                    imported = downloader.FetchHistory(Name, fromDate, Now.Date, NeedsRefresh, adjusted)
                                End If
                                newBars = imported.Samples
                                If imported.Samples IsNot Nothing AndAlso NeedsRefresh AndAlso Not whole Then
                                    Log.Add(StringResources.LookupString(1014496817) & Name & StringResources.LookupString(1014495682))
                                End If
                            End If
                        Case ChartKind.Manual
                        Case ChartKind.Imported
                        Case ChartKind.Fetcher
                            Dim fetcher As New QuoteFetcher()
                            If fromLast AndAlso startDate.AddDays(1) = Date.Today AndAlso My.Forms.MainForm._license.TimeOfDay.TotalHours < 20 Then
                                newBars = Nothing
                            Else
                                Try
                                    Dim fetched As New ImportRecord()
                                    fetched = fetcher.Fetch(Name, startDate, Now.Date, adjusted, NeedsRefresh, Source, Provider)
                                    newBars = fetched.Samples
                                    ' NeedsRefresh now follows the fetcher's IsComplete flag; when
                                    ' it is set, startDate moves to fetched.StartTime and the log
                                    ' message depends on Config.ForceUpdate.
                                    NeedsRefresh = fetched.IsComplete
                                    If NeedsRefresh Then
                                        startDate = fetched.StartTime
                                        If My.Forms.MainForm.Config.ForceUpdate Then
                                            Log.Add(StringResources.LookupString(1014496817) & Name & StringResources.LookupString(1014495734))
                                        Else
                                            Log.Add(StringResources.LookupString(1014496817) & Name & StringResources.LookupString(1014495632))
                                        End If
                                    End If
                                    For Each note As String In fetched.Notes
                                        Log.Add(note)
                                    Next
                                    If fetched.Label = StringResources.LookupString(1014483880) Then
                                        Log.IsActive = True
                                    End If
                                    fetched.Samples = Nothing
                                    fetched.Notes.Clear()
                                    GC.Collect()
                                Catch ex As Exception
                                    ' This exception is wrapped again by the outer Catch, so its
                                    ' text carries both resource prefixes.
                                    Throw New Exception(StringResources.LookupString(1014495560) & ex.ToString())
                                End Try
                            End If
                        Case Else
                            Throw New Exception(StringResources.LookupString(1014495591) & CStr(sourceKind) & StringResources.LookupString(1014495500))
                    End Select

                    If Not BarsLoaded Then
                        LoadAllBars()
                    End If
                    If Bars Is Nothing Then
                        count = 0
                    Else
                        count = Bars.Length
                    End If
                    shift = 0
                    ' newBars arrive newest first: each copy loop runs from the last index down,
                    ' so newBars(newBars.Length - 1) is written first and ends up at the lowest
                    ' position.
                    If newBars IsNot Nothing AndAlso newBars.Length > 0 Then
                        If Bars Is Nothing Then
                            addedCount = newBars.Length
                            ReDim Preserve Bars(newBars.Length - 1 + shift)
                            For i As Integer = newBars.Length - 1 To 0 Step -1
                                Bars(count + shift) = New Sample(newBars(i).Timestamp, newBars(i).OpenPrice, newBars(i).HighPrice, newBars(i).LowPrice, newBars(i).ClosePrice, newBars(i).Amount, newBars(i).Volume)
                                count += 1
                            Next
                            LastDate = Bars(Bars.Length - 1).Timestamp
                            If Now.Date = LastDate Then
                                BarsLoaded = True
                            End If
                            Log.Offset = newBars.Length
                            Return Log.Offset
                        End If
                        ' The oldest downloaded bar is compared with the last three stored bars;
                        ' later checks win, so the match nearest the end sets shift. Example: 10
                        ' stored, 3 new and the oldest new equal to Bars(7): shift -3 resizes to
                        ' 10 and writes indexes 7 to 9.
                        If count > 0 Then
                            If count > 2 AndAlso Bars(Bars.Length - 3).Timestamp = newBars(newBars.Length - 1).Timestamp Then
                                shift = -3
                            End If
                            If count > 1 AndAlso Bars(Bars.Length - 2).Timestamp = newBars(newBars.Length - 1).Timestamp Then
                                shift = -2
                            End If
                            If Bars(Bars.Length - 1).Timestamp = newBars(newBars.Length - 1).Timestamp Then
                                shift = -1
                            End If
                        End If
                        ' A full download replaces the stored series only when it has at least as
                        ' many bars; otherwise the stored bars stay, any log items are replaced by
                        ' one message, and 0 is returned.
                        If NeedsRefresh Then
                            If Bars.Length > newBars.Length Then
                                If Log.Items IsNot Nothing AndAlso Log.Items.Count > 0 Then
                                    Log.Items.Clear()
                                    Log.Add(StringResources.LookupString(1014495508) & Name & StringResources.LookupString(1014495543))
                                End If
                                Return 0
                            End If
                            Bars = New Sample(newBars.Length - 1) {}
                            For i As Integer = 0 To newBars.Length - 1
                                Bars(newBars.Length - 1 - i) = New Sample(newBars(i).Timestamp, newBars(i).OpenPrice, newBars(i).HighPrice, newBars(i).LowPrice, newBars(i).ClosePrice, newBars(i).Amount, newBars(i).Volume)
                            Next
                            addedCount = newBars.Length
                        Else
                            addedCount = newBars.Length
                            ReDim Preserve Bars(Bars.Length + newBars.Length - 1 + shift)
                            For i As Integer = newBars.Length - 1 To 0 Step -1
                                Bars(count + shift) = New Sample(newBars(i).Timestamp, newBars(i).OpenPrice, newBars(i).HighPrice, newBars(i).LowPrice, newBars(i).ClosePrice, newBars(i).Amount, newBars(i).Volume)
                                count += 1
                            Next
                        End If
                        LastDate = Bars(Bars.Length - 1).Timestamp
                        If Now.Date = LastDate Then
                            BarsLoaded = True
                        End If
                        ' After a merge, newBars.Length - 1 is reported and added to Log.Count.
                        ' Example: three downloaded bars report 2.
                        Log.Offset = newBars.Length - 1
                        Log.Count += Log.Offset
                        Return Log.Offset
                    End If
                    ' Nothing downloaded: 1 is reported when startDate is today, otherwise 0.
                    If startDate = Now.Date Then
                        Log.Offset = 1
                        Return Log.Offset
                    End If
                    Log.Offset = 0
                    Return Log.Offset
                End If
                Return Log.Offset
            Catch ex As Exception
                Throw New Exception(StringResources.LookupString(1014495458) & ex.ToString())
            End Try
        Finally
            Thread.CurrentThread.CurrentCulture = My.Forms.MainForm.Config.Culture
            Thread.CurrentThread.CurrentUICulture = My.Forms.MainForm.Config.Culture
        End Try
    End Function

    ''' <summary>
    ''' Writes the last bar's date into the index entry and the whole Bars table into the data file
    ''' at targetPath, or at fullPath when targetPath is empty. The seven-value and eight-value
    ''' branches run identical steps, and any other period throws.
    ''' </summary>
    Friend Sub Save(ByVal overwrite As Boolean, ByVal targetPath As String)
        Dim masterOffset, entryOffset As Integer
        Dim writable As Boolean
        ' The index position is looked up before the period checks. The standard-index and the
        ' extended-index paths both reject a negative result.
        Dim index As Integer = FindIndex()
        writable = True
        If targetPath = String.Empty Then
            targetPath = fullPath
        End If
        If Period = StringResources.LookupString(1014497151) Then
            ' Read-only files in the target directory stop the save unless overwrite is set; with
            ' overwrite, their flags are cleared and a failure to clear throws.
            If BinaryFileCodec.AreFilesReadOnly(Path.GetDirectoryName(targetPath)) And Not overwrite Then
                Throw New Exception(StringResources.LookupString(1014495371) & Name)
            End If
            If BinaryFileCodec.AreFilesReadOnly(Path.GetDirectoryName(targetPath)) Then
                writable = BinaryFileCodec.ClearReadOnlyFlags(Path.GetDirectoryName(targetPath))
            End If
            If Not writable Then
                Throw New Exception(StringResources.LookupString(1014495305) & Name)
            End If
            If Not isExtended Then
                Try
                    Dim layout As New MasterRecordLayout()
                    Dim codes As New TrackRecordLayout()
                    If index < 0 Then
                        Throw New Exception(String.Empty)
                    End If
                    ' Write offsets are one-based and skip the header entry. Example: index 0
                    ' gives RecordLength + EndDateOffset + 1 in the master file; the entry file
                    ' uses Code01 as its entry length and Code32 as the field offset.
                    masterOffset = (index + 1) * layout.RecordLength + layout.EndDateOffset + 1
                    entryOffset = (index + 1) * codes.Code01 + codes.Code32 + 1
                    If Not BarsLoaded Then
                        LoadAllBars()
                    End If
                    Dim masterDate() As Byte = New Byte(3) {}
                    Dim entryDate() As Byte = New Byte(3) {}
                    ' The date written is the last bar's Timestamp, or LastDate when there are no
                    ' bars: MBF in the master file and EncodeSingleDate in the entry file.
                    If Bars Is Nothing OrElse Bars.Length <= 0 Then
                        masterDate = BinaryFileCodec.EncodeMbfDate(LastDate)
                        entryDate = BinaryFileCodec.EncodeSingleDate(LastDate)
                    Else
                        masterDate = BinaryFileCodec.EncodeMbfDate(Bars(Bars.Length - 1).Timestamp)
                        entryDate = BinaryFileCodec.EncodeSingleDate(Bars(Bars.Length - 1).Timestamp)
                    End If
                    ' Named mutexes are shared across processes: this one serializes index writes,
                    ' and the per-security one below serializes writes to the data file.
                    Dim fileMutex As New Mutex(False, StringResources.LookupString(1014495359))
                    fileMutex.WaitOne()
                    BinaryFileCodec.WriteBinaryFile(masterDate, Path.GetDirectoryName(targetPath), StringResources.LookupString(1014484709), masterOffset, False)
                    BinaryFileCodec.WriteBinaryFile(entryDate, Path.GetDirectoryName(targetPath), StringResources.LookupString(1014497031), entryOffset, False)
                    fileMutex.ReleaseMutex()
                    If Bars IsNot Nothing Then
                        Dim table() As Byte = BinaryFileCodec.BuildTableBytes(Bars, ColumnCount, Format)
                        Dim countBytes() As Byte = New Byte(1) {}
                        ' The count written at offset 3 is the bar count plus the header,
                        ' little-endian. Example: 300 bars give 301, bytes 45 and 1.
                        countBytes(0) = CByte((Bars.Length + 1) And 255)
                        countBytes(1) = CByte(((Bars.Length + 1) >> 8) And 255)
                        fileMutex = New Mutex(False, StringResources.LookupString(1014495245) & Name)
                        fileMutex.WaitOne()
                        BinaryFileCodec.WriteBinaryFile(countBytes, Path.GetDirectoryName(targetPath), Path.GetFileName(targetPath), 3, False)
                        ' The table starts right after the header. This path skips it for an empty
                        ' Bars, while the extended path writes it regardless.
                        If Bars.Length > 0 Then
                            BinaryFileCodec.WriteBinaryFile(table, Path.GetDirectoryName(targetPath), Path.GetFileName(targetPath), recLength + 1, False)
                        End If
                        fileMutex.ReleaseMutex()
                    End If
                Catch ex As Exception
                    Throw New Exception(StringResources.LookupString(1014495262) & Name, ex)
                End Try
            Else
                ' As on the standard path, a security the index does not hold is refused: index -1
                ' would put the date into the header block.
                If index < 0 Then Throw New Exception(StringResources.LookupString(1014495262) & Name)
                Dim layout As New ExtendedRecordLayout()
                ' The extended entry gets the date as EncodeYyyymmdd bytes at ModifiedOffset, and
                ' the same bytes at Slot49 below.
                Dim dateOffset As Integer = (index + 1) * layout.RecordSize + layout.ModifiedOffset + 1
                If Not BarsLoaded Then
                    LoadAllBars()
                End If
                Dim dateBytes() As Byte = New Byte(3) {}
                If Bars Is Nothing OrElse Bars.Length <= 0 Then
                    dateBytes = BinaryFileCodec.EncodeYyyymmdd(LastDate)
                Else
                    dateBytes = BinaryFileCodec.EncodeYyyymmdd(Bars(Bars.Length - 1).Timestamp)
                End If
                Dim fileMutex As New Mutex(False, StringResources.LookupString(1014495284))
                fileMutex.WaitOne()
                BinaryFileCodec.WriteBinaryFile(dateBytes, Path.GetDirectoryName(targetPath), StringResources.LookupString(1014497045), dateOffset, False)
                dateOffset = (index + 1) * layout.RecordSize + layout.Slot49 + 1
                BinaryFileCodec.WriteBinaryFile(dateBytes, Path.GetDirectoryName(targetPath), StringResources.LookupString(1014497045), dateOffset, False)
                fileMutex.ReleaseMutex()
                If Bars IsNot Nothing Then
                    Dim table() As Byte = BinaryFileCodec.BuildTableBytes(Bars, ColumnCount, Format)
                    Dim countBytes() As Byte = New Byte(1) {}
                    countBytes(0) = CByte((Bars.Length + 1) And 255)
                    countBytes(1) = CByte(((Bars.Length + 1) >> 8) And 255)
                    fileMutex = New Mutex(False, StringResources.LookupString(1014495245) & Name)
                    fileMutex.WaitOne()
                    BinaryFileCodec.WriteBinaryFile(countBytes, Path.GetDirectoryName(targetPath), Path.GetFileName(targetPath), 3, False)
                    BinaryFileCodec.WriteBinaryFile(table, Path.GetDirectoryName(targetPath), Path.GetFileName(targetPath), recLength + 1, False)
                    fileMutex.ReleaseMutex()
                End If
            End If
        ElseIf Period = StringResources.LookupString(1014497004) Then
            If BinaryFileCodec.AreFilesReadOnly(Path.GetDirectoryName(targetPath)) And Not overwrite Then
                Throw New Exception(StringResources.LookupString(1014495371) & Name)
            End If
            If BinaryFileCodec.AreFilesReadOnly(Path.GetDirectoryName(targetPath)) Then
                writable = BinaryFileCodec.ClearReadOnlyFlags(Path.GetDirectoryName(targetPath))
            End If
            If Not writable Then
                Throw New Exception(StringResources.LookupString(1014495305) & Name)
            End If
            If Not isExtended Then
                Try
                    Dim layout As New MasterRecordLayout()
                    Dim codes As New TrackRecordLayout()
                    If index < 0 Then
                        Throw New Exception(String.Empty)
                    End If
                    masterOffset = (index + 1) * layout.RecordLength + layout.EndDateOffset + 1
                    entryOffset = (index + 1) * codes.Code01 + codes.Code32 + 1
                    If Not BarsLoaded Then
                        LoadAllBars()
                    End If
                    Dim masterDate() As Byte = New Byte(3) {}
                    Dim entryDate() As Byte = New Byte(3) {}
                    If Bars Is Nothing OrElse Bars.Length <= 0 Then
                        masterDate = BinaryFileCodec.EncodeMbfDate(LastDate)
                        entryDate = BinaryFileCodec.EncodeSingleDate(LastDate)
                    Else
                        masterDate = BinaryFileCodec.EncodeMbfDate(Bars(Bars.Length - 1).Timestamp)
                        entryDate = BinaryFileCodec.EncodeSingleDate(Bars(Bars.Length - 1).Timestamp)
                    End If
                    Dim fileMutex As New Mutex(False, StringResources.LookupString(1014495359))
                    fileMutex.WaitOne()
                    BinaryFileCodec.WriteBinaryFile(masterDate, Path.GetDirectoryName(targetPath), StringResources.LookupString(1014484709), masterOffset, False)
                    BinaryFileCodec.WriteBinaryFile(entryDate, Path.GetDirectoryName(targetPath), StringResources.LookupString(1014497031), entryOffset, False)
                    fileMutex.ReleaseMutex()
                    If Bars IsNot Nothing Then
                        Dim table() As Byte = BinaryFileCodec.BuildTableBytes(Bars, ColumnCount, Format)
                        Dim countBytes() As Byte = New Byte(1) {}
                        countBytes(0) = CByte((Bars.Length + 1) And 255)
                        countBytes(1) = CByte(((Bars.Length + 1) >> 8) And 255)
                        fileMutex = New Mutex(False, StringResources.LookupString(1014495245) & Name)
                        fileMutex.WaitOne()
                        BinaryFileCodec.WriteBinaryFile(countBytes, Path.GetDirectoryName(targetPath), Path.GetFileName(targetPath), 3, False)
                        If Bars.Length > 0 Then
                            BinaryFileCodec.WriteBinaryFile(table, Path.GetDirectoryName(targetPath), Path.GetFileName(targetPath), recLength + 1, False)
                        End If
                        fileMutex.ReleaseMutex()
                    End If
                Catch ex As Exception
                    Throw New Exception(StringResources.LookupString(1014495262) & Name, ex)
                End Try
            Else
                If index < 0 Then Throw New Exception(StringResources.LookupString(1014495262) & Name)
                Dim layout As New ExtendedRecordLayout()
                Dim dateOffset As Integer = (index + 1) * layout.RecordSize + layout.ModifiedOffset + 1
                If Not BarsLoaded Then
                    LoadAllBars()
                End If
                Dim dateBytes() As Byte = New Byte(3) {}
                If Bars Is Nothing OrElse Bars.Length <= 0 Then
                    dateBytes = BinaryFileCodec.EncodeYyyymmdd(LastDate)
                Else
                    dateBytes = BinaryFileCodec.EncodeYyyymmdd(Bars(Bars.Length - 1).Timestamp)
                End If
                Dim fileMutex As New Mutex(False, StringResources.LookupString(1014495284))
                fileMutex.WaitOne()
                BinaryFileCodec.WriteBinaryFile(dateBytes, Path.GetDirectoryName(targetPath), StringResources.LookupString(1014497045), dateOffset, False)
                dateOffset = (index + 1) * layout.RecordSize + layout.Slot49 + 1
                BinaryFileCodec.WriteBinaryFile(dateBytes, Path.GetDirectoryName(targetPath), StringResources.LookupString(1014497045), dateOffset, False)
                fileMutex.ReleaseMutex()
                If Bars IsNot Nothing Then
                    Dim table() As Byte = BinaryFileCodec.BuildTableBytes(Bars, ColumnCount, Format)
                    Dim countBytes() As Byte = New Byte(1) {}
                    countBytes(0) = CByte((Bars.Length + 1) And 255)
                    countBytes(1) = CByte(((Bars.Length + 1) >> 8) And 255)
                    fileMutex = New Mutex(False, StringResources.LookupString(1014495245) & Name)
                    fileMutex.WaitOne()
                    BinaryFileCodec.WriteBinaryFile(countBytes, Path.GetDirectoryName(targetPath), Path.GetFileName(targetPath), 3, False)
                    BinaryFileCodec.WriteBinaryFile(table, Path.GetDirectoryName(targetPath), Path.GetFileName(targetPath), recLength + 1, False)
                    fileMutex.ReleaseMutex()
                End If
            End If
        Else
            Throw New Exception(StringResources.LookupString(1014496194) & Name)
        End If
    End Sub

    ''' <summary>
    ''' Deletes the data file first, then writes back every index entry whose FileNumber differs
    ''' from this security's. Exceptions in the extended branch are not wrapped, while the standard
    ''' branch wraps them with a resource prefix.
    ''' </summary>
    Friend Sub Rebuild()
        File.Delete(fullPath)
        Dim count As Integer
        Dim total As Integer
        If isExtended Then
            Dim layout As New ExtendedRecordLayout()
            Dim byRecords() As Byte = BinaryFileCodec.LoadFileBytes(Path.GetDirectoryName(fullPath) & StringResources.LookupString(1014484744) & StringResources.LookupString(1014497045))
            ' Entries follow the header, so total is the entry count. Example: five records of
            ' length give total 4.
            total = CInt(byRecords.Length / layout.RecordSize - 1)
            Dim kept() As ExtendedRecord = New ExtendedRecord(total - 1) {}
            count = 0
            For i As Integer = 0 To total - 1
                Dim entry As New ExtendedRecord()
                entry.ReadRecord(byRecords, i)
                If entry.FileNumber <> fileNumber Then
                    kept(count) = entry
                    count += 1
                End If
            Next
            ' When no entry is kept, count is 0 and ReDim Preserve kept(-1) leaves an empty array,
            ' so only the header and a count of 0 are written.
            ReDim Preserve kept(count - 1)
            If File.Exists(Path.GetDirectoryName(fullPath) & StringResources.LookupString(1014497012)) Then
                File.Delete(Path.GetDirectoryName(fullPath) & StringResources.LookupString(1014497012))
            End If
            ' The header is written back as it was read, so the next id at Slot05 is kept; only
            ' the counts below change.
            Dim header() As Byte = New Byte(layout.RecordSize - 1) {}
            Array.Copy(byRecords, header, header.Length)
            ' The header goes back at write offset 1, then each kept entry is appended, and the
            ' kept count follows at Slot01 + 1 and Slot03 + 1. Example: 4 kept gives bytes 4 and
            ' 0.
            BinaryFileCodec.WriteBinaryFile(header, Path.GetDirectoryName(fullPath) & StringResources.LookupString(1014484744), StringResources.LookupString(1014497045), 1, False)
            For i As Integer = 0 To kept.Length - 1
                BinaryFileCodec.WriteBinaryFile(BinaryFileCodec.BuildExtendedRecord(kept(i)), Path.GetDirectoryName(fullPath) & StringResources.LookupString(1014484744), StringResources.LookupString(1014497045), 0, True)
            Next
            Dim countBytes() As Byte = New Byte(1) {}
            countBytes(0) = Convert.ToByte(kept.Length And 255)
            countBytes(1) = Convert.ToByte((kept.Length And 65280) >> 8)
            BinaryFileCodec.WriteBinaryFile(countBytes, Path.GetDirectoryName(fullPath) & StringResources.LookupString(1014484744), StringResources.LookupString(1014497045), layout.Slot01 + 1, False)
            BinaryFileCodec.WriteBinaryFile(countBytes, Path.GetDirectoryName(fullPath) & StringResources.LookupString(1014484744), StringResources.LookupString(1014497045), layout.Slot03 + 1, False)
        Else
            Try
                Dim masterLayout As New MasterRecordLayout()
                Dim masterRecords() As Byte = BinaryFileCodec.LoadFileBytes(Path.GetDirectoryName(fullPath) & StringResources.LookupString(1014496899))
                ' Master entries follow the header record, so total is their count. The entry file
                ' is counted the same way below, with Code01 as its entry length.
                total = CInt(masterRecords.Length / masterLayout.RecordLength - 1)
                Dim sources() As MasterRecord = New MasterRecord(total - 1) {}
                count = 0
                For i As Integer = 0 To total - 1
                    Dim record As New MasterRecord()
                    record.ReadRecord(masterRecords, i)
                    ' Master and entry records are kept unless their FileNumber equals this security's
                    ' fileNumber.
                    If record.FileNumber <> fileNumber Then
                        sources(count) = record
                        count += 1
                    End If
                Next
                ReDim Preserve sources(count - 1)

                Dim codes As New TrackRecordLayout()
                Dim entryRecords() As Byte = BinaryFileCodec.LoadFileBytes(Path.GetDirectoryName(fullPath) & StringResources.LookupString(1014496244))
                total = CInt(entryRecords.Length / codes.Code01 - 1)
                Dim tracks() As TrackRecord = New TrackRecord(total - 1) {}
                count = 0
                For i As Integer = 0 To total - 1
                    Dim track As New TrackRecord()
                    track.ReadFrom(entryRecords, i)
                    If track.FileNumber <> fileNumber Then
                        tracks(count) = track
                        count += 1
                    End If
                Next
                ReDim Preserve tracks(count - 1)

                ' Both index files are deleted before zeroed header records are written and the
                ' kept entries are appended after them.
                If File.Exists(Path.GetDirectoryName(fullPath) & StringResources.LookupString(1014496899)) Then
                    File.Delete(Path.GetDirectoryName(fullPath) & StringResources.LookupString(1014496899))
                End If
                If File.Exists(Path.GetDirectoryName(fullPath) & StringResources.LookupString(1014496244)) Then
                    File.Delete(Path.GetDirectoryName(fullPath) & StringResources.LookupString(1014496244))
                End If

                Dim blank() As Byte = New Byte(masterLayout.RecordLength - 1) {}
                blank.Initialize()
                BinaryFileCodec.WriteBinaryFile(blank, Path.GetDirectoryName(fullPath) & StringResources.LookupString(1014484744), StringResources.LookupString(1014484709), 1, False)
                blank = New Byte(codes.Code01 - 1) {}
                BinaryFileCodec.WriteBinaryFile(blank, Path.GetDirectoryName(fullPath) & StringResources.LookupString(1014484744), StringResources.LookupString(1014497031), 1, False)

                For i As Integer = 0 To sources.Length - 1
                    BinaryFileCodec.WriteBinaryFile(BinaryFileCodec.BuildMasterRecord(sources(i)), Path.GetDirectoryName(fullPath), StringResources.LookupString(1014484709), 0, True)
                Next
                For i As Integer = 0 To tracks.Length - 1
                    BinaryFileCodec.WriteBinaryFile(BinaryFileCodec.BuildTrackRecord(tracks(i)), Path.GetDirectoryName(fullPath), StringResources.LookupString(1014497031), 0, True)
                Next

                Dim countByte() As Byte = New Byte(0) {}
                ' total here is the entry-file count before filtering, so the byte is that count
                ' minus one. Example: six entries give 5. Convert.ToByte throws when total is 0,
                ' and the Catch wraps that error.
                countByte(0) = Convert.ToByte(total - 1)
                BinaryFileCodec.WriteBinaryFile(countByte, Path.GetDirectoryName(fullPath), StringResources.LookupString(1014484709), 1, False)
                BinaryFileCodec.WriteBinaryFile(countByte, Path.GetDirectoryName(fullPath), StringResources.LookupString(1014497031), 1, False)
            Catch ex As Exception
                Throw New Exception(StringResources.LookupString(1014496131) & ex.ToString())
            End Try
        End If
    End Sub
End Class
