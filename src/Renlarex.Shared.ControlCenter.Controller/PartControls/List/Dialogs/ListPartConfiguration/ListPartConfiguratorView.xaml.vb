' Code-behind that lets the dialog view act as light box content: it returns itself as the
' content, always allows closing, and declares the two close events the interface requires.
' Nothing in this class raises them; closing is driven by the configurator.
Imports Renlarex.Shared.ControlCenter.Controller.Shared

Namespace PartControls.List.Dialogs.ListPartConfiguration

    Partial Friend Class ListPartConfiguratorView
        Implements LightBox.ILightboxContent

        Public Sub New()
            Me.InitializeComponent()
        End Sub

        Public ReadOnly Property Content As System.Windows.UIElement Implements LightBox.ILightboxContent.Content
            Get
                Return Me
            End Get
        End Property

        Public Event CloseLightboxEvent As LightBox.ILightboxContent.CloseLightboxEventEventHandler Implements LightBox.ILightboxContent.CloseLightboxEvent
        Public Event CloseLightboxIfValidEvent As LightBox.ILightboxContent.CloseLightboxIfValidEventEventHandler Implements LightBox.ILightboxContent.CloseLightboxIfValidEvent

        Public Function CanClose() As Boolean Implements LightBox.ILightboxContent.CanClose
            Return True
        End Function

    End Class

End Namespace
