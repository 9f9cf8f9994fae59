''' <summary>
''' Decodes one fixed-length track record from a byte buffer into public fields, taking every offset
''' and field length from a new TrackRecordLayout's Code members. Strings come from padded text
''' fields, and dates come from stored floats or a date field through BinaryFileCodec.
''' GetDisplayLabel wraps FileNumber in two resource strings.
''' </summary>
Friend NotInheritable Class TrackRecord
    Public Number As Short
    Public FileNumber As Short
    Public Name As String
    Public ColumnCount As Short
    Public SecurityName As String
    Public IsEnabled As Boolean
    Public StartDate As Date
    Public EndDate As Date
    Public ModifiedDate As Date
    Public Period As String
    Public Index As Short
    Public Symbol As String
    Public IsSelected As Boolean
    Public Ratio As Single
    Public Scale As Single
    Public ColumnFlags As ByteFlags

    ''' <summary>
    ''' Record i starts at (i + 1) × Code01, so record 2 begins at 3 × Code01, and each field offset
    ''' is added to that base. No value is returned, so the result is Nothing.
    ''' </summary>
    Public Function ReadFrom(ByRef data() As Byte, ByRef recordIndex As Short) As Object
        Dim codes As New TrackRecordLayout
        Dim longName As String
        Dim offset As Long = (recordIndex + 1) * codes.Code01
        Me.Number = CShort(BinaryFileCodec.ReadPaddedString(data, offset + codes.Code07, codes.Code08))
        ' FileNumber and ColumnCount each come from a single byte, so each ranges from 0 to 255.
        Me.FileNumber = data(offset + codes.Code09)
        Me.ColumnCount = data(offset + codes.Code12)
        Me.ColumnFlags = New ByteFlags(data(offset + codes.Code13))
        ' Only the byte value 42 sets IsSelected; every other value clears it.
        If data(offset + codes.Code16) = 42 Then
            Me.IsSelected = True
        Else
            Me.IsSelected = False
        End If
        Me.Symbol = BinaryFileCodec.ReadPaddedString(data, offset + codes.Code18, codes.Code19)
        longName = BinaryFileCodec.ReadPaddedString(data, offset + codes.Code58, codes.Code59)
        ' A non-empty long name takes precedence; otherwise the shorter name field is used.
        If longName <> String.Empty Then
            Me.SecurityName = longName
        Else
            Me.SecurityName = BinaryFileCodec.ReadPaddedString(data, offset + codes.Code22, codes.Code23)
        End If
        ' Period is the single character whose code is the stored byte.
        Me.Period = Chr(data(offset + codes.Code38))
        Me.StartDate = BinaryFileCodec.DateFromFloat(BinaryFileCodec.ReadSingle(data, offset + codes.Code26))
        Me.EndDate = BinaryFileCodec.DateFromFloat(BinaryFileCodec.ReadSingle(data, offset + codes.Code32))
        Me.ModifiedDate = BinaryFileCodec.ReadDateFromBytes(data, offset + codes.Code45)
        Me.Ratio = BinaryFileCodec.ReadSingle(data, offset + codes.Code41)
        Me.Scale = BinaryFileCodec.ReadSingle(data, offset + codes.Code42)
    End Function

    Public Function GetDisplayLabel() As String
        Dim label As String = StringResources.LookupString(1014484558) + CStr(Me.FileNumber) + StringResources.LookupString(1014497254)
        Return label
    End Function
End Class
