' Classifies a dialog error item as a single field, a macro, a dialog action or a table row.
Namespace [Shared]

    Public Enum DialogErrorItemType
        SingleField
        Macro
        DialogAction
        TableRow
    End Enum

End Namespace
