''' <summary>
''' Refreshes a price history on a background thread and reports progress through an integer state
''' flag. The constructor stores its inputs and creates Worker without starting it, so the caller
''' must start Worker. GetState returns -1 before Run begins, 1 while the refresh and save are
''' running, and 0 once both finish.
''' </summary>
Friend NotInheritable Class AsyncLoader
#Region "Field"
	Private _state As Integer = -1
	Public Worker As Threading.Thread
	Private _history As PriceHistory
	Private _kind As ChartKind
	Friend _result As Integer = -1 '请求返回值
	Private _firstOption As Boolean = False
	Private _secondOption As Boolean = False
#End Region

#Region "Constructors"

	Public Sub New(ByRef history As PriceHistory, kind As ChartKind, firstOption As Boolean, secondOption As Boolean)
		_history = history
		_kind = kind
		_firstOption = firstOption
		_secondOption = secondOption

		Worker = New Threading.Thread(New Threading.ThreadStart(AddressOf Run))

	End Sub

#End Region

#Region "Method"

	Public Function GetState() As Integer
		Return _state
	End Function

	Private Sub Run()
		Threading.Interlocked.Exchange(_state, 1)
		Threading.Interlocked.Exchange(_result, _history.Refresh(_kind, _firstOption, _secondOption))
		' Saving happens before the state is set back to 0, so a caller that polls for 0 also sees
		' the save finished.
		_history.Save(True, String.Empty)
		Threading.Interlocked.Exchange(_state, 0)
	End Sub

	Private Sub ResetResult()
		Threading.Interlocked.Exchange(_state, 1)
		Threading.Interlocked.Exchange(_result, 0)

		Threading.Interlocked.Exchange(_state, 0)
	End Sub

#End Region

End Class
