Namespace PartControls.List.View

    ''' <summary>
    ''' Where the drop marker of a dragged row is drawn: above, on or below the target row.
    ''' </summary>
    Friend Enum AdornerPositionEnum As Integer
        Top = 0
        Item = 1
        Bottom = 2
    End Enum

End Namespace
