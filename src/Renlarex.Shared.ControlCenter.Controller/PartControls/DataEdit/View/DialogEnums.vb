Namespace PartControls.DataEdit.View

    ''' <summary>
    ''' The state of a data edit dialog: reading, editing or creating a record, or arranging its layout.
    ''' </summary>
    Public Enum DialogState
        Read
        Edit
        Create
        Layout
    End Enum

    ''' <summary>
    ''' How a data edit dialog was opened: on its own, as a child that saves with its parent, or as a
    ''' child that saves by itself.
    ''' </summary>
    Public Enum DialogOpenMode
        Standalone
        DependentChild
        IndependentChild
    End Enum

    ''' <summary>
    ''' What a save of a data edit dialog did.
    ''' </summary>
    Public Enum SaveActionDoneEnum
        None
        Insert
        Update
    End Enum

End Namespace
