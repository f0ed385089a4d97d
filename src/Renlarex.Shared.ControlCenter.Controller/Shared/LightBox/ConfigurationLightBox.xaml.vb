' Shows a configuration panel from an ILightboxContent inside a draggable overlay window whose
' bindings come from a ConfigurationLightBoxViewModel. The constructor subscribes to the content's
' two close events, and Window_Closed detaches them again. The view model's accept and abort
' commands set LightBoxResult and call WindowClose. WindowClose blocks an accepted close while the
' ConfiguratorBase reports validation errors. Otherwise it saves and possibly releases an
' IPartControl content, closes the window and raises WindowClosed with the result.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations

Namespace [Shared].LightBox

#Region "ProgressLightBox"

    Public Class ConfigurationLightBox2

        Private Sub UserControl_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        End Sub
        ''' <summary>
        ''' Runs on every activation, not just the first, so keyboard focus goes back into the
        ''' content whenever the window regains focus.
        ''' </summary>
        Private Sub Window_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
            FocusFirst()
        End Sub
        ''' <summary>
        ''' The content's events hold references to this window, so without detaching them a content
        ''' that outlives the window could still call Close or WindowClose on it.
        ''' </summary>
        Private Sub Window_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Closed
            If _lightboxContent IsNot Nothing Then
                RemoveHandler _lightboxContent.CloseLightboxEvent, AddressOf Me.OnCloseProgrammatically
                RemoveHandler _lightboxContent.CloseLightboxIfValidEvent, AddressOf Me.OnCloseProgrammaticallyIfValid
                _lightboxContent = Nothing
            End If
        End Sub

