Namespace PartControls

    ''' <summary>
    ''' The single-row result of a part worker (text and image shown in two lines).
    ''' </summary>
    Public Class TwoLinePartResult
    End Class

End Namespace
