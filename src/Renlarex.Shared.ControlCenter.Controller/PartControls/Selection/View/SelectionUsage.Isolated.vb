' Names two uses of a selection, unspecific or report, with Unspecific the default value.
Namespace PartControls.Selection.View
    Friend Enum SelectionUsage
        Unspecific
        Report
    End Enum

End Namespace