#Region "constructor"

        Private _controlCenterGrid As Windows.Controls.Grid
        Private _lightboxContent As ILightboxContent

        Private _IsOpened As Boolean
        Public Property IsOpened() As Boolean
            Get
                Return _IsOpened
            End Get
            Set(ByVal value As Boolean)
                _IsOpened = value
            End Set
        End Property


        ''' <summary>
        ''' configuration must be Nothing or a ConfiguratorBase, because CType throws
        ''' InvalidCastException otherwise. When it is Nothing, WindowClose never blocks on
        ''' validation.
        ''' </summary>
        Public Sub New(ByVal appInfo As ApplicationContext, ByVal lightboxContent As ILightboxContent, _
                       ByVal title As String, Optional ByVal configuration As Object = Nothing, Optional ByVal withDarkening As Boolean = True, _
                       Optional ByVal messageType As MessageType = MessageType.Information, _
                       Optional ByVal isMessageBox As Boolean = True)
            MyBase.New()

            InitializeComponent()
            Me.ViewModel = New ConfigurationLightBoxViewModel(appInfo, Me)
            ' MessageType is assigned before IsMessageBox because its setter raises no change
            ' notification. The later IsMessageBox setter refreshes IconBrush, IsError and IsInfo,
            ' which depend on both values.
            Me.ViewModel.MessageType = messageType
            Me.ViewModel.Title = title
            Me.ViewModel.WithDarkening = withDarkening
            Me.ViewModel.IsMessageBox = isMessageBox
            Me.ConfiguratorContent.Content = lightboxContent.Content


            AddHandler lightboxContent.CloseLightboxEvent, AddressOf Me.OnCloseProgrammatically
            AddHandler lightboxContent.CloseLightboxIfValidEvent, AddressOf Me.OnCloseProgrammaticallyIfValid
            _lightboxContent = lightboxContent
            If configuration IsNot Nothing Then
                _configuration = CType(configuration, ConfiguratorBase)
            End If

        End Sub

#End Region



        Public Overloads Property ViewModel() As ConfigurationLightBoxViewModel
            Get
                Return CType(Me.DataContext, ConfigurationLightBoxViewModel)
            End Get
            Set(ByVal value As ConfigurationLightBoxViewModel)
                Me.DataContext = value
            End Set
        End Property

        Dim _configuration As ConfiguratorBase

        Public Sub WindowClose()

            ' Only an accepted close is validated. With LightBoxResult True and errors present,
            ' the window stays open, while an abort (False) always goes ahead.
            If ViewModel.LightBoxResult AndAlso _configuration IsNot Nothing Then
                If _configuration.HasValidationErrors Then
                    Return
                End If
            End If
            ' The IsVisible guard makes a second call after closing do nothing, so the content is
            ' not saved or released twice and WindowClosed fires once.
            If Me.IsVisible Then
                Dim info = TryCast(ConfiguratorContent.Content, IPartControl)
                If info IsNot Nothing Then
                    info.SaveConfiguration()
                    ' Content flagged StayInitialized keeps its state. Otherwise it is deactivated
                    ' and released before the window closes.
                    If Not info.StayInitialized Then
                        info.Deactivate()
                        info.Release()
                    End If
                End If

                Me.Close()
                OnWindowClosed()
            End If

        End Sub

        ''' <summary>
        ''' Focusing the presenter itself and then moving to the next element puts keyboard focus on
        ''' the first focusable control inside the content.
        ''' </summary>
        Private Sub FocusFirst()
            ConfiguratorContent.Focus()
            ConfiguratorContent.MoveFocus(New TraversalRequest(FocusNavigationDirection.Next))
        End Sub

        Private _stretch As Boolean
        Public Property Stretch() As Boolean
            Get
                Return _stretch
            End Get
            Set(ByVal value As Boolean)
                _stretch = value

                ' The drag logic needs centered alignment, because opposite Left and Right margins
                ' shift a centered border without resizing it.
                Me.LightBoxBorder.HorizontalAlignment = If(_stretch, Windows.HorizontalAlignment.Stretch, Windows.HorizontalAlignment.Center)
                Me.LightBoxBorder.VerticalAlignment = If(_stretch, Windows.VerticalAlignment.Stretch, Windows.VerticalAlignment.Center)
            End Set
        End Property

        ''' <summary>
        ''' A direct Close skips validation, saving, release and the WindowClosed event.
        ''' OnCloseProgrammaticallyIfValid takes the full WindowClose path instead.
        ''' </summary>
        Private Sub OnCloseProgrammatically(ByVal sender As Object, ByVal e As System.EventArgs)
            Me.Close()
        End Sub
        Private Sub OnCloseProgrammaticallyIfValid(ByVal sender As Object, ByVal e As System.EventArgs)
            WindowClose()
        End Sub
        Event WindowClosed As LightBoxClosedHandler
        Protected Sub OnWindowClosed()
            RaiseEvent WindowClosed(Me, New LightBoxClosedEventArgs(ViewModel.LightBoxResult))
        End Sub

        Private _isDragging As Boolean
        Private _startDragPosition As Point

        Private Sub Border_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
            'Wenn Maus gezogen wuerde
            If _isDragging Then
                Dim currentPosition = e.GetPosition(CType(sender, IInputElement))

                ' Each limit is the gap between the centered border and the grid edge. For
                ' example, an 800-wide grid and a 400-wide border give maxXPosition 200.
                Dim maxYPosition As Double = Me.LightBoxGrid.ActualHeight / 2 - Me.LightBoxBorder.ActualHeight / 2
                Dim maxXPosition As Double = Me.LightBoxGrid.ActualWidth / 2 - Me.LightBoxBorder.ActualWidth / 2

                'Um X richtig Anzupassen
                Dim marginX = New Thickness
                ' The mouse offset since the press is added to the current margin, and Right
                ' mirrors Left so the border moves instead of stretching. For example, Left 0 with
                ' a 50 pixel drag gives Left 50 and Right -50.
                marginX.Left = Me.LightBoxBorder.Margin.Left + currentPosition.X - Me._startDragPosition.X
                marginX.Top = Me.LightBoxBorder.Margin.Top
                marginX.Right = -marginX.Left
                marginX.Bottom = Me.LightBoxBorder.Margin.Bottom
                ' A step that would reach the limit is dropped entirely, not clamped. X and Y are
                ' checked separately, so one axis can move while the other is blocked.
                If Math.Abs(marginX.Left) < maxXPosition AndAlso Math.Abs(marginX.Right) < maxXPosition Then
                    Me.LightBoxBorder.Margin = marginX
                End If

                'um Y richtig anzupassen
                Dim marginY As Thickness = New Thickness
                marginY.Left = Me.LightBoxBorder.Margin.Left
                marginY.Top = Me.LightBoxBorder.Margin.Top + currentPosition.Y - Me._startDragPosition.Y
                marginY.Right = Me.LightBoxBorder.Margin.Right
                marginY.Bottom = -marginY.Top

                If Math.Abs(marginY.Top) < maxYPosition AndAlso Math.Abs(marginY.Bottom) < maxYPosition Then
                    Me.LightBoxBorder.Margin = marginY
                End If
            End If
        End Sub

        Private Sub Border_MouseLeftButtonDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs)

            ' Capturing the mouse keeps MouseMove and MouseLeftButtonUp arriving even when a fast
            ' drag leaves the border.
            CType(sender, Border).CaptureMouse()

            'Aktuelle Mausposition abrufen
            _startDragPosition = e.GetPosition(CType(sender, IInputElement))

            _isDragging = True
        End Sub

        Private Sub Border_MouseLeftButtonUp(ByVal sender As Object, ByVal e As MouseButtonEventArgs)

            CType(sender, Border).ReleaseMouseCapture()
            _isDragging = False
        End Sub

        Private Sub LightBoxGrid_SizeChanged(ByVal sender As Object, ByVal e As SizeChangedEventArgs)
            ' Resetting the margin recenters the box, since offsets that fit the old size could
            ' put it outside the resized grid.
            Me.LightBoxBorder.Margin = New Thickness()
        End Sub
    End Class

#End Region
End Namespace
