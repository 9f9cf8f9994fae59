Imports System.IO

Public Class BinaryFileCodecTests

    ' The readers skip one record-length header, so each built record is put behind one.
    Private Shared Function BehindHeader(record As Byte()) As Byte()
        Dim data(record.Length * 2 - 1) As Byte
        Array.Copy(record, 0, data, record.Length, record.Length)
        Return data
    End Function

    <Fact>
    Public Sub MbfSingleRoundTripsAndZeroBytesReadAsZero()
        Assert.Equal(12.5F, BinaryFileCodec.ReadMbfSingle(BinaryFileCodec.EncodeMbfSingle(12.5F), 0))
        Assert.Equal(-0.5F, BinaryFileCodec.ReadMbfSingle(BinaryFileCodec.EncodeMbfSingle(-0.5F), 0))
        Assert.Equal(0.0F, BinaryFileCodec.ReadMbfSingle(New Byte() {0, 0, 0, 0}, 0))
    End Sub

    <Fact>
    Public Sub PackedDatesRoundTripInEachForm()
        Dim day As New Date(2015, 3, 24)
        Assert.Equal(day, BinaryFileCodec.ReadPackedDate(BinaryFileCodec.EncodeMbfDate(day), 0))
        Assert.Equal(day, BinaryFileCodec.DateFromFloat(BinaryFileCodec.ReadSingle(BinaryFileCodec.EncodeSingleDate(day), 0)))
        Assert.Equal(day, BinaryFileCodec.ReadDateFromBytes(BinaryFileCodec.EncodeYyyymmdd(day), 0))
        Assert.Equal(New Date(1899, 12, 31), BinaryFileCodec.DateFromPackedFloat(-8769.0F))
    End Sub

    <Fact>
    Public Sub ImpossiblePackedDateThrows()
        Assert.ThrowsAny(Of Exception)(Function() BinaryFileCodec.DateFromPackedFloat(0.0F))
        Assert.ThrowsAny(Of Exception)(Function() BinaryFileCodec.DateFromFloat(1151399.0F))
    End Sub

    <Fact>
    Public Sub SourceRecordReadsBack()
        Dim written As New BinaryRecord With {.Kind = 7, .Title = "25856", .Width = 28, .Height = 7,
            .Owner = "Owner name longer than sixteen", .StartDate = New Date(2001, 2, 3), .EndDate = New Date(2019, 12, 31),
            .Marker = "D", .Level = 0, .Label = "TICK"}
        Dim read As New BinaryRecord
        read.ReadRecord(BehindHeader(BinaryFileCodec.BuildSourceRecord(written)), 0)
        Assert.Equal(7S, read.Kind)
        Assert.Equal(28S, read.Width)
        Assert.Equal(7S, read.Height)
        Assert.Equal("Owner name longe", read.Owner)
        Assert.Equal(written.StartDate, read.StartDate)
        Assert.Equal(written.EndDate, read.EndDate)
        Assert.Equal("D", read.Marker)
        Assert.Equal("TICK", read.Label)
        Assert.False(read.IsStarred)
    End Sub

    <Fact>
    Public Sub TrackRecordReadsBackWithTheLongTitle()
        Dim written As New TrackRecord With {.Number = 66, .Kind = 3, .Flags = 7, .Description = "TICK",
            .Title = "A title longer than the sixteen-byte short field", .Code = "D",
            .StartDate = New Date(2001, 2, 3), .EndDate = New Date(2019, 12, 31), .ModifiedDate = New Date(2020, 1, 2)}
        Dim read As New TrackRecord
        read.ReadFrom(BehindHeader(BinaryFileCodec.BuildLargeRecord(written)), 0)
        Assert.Equal(66S, read.Number)
        Assert.Equal(3S, read.Kind)
        Assert.Equal(7S, read.Flags)
        Assert.Equal("TICK", read.Description)
        Assert.Equal(written.Title, read.Title)
        Assert.Equal("D", read.Code)
        Assert.Equal(written.StartDate, read.StartDate)
        Assert.Equal(written.EndDate, read.EndDate)
        Assert.Equal(written.ModifiedDate, read.ModifiedDate)
        Assert.False(read.Attributes.HasTime)
        Assert.True(read.Attributes.HasAmount And read.Attributes.HasLow)
    End Sub

    <Fact>
    Public Sub SettingsRecordReadsBackAndCutsTheBodyAtAZeroByte()
        Dim written As New SettingsRecord With {.RecordId = 300, .Author = "TICK", .Body = "Some name",
            .Title = "D", .CreatedOn = New Date(2001, 2, 3), .ModifiedOn = New Date(2019, 12, 31)}
        Dim read As New SettingsRecord
        read.ReadRecord(BehindHeader(BinaryFileCodec.BuildMediumRecord(written)), 0)
        Assert.Equal(300S, read.RecordId)
        Assert.Equal("TICK", read.Author)
        Assert.Equal("Some name", read.Body)
        Assert.Equal("D", read.Title)
        Assert.Equal(written.CreatedOn, read.CreatedOn)
        Assert.Equal(written.ModifiedOn, read.ModifiedOn)
    End Sub

    <Fact>
    Public Sub CreateNewFileReportsTheFileItMade()
        Dim name As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Try
            Assert.True(BinaryFileCodec.CreateNewFile(name, ".dat"))
            Assert.True(File.Exists(name & ".dat"))
        Finally
            File.Delete(name & ".dat")
        End Try
    End Sub
End Class
