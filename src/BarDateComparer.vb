''' <summary>
''' compares samples by date; for one sort key equal dates are ordered by value
''' </summary>
Friend NotInheritable Class BarDateComparer
    Implements System.Collections.IComparer

    Private mvSortBy As String
    Public Sub New(ByVal sortBy As String)
        mvSortBy = sortBy
    End Sub

    ''' <summary>
    ''' Casts both arguments to Sample, so any other type throws InvalidCastException. The order is
    ''' ascending by Timestamp.
    ''' </summary>
    Public Function Compare(ByVal o1 As Object, ByVal o2 As Object) As Integer Implements IComparer.Compare
        Dim sp As Sample
        sp = o1

        Dim sp1 As Sample
        sp1 = o2

        ' Only for the looked-up sort key are equal timestamps ordered by BarTime as Decimal. For
        ' any other key, equal timestamps compare as 0.
        If mvSortBy = StringResources.LookupString(1014497004) Then
            If DateTime.Compare(sp.Timestamp, sp1.Timestamp) = 0 Then
                Return Decimal.Compare(CDec(sp.BarTime), CDec(sp1.BarTime))
            Else
                Return DateTime.Compare(sp.Timestamp, sp1.Timestamp)
            End If
        Else
            Return DateTime.Compare(sp.Timestamp, sp1.Timestamp)
        End If
    End Function


End Class
