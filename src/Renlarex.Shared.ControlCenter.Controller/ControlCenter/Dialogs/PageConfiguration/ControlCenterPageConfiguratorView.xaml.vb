' Supplies the page configuration view as lightbox content: it applies the control center theme
' before loading its XAML, returns itself as the content element and focuses the first page title
' box once loaded. CanClose always returns True, so the lightbox is never kept open by this view;
' validation is left to the configurator's OK handling.
Imports Renlarex.Shared.ControlCenter.Controller.Shared.LightBox
Imports System.Windows

Namespace ControlCenter.Dialogs.PageConfiguration

''' <summary>
''' Interaction logic for ControlCenterPageConfiguratorView.xaml
''' </summary>
Friend Partial Class ControlCenterPageConfiguratorView
    Implements ILightboxContent

    Public Sub New()
        Renlarex.Shared.ControlCenter.Theme.SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)

        InitializeComponent()
    End Sub

    Private Sub UserControl_Loaded(sender As Object, e As RoutedEventArgs)
        TextBoxPage1.Focus()
    End Sub

#Region "Implements ILightboxContent"
    Public Shadows ReadOnly Property Content As UIElement Implements ILightboxContent.Content
        Get
            ' The view itself is the element the lightbox displays.
            Return Me
        End Get
    End Property

    Public Event CloseLightboxEvent As ILightboxContent.CloseLightboxEventEventHandler Implements ILightboxContent.CloseLightboxEvent
    Public Event CloseLightboxIfValidEvent As ILightboxContent.CloseLightboxIfValidEventEventHandler Implements ILightboxContent.CloseLightboxIfValidEvent

    Public Function CanClose() As Boolean Implements ILightboxContent.CanClose
        Return True
    End Function
#End Region

End Class

End Namespace
