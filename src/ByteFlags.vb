''' <summary>
''' Unpacks one byte into five Boolean presence flags, each taken from a single high bit when the
''' constructor calls Decode.
''' </summary>
Friend NotInheritable Class ByteFlags
    Public HasTime As Boolean
    Public HasAmount As Boolean
    Public HasOpen As Boolean
    Public HasHigh As Boolean
    Public HasLow As Boolean

    ''' <summary>
    ''' Decode only reads the byte, so passing it ByRef never changes the caller's variable.
    ''' </summary>
    Public Sub New(ByRef value As Byte)
        Decode(value)
    End Sub

    ''' <summary>
    ''' Only bits 7 to 3 are decoded; bits 2 to 0 are ignored. For example, 168 (128 + 32 + 8) sets
    ''' HasTime, HasOpen and HasLow.
    ''' </summary>
    Private Sub Decode(ByRef value As Byte)
        ' Each test masks one bit and compares it with the same mask, so the other bits cannot
        ' affect the result.
        If (value And 128) = 128 Then
            Me.HasTime = True
        Else
            Me.HasTime = False
        End If
        If (value And 64) = 64 Then
            Me.HasAmount = True
        Else
            Me.HasAmount = False
        End If
        If (value And 32) = 32 Then
            Me.HasOpen = True
        Else
            Me.HasOpen = False
        End If
        If (value And 16) = 16 Then
            Me.HasHigh = True
        Else
            Me.HasHigh = False
        End If
        ' Bit 3 (value 8) is the lowest bit read, so any byte of 7 or less leaves all five flags
        ' False.
        If (value And 8) = 8 Then
            Me.HasLow = True
        Else
            Me.HasLow = False
        End If
    End Sub
End Class
