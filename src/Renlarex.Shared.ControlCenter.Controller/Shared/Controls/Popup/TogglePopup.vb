Namespace [Shared].Controls.Popup

    ''' <summary>
    ''' The popup opened by a toggle button of a control (failures list, filter settings, data reference
    ''' and multi-value selection lists): a plain WPF popup whose IsOpen the views bind to the toggle.
    ''' </summary>
    Public Class TogglePopup
        Inherits System.Windows.Controls.Primitives.Popup
    End Class

End Namespace
