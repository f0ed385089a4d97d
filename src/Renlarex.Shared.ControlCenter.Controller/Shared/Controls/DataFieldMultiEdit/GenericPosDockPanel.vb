Imports System.Windows.Controls

Namespace [Shared].Controls.DataFieldMultiEdit
    ''' <summary>
    ''' Generic DockPanel
    ''' </summary>
    Friend Class GenericPosDockPanel
        Inherits DockPanel
    End Class
End Namespace
