Namespace PartControls.Link

    ''' <summary>
    ''' A view that shows the links of one link group (buttons, symbols or list).
    ''' </summary>
    Public Interface ILinkPartView
    End Interface

End Namespace
