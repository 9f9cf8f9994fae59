Friend NotInheritable Class Sample
    Public Timestamp As Date
    Public ValueA As Single
    Public ValueB As Single
    Public ValueC As Single
    Public ValueD As Single
    Public ValueE As Single
    Public ValueF As Single
    Public ValueG As Single

    ''' <summary>
    ''' The first four values, if below 0.0001 (including zero and negatives), are raised to 0.0001;
    ''' NaN passes through. Because the parameters are ByRef, the caller's variables change too.
    ''' Values go to ValueB through ValueG, and ValueA stays 0.
    ''' </summary>
    Public Sub New(ByRef time As Date, ByRef first As Single, ByRef second As Single, ByRef third As Single, ByRef fourth As Single, ByRef fifth As Single, ByRef sixth As Single)
        If first < 0.0001 Then first = 0.0001F
        If second < 0.0001 Then second = 0.0001F
        If third < 0.0001 Then third = 0.0001F
        If fourth < 0.0001 Then fourth = 0.0001F
        Me.Timestamp = time
        Me.ValueB = first
        Me.ValueC = second
        Me.ValueD = third
        Me.ValueE = fourth
        Me.ValueF = fifth
        Me.ValueG = sixth
    End Sub

    ''' <summary>
    ''' Stores all seven values as given, with no clamping.
    ''' </summary>
    Public Sub New(ByRef time As Date, ByRef first As Single, ByRef second As Single, ByRef third As Single, ByRef fourth As Single, ByRef fifth As Single, ByRef sixth As Single, ByRef seventh As Single)
        Me.Timestamp = time
        Me.ValueA = first
        Me.ValueB = second
        Me.ValueC = third
        Me.ValueD = fourth
        Me.ValueE = fifth
        Me.ValueF = sixth
        Me.ValueG = seventh
    End Sub

    Public Function GetTimestamp() As Date
        Return Me.Timestamp
    End Function

    Public Function GetValueAText() As String
        Return CStr(Me.ValueA)
    End Function

    Public Function GetValueBText() As String
        Return CStr(Me.ValueB)
    End Function

    Public Function GetValueCText() As String
        Return CStr(Me.ValueC)
    End Function

    Public Function GetValueDText() As String
        Return CStr(Me.ValueD)
    End Function

    Public Function GetValueEText() As String
        Return CStr(Me.ValueE)
    End Function

    Public Function GetValueFText() As String
        Return CStr(Me.ValueF)
    End Function

    Public Function GetValueGText() As String
        Return CStr(Me.ValueG)
    End Function
End Class
