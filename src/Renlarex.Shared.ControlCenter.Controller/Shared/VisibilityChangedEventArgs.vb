' Carries one Boolean flag that stays False unless the raiser assigns it.
Namespace [Shared]
Friend Class VisibilityChangedEventArgs
    Inherits EventArgs

#Region "Fields"

    Public IsUpdatedFromRepresentationInfo As Boolean

#End Region

End Class

End Namespace
