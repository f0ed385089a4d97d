Namespace [Shared]
''' <summary>
''' Serves as event identifier in DataControl events to view
''' </summary>
Friend Enum DataFieldToViewEnum
    ''' <summary>
    ''' Values are implicit from 0, so reordering changes every later member's number.
    ''' </summary>
    SetKeyboardFocus

    UpdateSourceValue

    UncommittedValue

    MoveKeyboardFocus
End Enum

End Namespace
