''' <summary>
''' indexes of the tree and picture icons in the main form's icon list
''' </summary>
Friend NotInheritable Class IconIndexes

    Friend CustomActive As Integer
    Friend CustomInactive As Integer
    Friend StandardActive As Integer
    Friend StandardInactive As Integer
    Friend Pending As Integer

    ''' <summary>
    ''' The folder icons are the first four images of the list (standard active and inactive,
    ''' then custom active and inactive); the pending icon is its last image.
    ''' </summary>
    Friend Sub New(ByVal list As ImageList)
        StandardActive = 0
        StandardInactive = 1
        CustomActive = 2
        CustomInactive = 3
        Pending = list.Images.Count - 1
    End Sub

End Class
