''' <summary>
''' Keeps ConversionJob items in insertion order in an untyped ArrayList, with access and removal by
''' index and a linear search by name. An index outside 0 to GetCount() - 1 makes ArrayList throw.
''' </summary>
Friend NotInheritable Class ItemList
    Private items As ArrayList

    Public Sub New()
        items = New ArrayList()
    End Sub

    Public Function GetItemAt(index As Integer) As ConversionJob
        Return CType(items(index), ConversionJob)
    End Function

    Public Function FindItem(key As String) As ConversionJob
        For i As Integer = 0 To items.Count - 1
            ' Name is resolved late-bound on the stored object, and the first match wins. The loop
            ' returns Nothing when no item matches or the list is empty.
            If items(i).Name = key Then
                Return CType(items(i), ConversionJob)
            End If
        Next
        Return Nothing
    End Function

    Public Function GetCount() As Integer
        Return items.Count
    End Function

    Public Sub Add(ByRef item As ConversionJob)
        items.Add(item)
    End Sub

    Public Sub RemoveAt(index As Integer)
        items.RemoveAt(index)
    End Sub
End Class
