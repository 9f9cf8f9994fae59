Imports System.IO

''' <summary>
''' Round-trips values and whole records through BinaryFileCodec's encoders and readers: MBF
''' singles, the packed date forms, and the master, track and extended records. Each record is built
''' to bytes, placed behind a zero header, and parsed by a fresh instance. The tests check which
''' fields survive in full and which are cut. They also check that impossible packed dates throw and
''' that CreateNewFile makes the file it reports.
''' </summary>
Public Class BinaryFileCodecTests

    ' The readers skip one record-length header, so each built record is put behind one.
    Private Shared Function BehindHeader(record As Byte()) As Byte()
        ' The array is twice the record's length, with the record copied into the second half. A
        ' 30-byte record thus gives 60 bytes, of which bytes 30 to 59 hold it and the rest stay
        ' zero.
        Dim data(record.Length * 2 - 1) As Byte
        Array.Copy(record, 0, data, record.Length, record.Length)
        Return data
    End Function

    <Fact>
    Public Sub MbfSingleRoundTripsAndZeroBytesReadAsZero()
        ' 12.5 and -0.5 are exact binary fractions, so strict equality is expected after the round
        ' trip.
        Assert.Equal(12.5F, BinaryFileCodec.ReadMbfSingle(BinaryFileCodec.EncodeMbfSingle(12.5F), 0))
        Assert.Equal(-0.5F, BinaryFileCodec.ReadMbfSingle(BinaryFileCodec.EncodeMbfSingle(-0.5F), 0))
        Assert.Equal(0.0F, BinaryFileCodec.ReadMbfSingle(New Byte() {0, 0, 0, 0}, 0))
    End Sub

    <Fact>
    Public Sub PackedDatesRoundTripInEachForm()
        Dim day As New Date(2015, 3, 24)
        ' Each encoder is paired with its own reader. The plain single form goes through
        ' ReadSingle and then DateFromFloat.
        Assert.Equal(day, BinaryFileCodec.ReadPackedDate(BinaryFileCodec.EncodeMbfDate(day), 0))
        Assert.Equal(day, BinaryFileCodec.DateFromFloat(BinaryFileCodec.ReadSingle(BinaryFileCodec.EncodeSingleDate(day), 0)))
        Assert.Equal(day, BinaryFileCodec.ReadDateFromBytes(BinaryFileCodec.EncodeYyyymmdd(day), 0))
        Assert.Equal(New Date(1899, 12, 31), BinaryFileCodec.DateFromPackedFloat(-8769.0F))
    End Sub

    <Fact>
    Public Sub ImpossiblePackedDateThrows()
        ' These packed values name no real date, and the conversion throws rather than returning a
        ' default. ThrowsAny accepts any exception type.
        Assert.ThrowsAny(Of Exception)(Function() BinaryFileCodec.DateFromPackedFloat(0.0F))
        Assert.ThrowsAny(Of Exception)(Function() BinaryFileCodec.DateFromFloat(1151399.0F))
    End Sub

    <Fact>
    Public Sub MasterRecordReadsBack()
        ' The name is longer than 16 characters to show the master record truncating it.
        Dim written As New MasterRecord With {.FileNumber = 7, .Title = "25856", .DataRecordLength = 28, .ColumnCount = 7,
            .SecurityName = "A name longer than sixteen", .StartDate = New Date(2001, 2, 3), .EndDate = New Date(2019, 12, 31),
            .Period = "D", .Level = 0, .Symbol = "TICK"}
        Dim read As New MasterRecord
        read.ReadRecord(BehindHeader(BinaryFileCodec.BuildMasterRecord(written)), 0)
        Assert.Equal(7S, read.FileNumber)
        Assert.Equal(28S, read.DataRecordLength)
        Assert.Equal(7S, read.ColumnCount)
        ' The master record keeps only 16 characters of the name, so the read-back is its first
        ' 16.
        Assert.Equal("A name longer th", read.SecurityName)
        Assert.Equal(written.StartDate, read.StartDate)
        Assert.Equal(written.EndDate, read.EndDate)
        Assert.Equal("D", read.Period)
        Assert.Equal("TICK", read.Symbol)
        ' IsStarred was not set when written, so it reads back False.
        Assert.False(read.IsStarred)
    End Sub

    <Fact>
    Public Sub TrackRecordReadsBackWithTheLongName()
        Dim written As New TrackRecord With {.Number = 66, .FileNumber = 3, .ColumnCount = 7, .Symbol = "TICK",
            .SecurityName = "A title longer than the sixteen-byte short field", .Period = "D",
            .StartDate = New Date(2001, 2, 3), .EndDate = New Date(2019, 12, 31), .ModifiedDate = New Date(2020, 1, 2)}
        Dim read As New TrackRecord
        read.ReadFrom(BehindHeader(BinaryFileCodec.BuildTrackRecord(written)), 0)
        Assert.Equal(66S, read.Number)
        Assert.Equal(3S, read.FileNumber)
        Assert.Equal(7S, read.ColumnCount)
        Assert.Equal("TICK", read.Symbol)
        ' Unlike the master record, the track record gives back the whole long name.
        Assert.Equal(written.SecurityName, read.SecurityName)
        Assert.Equal("D", read.Period)
        Assert.Equal(written.StartDate, read.StartDate)
        Assert.Equal(written.EndDate, read.EndDate)
        Assert.Equal(written.ModifiedDate, read.ModifiedDate)
        ' ColumnFlags was never set on the written record, yet the built bytes read back with
        ' amount and low but without time.
        Assert.False(read.ColumnFlags.HasTime)
        Assert.True(read.ColumnFlags.HasAmount And read.ColumnFlags.HasLow)
    End Sub

    <Fact>
    Public Sub ExtendedRecordReadsBackAndCutsTheSecurityNameAtAZeroByte()
        ' 300 does not fit in one byte, so reading it back shows the file number field holds at
        ' least two bytes.
        Dim written As New ExtendedRecord With {.FileNumber = 300, .Symbol = "TICK", .SecurityName = "Some name",
            .Period = "D", .CreatedOn = New Date(2001, 2, 3), .ModifiedOn = New Date(2019, 12, 31)}
        Dim read As New ExtendedRecord
        read.ReadRecord(BehindHeader(BinaryFileCodec.BuildExtendedRecord(written)), 0)
        Assert.Equal(300S, read.FileNumber)
        Assert.Equal("TICK", read.Symbol)
        ' The name is shorter than its field, and reading stops at the first zero byte, so no
        ' padding comes back.
        Assert.Equal("Some name", read.SecurityName)
        Assert.Equal("D", read.Period)
        Assert.Equal(written.CreatedOn, read.CreatedOn)
        Assert.Equal(written.ModifiedOn, read.ModifiedOn)
    End Sub

    <Fact>
    Public Sub CreateNewFileReportsTheFileItMade()
        ' GetRandomFileName gives the base name; CreateNewFile adds the extension passed, so the
        ' checks and cleanup use name & ".dat".
        Dim name As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Try
            Assert.True(BinaryFileCodec.CreateNewFile(name, ".dat"))
            Assert.True(File.Exists(name & ".dat"))
        Finally
            ' File.Delete does nothing when the file is absent, so cleanup is harmless if creation
            ' failed.
            File.Delete(name & ".dat")
        End Try
    End Sub
End Class
