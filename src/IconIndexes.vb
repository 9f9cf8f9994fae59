''' <summary>
''' indexes of the tree and picture icons in the main form's icon list
''' </summary>
Friend NotInheritable Class IconIndexes

    Friend CustomActive As Integer
    Friend CustomInactive As Integer
    Friend StandardActive As Integer
    Friend StandardInactive As Integer
    Friend Pending As Integer

    Friend Sub New(ByVal list As ImageList)
    End Sub

End Class
