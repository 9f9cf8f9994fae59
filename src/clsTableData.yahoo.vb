''' <summary>
''' One entry of a fixed-layout byte table. Field positions come from RecordLayout2.
''' </summary>
Friend NotInheritable Class BinaryRecord
    Public Kind As Short
    Public Title As String
    Public Width As Short
    Public Height As Short
    Public Owner As String
    Public IsActive As Boolean
    Public StartDate As Date
    Public EndDate As Date
    Public Marker As String
    Public Level As Short
    Public Label As String
    Public IsStarred As Boolean
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Results are stored in this instance's fields. Records start one RecordLength in, so section
    ''' 0 begins at byte 53 and section 2 at byte 159. Offsets are Short, so bytes past index 32767
    ''' cannot be reached.
    ''' </summary>
    Public Function ReadRecord(ByRef bytes() As Byte, ByRef section As Short) As Object
        Dim barrGuide As New RecordLayout2
        Dim nSect As Short = (section + 1) * barrGuide.RecordLength

        Kind = bytes(CShort(nSect + barrGuide.KindOffset))
        Title = BinaryFileCodec.ReadInt16AtOffset(bytes, CShort(nSect + barrGuide.NameOffset))
        Width = bytes(CShort(nSect + barrGuide.WidthOffset))
        Height = bytes(CShort(nSect + barrGuide.HeightOffset))
        Owner = BinaryFileCodec.ReadPaddedString(bytes, CShort(nSect + barrGuide.OwnerOffset), barrGuide.OwnerCursor)
        ' IsActive and IsStarred test the same byte, so at most one of them is set.
        If bytes(CShort(nSect + barrGuide.FlagOffset)) = &H59 Then
            IsActive = True
        Else
            IsActive = False
        End If
        StartDate = BinaryFileCodec.ReadPackedDate(bytes, CShort(nSect + barrGuide.StartDateOffset))
        EndDate = BinaryFileCodec.ReadPackedDate(bytes, CShort(nSect + barrGuide.EndDateOffset))
        Marker = Chr(bytes(CShort(nSect + barrGuide.MarkerOffset)))
        Level = bytes(CShort(nSect + barrGuide.LevelOffset))
        Label = BinaryFileCodec.ReadPaddedString(bytes, CShort(nSect + barrGuide.LabelOffset), barrGuide.LabelCursor)
        If bytes(CShort(nSect + barrGuide.FlagOffset)) = &H2A Then
            IsStarred = True
        Else
            IsStarred = False
        End If

    End Function

    Public Function Describe() As String
        Dim tmp As String = "Collection_" & Kind & StringResources.LookupString(1014497254)
        Return tmp
    End Function
End Class
