Imports System.Windows
Imports System.Windows.Controls
Imports System.Text
Imports Renlarex.Shared.ControlCenter.Controller.Shared.LightBox
Namespace [Shared].Controls
    Partial Friend Class CustomMessageBox
        Implements ILightboxContent

        Public Sub New()
            ' Theme resources are added before InitializeComponent, so lookups made while the XAML
            ' loads can find them.
            Renlarex.Shared.ControlCenter.Theme.SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)
            Me.InitializeComponent()
        End Sub

        Public Property ViewModel As CustomMessageBoxViewModel
            Get
                ' DataContext is the only storage for the model. Any other object type there makes
                ' the cast throw.
                Return DirectCast(Me.DataContext, CustomMessageBoxViewModel)
            End Get
            Set(value As CustomMessageBoxViewModel)
                Me.DataContext = value

                If Me.ViewModel IsNot Nothing Then
                    ' Each assignment of a non-null model adds both handlers again. A model that
                    ' is replaced keeps its subscriptions.
                    AddHandler Me.ViewModel.CloseEvent, AddressOf OnClose
                    AddHandler Me.ViewModel.CloseIfValidEvent, AddressOf OnCloseIfValid
                End If
            End Set
        End Property


        ''' <summary>Handles Close event</summary>
        ''' <param name="sender">   The source of the event. </param>
        Private Sub OnClose(sender As Object)
            RaiseEvent CloseLightboxEvent(Me, New EventArgs)
        End Sub

        Private Sub OnCloseIfValid(sender As Object)
            RaiseEvent CloseLightboxIfValidEvent(Me, New EventArgs)
        End Sub

        ''' <param name="sender">   The source of the event. </param>
        ''' <param name="e">      Routed event information. </param>
        Private Sub CopyToClipboard_Click(sender As Object, e As RoutedEventArgs) Handles CopyToClipboard.Click
            Dim sb As New StringBuilder

            ' Warnings are copied before the message here, one line each, and every part ends with
            ' a line break.
            If Me.ViewModel.HasWarnings Then
                For Each item As DialogErrorItem In Me.ViewModel.Warnings
                    sb.AppendLine(item.ErrorText)
                Next
            End If

            sb.AppendLine(Me.TextBlock1.Text)

            Clipboard.SetText(sb.ToString)
        End Sub

        ''' <summary>
        ''' Copy from SmartMessageBox; When saved via X, the Closed-event is executed
        ''' </summary>
        ''' <param name="sender">Underlying lightbox control</param>
        ''' <param name="e">EventArgs</param>
        Public Sub LBClosed(ByVal sender As Object, ByVal e As LightBoxClosedEventArgs)
            ' A true result skips both the close event and the model notification.
            If Not e.LightBoxResult Then
                Me.OnClose(Nothing)
                Me.ViewModel.Closed()
            End If
        End Sub

#Region "Implementation of ILightboxContent"
        ''' <summary>
        ''' Hosted Control
        ''' </summary>
        Public Shadows ReadOnly Property Content As UIElement Implements ILightboxContent.Content
            Get
                ' The control hosts itself. Shadows only applies when accessed through this type;
                ' a UserControl reference still sees the base Content.
                Return Me
            End Get
        End Property

        ''' <summary>
        ''' Event, triggered to close the underlying Lightbox
        ''' </summary>
        Public Event CloseLightboxEvent As ILightboxContent.CloseLightboxEventEventHandler Implements ILightboxContent.CloseLightboxEvent

        ''' <summary>
        ''' Event, triggered to check the underlying control and close Lightbox
        ''' </summary>
        Public Event CloseLightboxIfValidEvent As ILightboxContent.CloseLightboxIfValidEventEventHandler Implements ILightboxContent.CloseLightboxIfValidEvent

        ''' <returns>
        ''' always true
        ''' </returns>
        Public Function CanClose() As Boolean Implements ILightboxContent.CanClose
            ' No validation, so the lightbox may close at any time.
            Return True
        End Function
#End Region

    End Class
End Namespace
