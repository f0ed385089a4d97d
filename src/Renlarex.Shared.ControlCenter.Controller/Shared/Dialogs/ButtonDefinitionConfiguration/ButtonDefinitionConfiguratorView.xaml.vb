' Code-behind for a themed user control that serves as lightbox content for configuring button
' definitions. The constructor applies the silver-green theme and then loads the XAML, and the
' lightbox reaches the control through Content and asks CanClose before closing it.
Imports System.Windows
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Dialogs.PartConfiguration
Imports Renlarex.Shared.ControlCenter.Controller.Shared.LightBox

Namespace [Shared].Dialogs.ButtonDefinitionConfiguration

    ''' <summary>
    ''' Interaction logic for ButtonDefinitionConfiguratorView.xaml
    ''' </summary>
    Partial Friend Class ButtonDefinitionConfiguratorView
        Inherits System.Windows.Controls.UserControl
        Implements ILightboxContent

        Public Sub New()
            MyBase.New()

            ' The theme is applied before InitializeComponent, so it is already in place when the
            ' XAML content is built.
            Theme.SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)

            ' This call is required by the designer.
            InitializeComponent()

        End Sub

        Private Sub UserControl_Loaded(sender As Object, e As RoutedEventArgs)
        End Sub

        ''' <summary>
        ''' The control itself is handed to the lightbox as the element to display.
        ''' </summary>
        Public ReadOnly Property Content As UIElement Implements ILightboxContent.Content
            Get
                Return Me
            End Get
        End Property


        Public Event CloseLightboxEvent As ILightboxContent.CloseLightboxEventEventHandler Implements ILightboxContent.CloseLightboxEvent

        Public Event CloseLightboxIfValidEvent As ILightboxContent.CloseLightboxIfValidEventEventHandler Implements ILightboxContent.CloseLightboxIfValidEvent

        ''' <summary>
        ''' Always True, so the lightbox may close this view without checking its state.
        ''' </summary>
        Public Function CanClose() As Boolean Implements ILightboxContent.CanClose
            Return True
        End Function


    End Class


End Namespace
