Friend NotInheritable Class ByteFlags
    Public HasBit7 As Boolean
    Public HasBit6 As Boolean
    Public HasBit5 As Boolean
    Public HasBit4 As Boolean
    Public HasBit3 As Boolean

    Public Sub New(ByRef value As Byte)
        Decode(value)
    End Sub

    ''' <summary>
    ''' Only bits 7 to 3 are decoded; bits 2 to 0 are ignored. For example, 168 (128 + 32 + 8) sets
    ''' HasBit7, HasBit5 and HasBit3.
    ''' </summary>
    Private Sub Decode(ByRef value As Byte)
        If (value And 128) = 128 Then
            Me.HasBit7 = True
        Else
            Me.HasBit7 = False
        End If
        If (value And 64) = 64 Then
            Me.HasBit6 = True
        Else
            Me.HasBit6 = False
        End If
        If (value And 32) = 32 Then
            Me.HasBit5 = True
        Else
            Me.HasBit5 = False
        End If
        If (value And 16) = 16 Then
            Me.HasBit4 = True
        Else
            Me.HasBit4 = False
        End If
        If (value And 8) = 8 Then
            Me.HasBit3 = True
        Else
            Me.HasBit3 = False
        End If
    End Sub
End Class
