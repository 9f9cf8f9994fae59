''' <summary>
''' Collects string items together with an offset, a count and an active flag that starts as False.
''' </summary>
Friend NotInheritable Class ItemBatch

	Public Offset As Long
	Public Count As Integer
	Public Items As List(Of String)
	Public IsActive As Boolean

	Public Sub New()
		Items = New List(Of String)
		IsActive = False
	End Sub

	Public Sub Add(item As String)
		Items.Add(item)
	End Sub

	Friend Sub Reset()
		Offset = 0
		Count = 0
		Items.Clear()
		' After Reset, the list holds exactly one entry: the looked-up string.
		Add(StringResources.LookupString(1014453219))
	End Sub


End Class
