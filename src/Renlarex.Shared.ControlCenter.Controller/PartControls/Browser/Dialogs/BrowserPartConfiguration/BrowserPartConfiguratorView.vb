Imports System.Windows
Imports System.Windows.Controls

Namespace PartControls.Browser.Dialogs.BrowserPartConfiguration

    Partial Friend Class BrowserPartConfiguratorView
        Inherits UserControl

        Implements [Shared].LightBox.ILightboxContent

#Region "Constructor"

        Public Sub New()
            Renlarex.Shared.ControlCenter.Theme.SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)

            ' Dieser Aufruf ist für den Designer erforderlich.
            InitializeComponent()

            ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        End Sub

#End Region

#Region "Event Handlers"

        Private Sub UserControl_Loaded(sender As Object, e As RoutedEventArgs)
            TextBoxTitle.Focus()
        End Sub

        Private Sub TextBox_GotFocus(sender As Object, e As RoutedEventArgs)
            Dim textBox As TextBox = DirectCast(sender, TextBox)

            textBox.SelectAll()
        End Sub

#End Region

#Region "Interface Implementation"

        ''' <summary>
        ''' Shadows UserControl.Content so that the light box receives the view itself as its
        ''' element.
        ''' </summary>
        Public Shadows ReadOnly Property Content As System.Windows.UIElement Implements [Shared].LightBox.ILightboxContent.Content
            Get
                Return Me
            End Get
        End Property

        Public Event CloseLightboxEvent(ByVal sender As Object, ByVal e As EventArgs) Implements [Shared].LightBox.ILightboxContent.CloseLightboxEvent
        Public Event CloseLightboxIfValidEvent(ByVal sender As Object, ByVal e As EventArgs) Implements [Shared].LightBox.ILightboxContent.CloseLightboxIfValidEvent

        ''' <summary>
        ''' Always allows closing; validation is left to the configurator.
        ''' </summary>
        Public Function CanClose() As Boolean Implements [Shared].LightBox.ILightboxContent.CanClose
            Return True
        End Function

#End Region

    End Class

End Namespace
