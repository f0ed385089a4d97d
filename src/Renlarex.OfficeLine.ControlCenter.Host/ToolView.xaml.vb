' Hosts one UI element in a lightbox and adds ctrl-driven zooming and on-demand Windows
' notifications. Assigned content goes into ContentBorder, and the stored zoom factor is pushed to
' the slider at that moment. The wheel and mouse-down handlers keep the stored factor in step with
' the slider. The first ZoomFactor ever assigned is kept as the reset target.
Imports System.Windows
Imports System.Windows.Input
Imports Renlarex.Shared.ControlCenter
Imports Renlarex.Shared.ControlCenter.Controller.Shared.LightBox

Friend Class ToolView
    Implements ILightboxContent

    Private _windowsNotificationService As Controller.Shared.Controls.WindowsNotificationService

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub UserControl_Loaded(sender As Object, e As RoutedEventArgs)
    End Sub
    Public Property Content As UIElement
        Get
            Return Me.ContentBorder.Child
        End Get
        Set(ByVal value As UIElement)
            Me.ContentBorder.Child = value
            ' Because the stored factor is applied here, a ZoomFactor set before the content
            ' arrives takes effect once content is assigned.
            Me.ZoomSlider.Value = _zoomFactor
        End Set
    End Property

    Private Sub UserControl_Unloaded(sender As Object, e As RoutedEventArgs)
        Me.ContentBorder = Nothing
        Me.ControlCenterGrid = Nothing
    End Sub

#Region "Zooming on ctrl + mouseWheel or on ctrl + click"

    Private _zoomFactor As Single = 1F
    ''' <summary>
    ''' -1 means ZoomFactor has never been assigned, and a reset then falls back to 1.
    ''' </summary>
    Private _zoomFactorOriginal As Single = -1

    Public Property ZoomFactor As Single
        Get
            Return _zoomFactor
        End Get
        Set(value As Single)
            ' Only the first value ever assigned becomes the reset target. For example, assigning
            ' 1.5 and then 2 leaves the original at 1.5 and the current factor at 2.
            If _zoomFactorOriginal = -1 Then
                _zoomFactorOriginal = value
            End If

            _zoomFactor = value
        End Set
    End Property

    Private Sub UserControl_PreviewMouseWheel(sender As Object, e As MouseWheelEventArgs)
        MyBase.OnPreviewMouseWheel(e)

        SharedFunctions.ZoomByUser( ZoomSlider, e)
        ' The slider is read back after SharedFunctions.ZoomByUser, so the field matches it and a
        ' later Content assignment reapplies the user's zoom.
        _zoomFactor = CSng(Me.ZoomSlider.Value)

    End Sub

    Private Sub UserControl_PreviewMouseDown(sender As Object, e As MouseButtonEventArgs)
        MyBase.OnPreviewMouseDown(e)

        ' The reset returns to the first factor assigned through ZoomFactor, or to 1 when none was
        ' assigned.
        If SharedFunctions.ShouldZoomResetByUser(Me.ZoomSlider, e) Then
            ' The field and the slider are both set; the slider value is what
            ' rescales the view.
            Dim resetFactor As Single = If(_zoomFactorOriginal = -1, 1F, _zoomFactorOriginal)
            _zoomFactor = resetFactor
            Me.ZoomSlider.Value = resetFactor
        End If

    End Sub

#End Region

    Public Sub ShowWindowsNotification(text As String)
        Me.GetWindowsNotificationService().ViewModel.ShowTextOnly(text)
    End Sub
    Protected Function GetWindowsNotificationService() As Controller.Shared.Controls.WindowsNotificationService

        ' The service is created and added to ControlCenterGrid only on the first call. Later
        ' calls reuse that instance, so the grid never gets a second notification control.
        If _windowsNotificationService Is Nothing Then
            _windowsNotificationService = New Controller.Shared.Controls.WindowsNotificationService
            Me.ControlCenterGrid.Children.Add(_windowsNotificationService)
        End If

        Return _windowsNotificationService

    End Function

#Region "ILightboxContent"

    Private ReadOnly Property ILightboxContent_Content As UIElement Implements ILightboxContent.Content
        Get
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
