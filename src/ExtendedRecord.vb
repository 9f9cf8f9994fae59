''' <summary>
''' Decodes one fixed-size record from a byte buffer into public fields, using offsets from
''' ExtendedRecordLayout. ReadRecord must run first; it fills the number, flags, dates, period,
''' symbol and security name through the private helpers, and Summarize then wraps the file number
''' in two looked-up strings.
''' </summary>
Friend NotInheritable Class ExtendedRecord
    Public FileNumber As Short
    Public Label As String
    Public DataRecordLength As Short
    Public ColumnCount As Short
    Public SecurityName As String
    Public IsDeleted As Boolean
    Public Notes As String
    Public AccessedOn As Date
    Public CreatedOn As Date
    Public ModifiedOn As Date
    Public Period As String
    Public Revision As Short
    Public Symbol As String
    Public IsActive As Boolean
    Public ColumnFlags As ByteFlags

    Public Function ReadRecord(ByRef data() As Byte, ByRef recordIndex As Short) As Object
        Dim length As Integer
        Dim offset As Long

        Dim layout As New ExtendedRecordLayout
        ' Index 0 starts at byte 150, one record size in, so the first block of the buffer is
        ' skipped.
        offset = (recordIndex + 1) * layout.RecordSize
        Me.FileNumber = CShort(BinaryFileCodec.ReadInt16AtOffset(data, offset + layout.FileNumberOffset))
        ColumnFlags = New ByteFlags(data(CInt(offset + layout.ColumnFlagsOffset)))
        ' These two are fixed constants, not read from the buffer.
        DataRecordLength = 28
        ColumnCount = 7
        CreatedOn = BinaryFileCodec.ReadDateFromBytes(data, CInt(offset + layout.CreatedOffset))
        ModifiedOn = BinaryFileCodec.ReadDateFromBytes(data, CInt(offset + layout.ModifiedOffset))
        Period = Me.getCode(data, CInt(offset + layout.PeriodOffset))
        Symbol = Me.getString(data, CInt(offset + layout.SymbolOffset), layout.SymbolLength)

        length = Me.FindNullTerminator(data, CInt(offset + layout.SecurityNameOffset), layout.SecurityNameLength)
        ' A zero byte at position 12 of the name field keeps 12 characters; with no zero the
        ' length is 45 and the text is kept whole.
        If length < 45 Then
            SecurityName = BinaryFileCodec.ReadPaddedString(data, CInt(offset + layout.SecurityNameOffset), layout.SecurityNameLength)
            SecurityName = SecurityName.Substring(0, length)
        Else
            SecurityName = BinaryFileCodec.ReadPaddedString(data, CInt(offset + layout.SecurityNameOffset), layout.SecurityNameLength)
        End If

        ' Results live only in the fields; the return value is always Nothing.
        Return Nothing
    End Function


    Public Function Summarize() As String
        Dim sInfo As String

        sInfo = StringResources.LookupString(1014484558) & CInt(Me.FileNumber) & StringResources.LookupString(1014448473)
        Return sInfo

    End Function

    ''' <summary>
    ''' Keeps the bytes up to the first zero, ignores the rest of the field, then trims surrounding
    ''' spaces.
    ''' </summary>
    Private Function getString(ByRef data() As Byte, ByRef i As Integer, ByRef nLen As Integer) As String
        Dim j As Integer
        Dim bHit As Boolean
        Dim str As String
        Dim str0 As String

        str = String.Empty
        bHit = False
        For j = 0 To nLen - 1
            If data(i + j) = 0 Then
                bHit = True
            End If
            If bHit = False Then str = str + Chr(data(i + j))
        Next

        str0 = Trim(str)

        Return str0

    End Function


    Private Function getCode(ByRef data() As Byte, ByRef i As Integer) As String
        Dim temp As String
        temp = Chr(data(i))
        Return temp
    End Function


    ''' <summary>
    ''' Gives the index of the first zero byte, or maxLength when none occurs within the field.
    ''' </summary>
    Friend Function FindNullTerminator(data As Byte(), start As Integer, ByRef maxLength As Integer) As Integer
        Dim i As Integer

        For i = 0 To maxLength - 1
            If (data(start + i) = 0) Then
                Return i
            End If
        Next
        Return i
    End Function


End Class
