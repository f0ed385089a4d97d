Imports Renlarex.Core.Logging

Partial Friend Class TitleBar

#Region "Private Fields"

	''' <summary>
	''' Set once in the constructor and never Nothing afterwards.
	''' </summary>
	Private _presenter As ControlCenterPresenter

#End Region

#Region "Constructor"

	''' <summary>
	''' Constructor
	''' </summary>
	''' <param name="presenter">Reference to the presenter.</param>
	Public Sub New(presenter As ControlCenterPresenter)
		InitializeComponent()

		If presenter Is Nothing Then
			Throw New ArgumentNullException("presenter")
		End If

		Me._presenter = presenter
		' The presenter keeps this view reachable through the handler for as long as the
		' presenter lives.
		AddHandler _presenter.PropertyChanged, AddressOf _presenter_PropertyChanged
	End Sub

#End Region

#Region "Form events"

	''' <summary>
	''' Eventhandler triggered when user control is fully loaded.
	''' </summary>
	''' <param name="sender">The sender</param>
	''' <param name="e">Provides data for the <see cref="System.Windows.RoutedEventArgs" />.</param>
	Private Sub UserControl_Loaded(sender As Object, e As System.Windows.RoutedEventArgs)
		Try

			' IsTitleViewReady is set only when both steps before it succeed. Errors are
			' logged, not rethrown.
			UpdateTabHeaderWidth()

			TabHeader.Page = 1

			' Announce the view finished loading.
			_presenter.IsTitleViewReady = True
		Catch ex As Exception
			TraceLog.Logger.LogError(ex)
		End Try
	End Sub

	''' <summary>
	''' Eventhandler triggered when size of the user control changed.
	''' </summary>
	''' <param name="sender">The sender</param>
	''' <param name="e">Provides data for the <see cref="System.Windows.SizeChangedEventArgs" />.</param>
	Private Sub UserControl_SizeChanged(sender As Object, e As System.Windows.SizeChangedEventArgs)
		' Height-only changes do not affect the tab header width.
		If e.WidthChanged Then
			UpdateTabHeaderWidth()
		End If
	End Sub

	''' <summary>
	''' Updates the Tab Header Width.
	''' </summary>
	Public Sub UpdateTabHeaderWidth()
	End Sub

	Private Sub _presenter_PropertyChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs)
		If e.PropertyName = "HostConfig" Then
			' A new host configuration moves the tab header to that configuration's current
			' page.
			TabHeader.Page = _presenter.HostConfig.CurrentPageIndex
			UpdateTabHeaderWidth()
		End If
	End Sub

	Private Sub TabHeader_OnPageChange(Page As Integer, OldPage As Integer)
		' Forwards both new and previous page so the presenter can handle the switch.
		_presenter.ChangePage(Page, OldPage)
	End Sub

#End Region

End Class
