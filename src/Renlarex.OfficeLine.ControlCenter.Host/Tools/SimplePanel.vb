Imports Renlarex.Shared.ControlCenter.Controller

Namespace Tools
    ''' <summary>
    ''' Frame for one part shown on its own, outside the drag-dock pages (the drill-down window).
    ''' It has no title bar or buttons of its own: the hosting window shows the caption.
    ''' </summary>
    Friend Class SimplePanel
        Inherits ContentControl

        Public Sub New(part As IPartControl)
            Me.Content = part
        End Sub
    End Class
End Namespace
