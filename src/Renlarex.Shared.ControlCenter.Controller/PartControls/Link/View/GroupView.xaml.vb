' Container view for the ungrouped links and the list of group views; it applies the theme before
' loading its markup.
Imports System.Windows.Controls
Imports Renlarex.Shared.ControlCenter.Theme.SilverGreen

Namespace PartControls.Link.View
    Partial Class GroupView
        Inherits UserControl

        Public Sub New()
            Call Global.Renlarex.Shared.ControlCenter.Theme.SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)
            InitializeComponent()
        End Sub

    End Class

End Namespace
