''' <summary>
''' Declares an assembly-only, non-inheritable class whose public constructor does nothing and which
''' holds no state.
''' </summary>
Friend NotInheritable Class Placeholder

    Public Sub New()
    End Sub
End Class
