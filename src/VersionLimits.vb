''' <summary>
''' Holds seven Short limits whose values are chosen by the version number passed to the
''' constructor.
''' </summary>
Friend NotInheritable Class VersionLimits

	Public FirstLimit As Short
	Public SecondLimit As Short
	Public ThirdLimit As Short
	Public FourthLimit As Short
	Public FifthLimit As Short
	Public SixthLimit As Short
	Public SeventhLimit As Short

	''' <summary>
	''' Version: 9 / 10
	''' </summary>
	Public Sub New(version As Integer)
		' Versions 9 and 10 differ only in FirstLimit (128 versus 140), and any other version
		' leaves all seven limits at 0.
		If version = 9 Then
			FirstLimit = 128
			SecondLimit = 12
			ThirdLimit = 17
			FourthLimit = 58
			FifthLimit = 9
			SixthLimit = 73
			SeventhLimit = 7
		ElseIf version = 10 Then
			FirstLimit = 140
			SecondLimit = 12
			ThirdLimit = 17
			FourthLimit = 58
			FifthLimit = 9
			SixthLimit = 73
			SeventhLimit = 7
		End If
	End Sub

End Class
