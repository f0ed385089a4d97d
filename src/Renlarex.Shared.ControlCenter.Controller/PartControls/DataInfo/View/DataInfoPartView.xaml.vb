' Hosts the data info part's content. The constructor requires a presenter, applies the theme,
' loads the XAML, and creates a DataInfoPartViewModel for that presenter to use as DataContext. A
' wait overlay made of WaitBorder and WaitControl is shown and removed on request.
Imports System.Windows.Controls
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Graphics
Imports Renlarex.Shared.Wpf.DragDock
Imports Renlarex.Shared.ControlCenter.Theme.SilverGreen

Namespace PartControls.DataInfo.View
    Friend Partial Class DataInfoPartView
        Inherits UserControl

        Private ReadOnly _presenter As DataInfoPartControl
        Private _mainViewModel As DataInfoPartViewModel

        Public Property ViewModel As DataInfoPartViewModel
            Get
                Return _mainViewModel
            End Get
            Set(value As DataInfoPartViewModel)
                _mainViewModel = value
            End Set
        End Property

        Public ReadOnly Property Presenter As DataInfoPartControl
            Get
                Return _presenter
            End Get
        End Property


        Public Sub New(presenter As DataInfoPartControl)

            If presenter Is Nothing Then
                Throw New ArgumentNullException(NameOf(presenter))
            End If

            Theme.SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)

            InitializeComponent()

            ' The view model created here is the binding source; replacing ViewModel later does
            ' not change DataContext.
            ViewModel = New DataInfoPartViewModel(presenter)
            DataContext = ViewModel
            _presenter = presenter

        End Sub

        Private Sub SavePanelLayout(ByRef host As DragDockPanelHost)
            Try
            Catch ex As Exception
                TraceLog.Logger.Error(ex.Message)
            End Try
        End Sub

#Region "WaitGraphic"

        Public Sub ShowWaitGraphic()
            WaitBorder.Visibility = Visibility.Visible
            WaitControl.Visibility = Visibility.Visible
            ' Builds a new wait graphic on each call, telling it whether the host runs as a
            ' terminal server client; this needs the presenter's Host to be set.
            WaitControl.Content = New WaitGraphic(False, _presenter.Host.AppInfo.IsTerminalServerClient, "")
        End Sub

        Public Sub RemoveWaitGraphic()
            WaitBorder.Visibility = Visibility.Collapsed
            WaitControl.Visibility = Visibility.Collapsed
            ' Clearing the content discards the graphic; ShowWaitGraphic creates a fresh one on
            ' each call.
            WaitControl.Content = Nothing
        End Sub

#End Region

    End Class
End Namespace
