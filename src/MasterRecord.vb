''' <summary>
''' One entry of a fixed-layout byte table. Field positions come from MasterRecordLayout.
''' </summary>
Friend NotInheritable Class MasterRecord
    ''' <summary>
    ''' Filled only by ReadRecord; the constructor leaves every field at its default.
    ''' </summary>
    Public FileNumber As Short
    Public Title As String
    Public DataRecordLength As Short
    Public ColumnCount As Short
    Public SecurityName As String
    Public IsActive As Boolean
    Public StartDate As Date
    Public EndDate As Date
    Public Period As String
    Public Level As Short
    Public Symbol As String
    Public IsStarred As Boolean
    Public Sub New()

    End Sub

    Public Function ReadRecord(ByRef bytes() As Byte, ByRef section As Short) As Object
        Dim barrGuide As New MasterRecordLayout
        ' Record n starts at (n + 1) * 53, so the first 53 bytes are skipped: section 0 reads
        ' bytes 53 to 105, and section 2 starts at 159, putting its flag at byte 183. The offsets
        ' are Short sums, so reaching past byte 32767 throws an overflow.
        Dim nSect As Short = (section + 1) * barrGuide.RecordLength

        FileNumber = bytes(CShort(nSect + barrGuide.FileNumberOffset))
        Title = BinaryFileCodec.ReadInt16AtOffset(bytes, CShort(nSect + barrGuide.TitleOffset))
        DataRecordLength = bytes(CShort(nSect + barrGuide.DataRecordLengthOffset))
        ColumnCount = bytes(CShort(nSect + barrGuide.ColumnCountOffset))
        SecurityName = BinaryFileCodec.ReadPaddedString(bytes, CShort(nSect + barrGuide.SecurityNameOffset), barrGuide.SecurityNameLength)
        ' The one flag byte sets at most one of IsActive ('Y', &H59) and IsStarred ('*', &H2A);
        ' any other value leaves both False.
        If bytes(CShort(nSect + barrGuide.FlagOffset)) = &H59 Then
            IsActive = True
        Else
            IsActive = False
        End If
        StartDate = BinaryFileCodec.ReadPackedDate(bytes, CShort(nSect + barrGuide.StartDateOffset))
        EndDate = BinaryFileCodec.ReadPackedDate(bytes, CShort(nSect + barrGuide.EndDateOffset))
        Period = Chr(bytes(CShort(nSect + barrGuide.PeriodOffset)))
        Level = bytes(CShort(nSect + barrGuide.LevelOffset))
        Symbol = BinaryFileCodec.ReadPaddedString(bytes, CShort(nSect + barrGuide.SymbolOffset), barrGuide.SymbolLength)
        If bytes(CShort(nSect + barrGuide.FlagOffset)) = &H2A Then
            IsStarred = True
        Else
            IsStarred = False
        End If

    End Function

    Public Function Describe() As String
        ' Starts with the same Collection_ prefix that RecordIo checks when picking a new file
        ' number.
        Dim tmp As String = "Collection_" & FileNumber & StringResources.LookupString(1014497254)
        Return tmp
    End Function
End Class
