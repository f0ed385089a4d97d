' Scroll targets for the multi-edit control, where the default None requests no scrolling.
Namespace [Shared].Controls.DataFieldMultiEdit

    Friend Enum MdeScrollPosition
        None
        Top
        Bottom
        Index
        NewItem
    End Enum
End Namespace
