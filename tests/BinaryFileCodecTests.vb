Public Class BinaryFileCodecTests

    <Fact>
    Public Sub MbfSingleRoundTrips()
        Dim bytes As Byte() = BinaryFileCodec.EncodeMbfSingle(12.5F)
        Assert.Equal(12.5F, BinaryFileCodec.ReadMbfSingle(bytes, 0))
    End Sub
End Class
