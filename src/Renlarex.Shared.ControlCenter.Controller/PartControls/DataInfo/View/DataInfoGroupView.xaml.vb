' Group view control that applies the SilverGreen control center theme before loading its XAML
' content.
Imports System.Windows.Controls
Imports Renlarex.Shared.ControlCenter.Theme.SilverGreen

Namespace PartControls.DataInfo.View
    Public Partial Class DataInfoGroupView
        Inherits UserControl

        Public Sub New()
            Theme.SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)
            InitializeComponent()
        End Sub
    End Class
End Namespace
