' Code-behind for a themed frame that hosts another dialog view inside its DialogContent panel and
' presents the pair as lightbox content. The caller passes the inner view to the constructor, and
' the frame returns itself as Content and always allows closing.
Imports System.Windows
Imports System.Windows.Controls
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.ControlCenter.Controller.Shared.LightBox

Namespace [Shared].Dialogs

    ''' <summary>
    ''' Interaction logic for ConfigurationDialogFrameView.xaml
    ''' </summary>
    Partial Friend Class ConfigurationDialogFrameView
        Inherits System.Windows.Controls.UserControl
        Implements ILightboxContent

        Public Sub New(view As UserControl)
            MyBase.New()
            Theme.SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)

            ' This call is required by the designer.
            InitializeComponent()

            ' The view is added only after InitializeComponent, because DialogContent is created
            ' when the XAML loads.
            DialogContent.Children.Add(view)
        End Sub

        Public ReadOnly Property Content As UIElement Implements ILightboxContent.Content
            Get
                Return Me
            End Get
        End Property


        Public Event CloseLightboxEvent As ILightboxContent.CloseLightboxEventEventHandler Implements ILightboxContent.CloseLightboxEvent

        Public Event CloseLightboxIfValidEvent As ILightboxContent.CloseLightboxIfValidEventEventHandler Implements ILightboxContent.CloseLightboxIfValidEvent

        ''' <summary>
        ''' Always True, and CanClose does not consult the hosted view.
        ''' </summary>
        Public Function CanClose() As Boolean Implements ILightboxContent.CanClose
            Return True
        End Function


    End Class


End Namespace
