Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports Renlarex.Core.Logging

Namespace [Shared].LightBox
Partial Public Class ConfigurationLightBox
    Inherits System.Windows.Controls.UserControl

    Private _controlCenterGrid As System.Windows.Controls.Grid
    Private _IsOpened As Boolean
    Private _configuration As ConfiguratorBase
    Private _lightboxContent As ILightboxContent
    Private _stretch As Boolean
    Private _isDragging As Boolean
    Private _startDragPosition As Point

    Public Property IsOpened As Boolean
        Get
            Return Me._IsOpened
        End Get
        Set(value As Boolean)
            Me._IsOpened = value
        End Set
    End Property
    ''' <summary>
    ''' Initializes a new instance of the <see cref="ConfigurationLightBox"/> class.
    ''' </summary>
    ''' <param name="lightboxContent">Content</param>
    ''' <param name="title">The title.</param>
    ''' <param name="configuration">Optional: Konfiguration. Darf bei den states IControlsState und IControlsStateAllowEditMode nicht Nothing sein.</param>
    ''' <param name="withDarkening">if set to <c>true</c> [with darkening].</param>
    Public Sub New(appInfo As RealTimeData.Common.ApplicationContext, lightboxContent As ILightboxContent, title As String, Optional configuration As Object = Nothing, Optional withDarkening As Boolean = True)
        ' add theme dict
        Theme.SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)
        ' Dieser Aufruf ist erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.ViewModel = New ConfigurationLightBoxViewModel(appInfo, Me)
        Me.ViewModel.Title = title
        Me.ViewModel.WithDarkening = withDarkening
        Me._lightboxContent = lightboxContent
        Me.ConfiguratorContent.Content = lightboxContent.Content
        AddHandler lightboxContent.CloseLightboxEvent, AddressOf Me.OnCloseProgrammatically
        AddHandler lightboxContent.CloseLightboxIfValidEvent, AddressOf Me.OnCloseProgrammaticallyIfValid
        If configuration IsNot Nothing Then
            Me._configuration = DirectCast(configuration, ConfiguratorBase)
        End If
    End Sub

    ''' <summary>
    ''' Gets or sets the view model.
    ''' </summary>
    ''' <value>
    ''' The view model.
    ''' </value>
    Property ViewModel As ConfigurationLightBoxViewModel
        Get
            Return DirectCast(DataContext, ConfigurationLightBoxViewModel)
        End Get
        Set(value As ConfigurationLightBoxViewModel)
            DataContext = value
        End Set
    End Property

    ''' <summary>
    ''' Öffnet den LightBox content in der Control center grid
    ''' </summary>
    Public Sub Open(parentIn As System.Windows.UIElement)
        OpenEx(parentIn)
    End Sub

    ''' <summary>
    ''' Opens ex.
    ''' </summary>
    Public Function OpenEx(parentIn As System.Windows.UIElement) As Boolean
        If Not IsOpened Then
            If TypeOf parentIn Is Grid AndAlso String.Equals(DirectCast(parentIn, Grid).Name, "ControlCenterGrid") Then
                Me._controlCenterGrid = CType(parentIn, Grid)
            End If
            If Me._controlCenterGrid Is Nothing Then
                Me._controlCenterGrid = FindControlCenterGrid(parentIn)
            End If
            Return OpenOnControlCenterGrid(parentIn)
        End If
        Return True
    End Function

    Private Function OpenOnControlCenterGrid(parent As System.Windows.UIElement) As Boolean
        If Me._controlCenterGrid IsNot Nothing Then
            Me._controlCenterGrid.Children.Add(Me)
            IsOpened = True
            Return True
        End If

        TraceLog.Logger.WithFuncCtx().LogError("Failed to show lightbox content (_controlCenterGrid is null).")
        Return False
    End Function

    ''' <summary>
    ''' Schließt den LightBox Inhalt aus der Control center grid
    ''' </summary>
    Public Sub Close()
        If ViewModel.LightBoxResult Then
            If _configuration IsNot Nothing Then
                If _configuration.HasValidationErrors() Then Return
            End If
        End If
        If Me._controlCenterGrid IsNot Nothing AndAlso Me._controlCenterGrid.Children.Contains(Me) Then
            If Me._configuration IsNot Nothing Then
                If Not Me._configuration.CanUnload() Then Return
            End If
            If Me._lightboxContent IsNot Nothing Then
                If Not Me._lightboxContent.CanClose() Then Return
            End If
            Me._controlCenterGrid.Children.Remove(Me)
            IsOpened = False
            Dim ipartControl As IPartControl = TryCast(ConfiguratorContent.Content, IPartControl)
            If ipartControl IsNot Nothing Then
                ipartControl.SaveConfiguration()
                If Not ipartControl.StayInitialized Then
                    ipartControl.Release()
                End If
            End If
            Me.ConfiguratorContent.Content = Nothing
            If Me._lightboxContent IsNot Nothing Then
                RemoveHandler Me._lightboxContent.CloseLightboxEvent, AddressOf Me.OnCloseProgrammatically
                RemoveHandler Me._lightboxContent.CloseLightboxIfValidEvent, AddressOf Me.OnCloseProgrammaticallyIfValid
            End If
            OnClosed()
        End If
    End Sub

    Private Function FindControlCenterGrid(parent As DependencyObject) As Grid
        Dim foundGrid As Grid = Nothing
        Dim current As DependencyObject = parent
        While current IsNot Nothing
            foundGrid = Tools.UIHelper.TryFindParent(Of Grid)(current)
            If foundGrid IsNot Nothing AndAlso foundGrid.Name = "ControlCenterGrid" Then
                Exit While
            End If
            current = foundGrid
        End While
        Return foundGrid
    End Function

    ''' <summary>
    ''' Fokussiert das erste Element
    ''' </summary>
    Private Sub FocusFirst()
        Me.ConfiguratorContent.Focus()
        Me.ConfiguratorContent.MoveFocus(New System.Windows.Input.TraversalRequest(Input.FocusNavigationDirection.Next))
        If Not ConfiguratorContent.IsKeyboardFocusWithin Then
            ' No controls -> Set focus on close button
            CloseButton.IsTabStop = True
            CloseButton.Focus()
        End If
    End Sub

    Private Sub UserControl_Loaded(sender As Object, e As System.Windows.RoutedEventArgs)
        FocusFirst()
    End Sub

    ''' <summary>
    ''' Gets or sets the stretch.
    ''' </summary>
    ''' <value>
    ''' The stretch.
    ''' </value>
    Public Property Stretch() As Boolean
        Get
            Return Me._stretch
        End Get
        Set(value As Boolean)
            Me._stretch = value
            LightBoxBorder.HorizontalAlignment = If(_stretch, HorizontalAlignment.Stretch, HorizontalAlignment.Center)
            LightBoxBorder.VerticalAlignment = If(_stretch, VerticalAlignment.Stretch, VerticalAlignment.Center)
        End Set
    End Property


    Private Sub OnCloseProgrammatically(sender As Object, e As EventArgs)
        Close()
    End Sub

    Private Sub OnCloseProgrammaticallyIfValid(sender As Object, e As EventArgs)
        Close()
    End Sub

    Protected Sub OnClosed()
        RaiseEvent Closed(Me, New LightBoxClosedEventArgs(ViewModel.LightBoxResult))
    End Sub

    Public Event Closed As LightBoxClosedHandler

    Private Sub Border_MouseMove(sender As Object, e As MouseEventArgs)
        If _isDragging Then
            Dim position As Point = e.GetPosition(sender)

            Dim marginHeight = (Me.LightBoxGrid.ActualHeight / 2) - (Me.LightBoxBorder.ActualHeight / 2)
            Dim marginWidth = (Me.LightBoxGrid.ActualWidth / 2) - (Me.LightBoxBorder.ActualWidth / 2)

            Dim newMargin As New Thickness
            newMargin.Left = LightBoxBorder.Margin.Left + position.X - _startDragPosition.X
            newMargin.Top = LightBoxBorder.Margin.Top
            newMargin.Right = -newMargin.Left
            newMargin.Bottom = LightBoxBorder.Margin.Bottom
            If Math.Abs(newMargin.Left) < marginWidth AndAlso Math.Abs(newMargin.Right) < marginWidth Then
                LightBoxBorder.Margin = newMargin
            End If

            Dim newMarginVertical As New Thickness
            newMarginVertical.Left = LightBoxBorder.Margin.Left
            newMarginVertical.Top = LightBoxBorder.Margin.Top + position.Y - _startDragPosition.Y
            newMarginVertical.Right = LightBoxBorder.Margin.Right
            newMarginVertical.Bottom = -newMarginVertical.Top
            If Math.Abs(newMarginVertical.Top) < marginHeight AndAlso Math.Abs(newMarginVertical.Bottom) < marginHeight Then
                LightBoxBorder.Margin = newMarginVertical
            End If

        End If
    End Sub

    Private Sub Border_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        DirectCast(sender, Border).CaptureMouse()
        _startDragPosition = e.GetPosition(sender)
        _isDragging = True
    End Sub

    Private Sub Border_MouseLeftButtonUp(sender As Object, e As MouseButtonEventArgs)
        DirectCast(sender, Border).ReleaseMouseCapture()
        _isDragging = False
    End Sub

    Private Sub LightBoxGrid_SizeChanged(sender As Object, e As SizeChangedEventArgs)
        LightBoxBorder.Margin = New Thickness(0, 0, 0, 0)
    End Sub

End Class
End Namespace
