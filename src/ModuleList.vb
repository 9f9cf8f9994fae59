''' <summary>
''' Keeps ConfigSection objects in an array, matched by Key without regard to case through ToUpper.
''' Add ignores a key already present, creates a one-element array on first use and otherwise grows
''' the array by one with ReDim Preserve, so insertion order is kept. Contains and Find scan
''' linearly and return False or Nothing before anything is added; Find returns the first match.
''' </summary>
Friend NotInheritable Class ModuleList
    Friend Items() As ConfigSection
    Public Sub New()

    End Sub
    Friend Sub Add(ByVal NewItem As ConfigSection)
        Try
            If Contains(NewItem.Key) Then Exit Sub
            If Items IsNot Nothing Then
                If Items.Length <> 0 Then
                    ReDim Preserve Items(Items.Length)
                    Items(Items.Length - 1) = NewItem
                Else
                    Items(Items.Length) = NewItem
                End If
            Else
                ReDim Items(0)
                Items(Items.Length - 1) = NewItem
            End If
        Catch ex As Exception
            MessageBox.Show("SymColl.AdSym: Exception!")
        End Try
    End Sub
    Friend Function Contains(ByVal SymbolName As String) As Boolean
        If Items Is Nothing Then Return False
        For iA As Integer = 0 To Items.Length - 1
            If Items(iA).Key.ToUpper = SymbolName.ToUpper Then Return True
        Next iA
        Return False
    End Function
    Friend Function Find(ByVal SymbolName As String) As ConfigSection
        If Items Is Nothing Then Return Nothing
        For iA As Integer = 0 To Items.Length - 1
            If Items(iA).Key.ToUpper = SymbolName.ToUpper Then Return Items(iA)
        Next iA
        Return Nothing
    End Function
End Class
