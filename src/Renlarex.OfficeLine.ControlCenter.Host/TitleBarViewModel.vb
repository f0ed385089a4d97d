' Acts as the binding source for the title bar: it exposes page titles, the current page,
' window-state flags and the commands that forward to ControlCenterPresenter. GetView creates the
' TitleBar once and sets this object as its DataContext, so bindings resolve against these
' properties. Initialize creates the commands and subscribes to the presenter's PropertyChanged,
' and Dispose unsubscribes. OnPresenterPropertyChanged translates presenter changes into
' notifications for the properties derived from them. The Dimmer change is the exception: it is
' applied straight to the view's header. Most values are not stored here; they are read live from
' the presenter and its HostConfig.
Imports System.ComponentModel
Imports Renlarex.Core.Data
Imports Renlarex.OfficeLine.ControlCenter.Host.My.Resources
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common

Friend Class TitleBarViewModel
	Implements INotifyPropertyChanged

#Region "Private Fields"

	''' <summary>
	''' The view.
	''' </summary>
	Private _view As TitleBar

	''' <summary>
	''' The presenter object.
	''' </summary>
	Private _presenter As ControlCenterPresenter

	''' <summary>
	''' Indicates whether the Add Part Command is visible.
	''' </summary>
	Private _addPartCommandVisible As Boolean = False

	''' <summary>
	''' Indicates whether the Configuration Command is visible.
	''' </summary>
	Private _configurationCommandVisible As Boolean = False

	''' <summary>
	''' Indicates whether the control is initialized.
	''' </summary>
	Private _isInitialized As Boolean = False

	''' <summary>
	''' Indicates wheter the Lightbox is currently opened.
	''' </summary>
	Private _isLightBoxOpened As Boolean

#End Region

#Region "Constructor"

	''' <summary>
	''' Save the instance of the presenter.
	''' </summary>
	''' <param name="presenter">The presenter instance.</param>
	Public Sub New(presenter As ControlCenterPresenter)
		' A presenter is required, because almost every property and command dereferences it.
		If presenter Is Nothing Then
			Throw New ArgumentNullException("presenter")
		End If

		Me._presenter = presenter
	End Sub

#End Region

#Region "Properties"

	''' <summary>
	''' Gets the presenter object
	''' </summary>
	Public ReadOnly Property Presenter As ControlCenterPresenter
		Get
			Return Me._presenter
		End Get
	End Property

	''' <summary>
	''' Indicates whether the the view model is initialized or not.
	''' </summary>
	Public ReadOnly Property IsInitialized As Boolean
		Get
			Return Me._isInitialized
		End Get
	End Property

	''' <summary>
	''' The setter notifies on every assignment, even when the value does not change.
	''' </summary>
	Public Property AddPartCommandVisible As Boolean
		Get
			Return Me._addPartCommandVisible
		End Get
		Set(ByVal value As Boolean)
			Me._addPartCommandVisible = value
			NotifyPropertyChanged("AddPartCommandVisible")
		End Set
	End Property

	Public Property ConfigurationCommandVisible As Boolean
		Get
			Return Me._configurationCommandVisible
		End Get
		Set(ByVal value As Boolean)
			Me._configurationCommandVisible = value
			NotifyPropertyChanged("ConfigurationCommandVisible")
		End Set
	End Property

	''' <summary>
	''' Reads and writes the presenter's HostConfig directly, so HostConfig must be set before this
	''' property is used.
	''' </summary>
	Public Property CurrentPage As Integer
		Get
			Return _presenter.HostConfig.CurrentPageIndex
		End Get
		Set(ByVal value As Integer)
			' Only a real change is written and marks the config as changed. For example, with
			' index 2, setting 3 writes 3 and sets HasChanges; setting 3 again changes nothing.
			If Not Me._presenter.HostConfig.CurrentPageIndex = value Then
				Me._presenter.HostConfig.CurrentPageIndex = value
				Me._presenter.HostConfig.HasChanges = True
			End If

			' A notification is raised in both cases, so bindings refresh even when nothing was
			' written.
			NotifyPropertyChanged("CurrentPage")
		End Set
	End Property

	Public ReadOnly Property PageTitle1() As String
		Get
			' Before a config or its pages exist, the title falls back to the page number as text,
			' here "1".
			If (Me._presenter.HostConfig Is Nothing) OrElse (Me._presenter.HostConfig.Pages Is Nothing) Then
				Return 1.ToString()
			End If
			' Pages is cast to DataContainerSet(Of PageSetting) and looked up by the key "1"; the
			' other title properties use "2" to "5" in the same way.
			Return CType(Me._presenter.HostConfig.Pages, DataContainerSet(Of PageSetting)).GetItemEx(1.ToString()).Title
		End Get
	End Property
	Public ReadOnly Property PageTitle2() As String
		Get
			If (Me._presenter.HostConfig Is Nothing) OrElse (Me._presenter.HostConfig.Pages Is Nothing) Then
				Return 2.ToString()
			End If
			Return CType(Me._presenter.HostConfig.Pages, DataContainerSet(Of PageSetting)).GetItemEx(2.ToString()).Title
		End Get
	End Property
	Public ReadOnly Property PageTitle3() As String
		Get
			If (Me._presenter.HostConfig Is Nothing) OrElse (Me._presenter.HostConfig.Pages Is Nothing) Then
				Return 3.ToString()
			End If
			Return CType(Me._presenter.HostConfig.Pages, DataContainerSet(Of PageSetting)).GetItemEx(3.ToString()).Title
		End Get
	End Property
	Public ReadOnly Property PageTitle4() As String
		Get
			If (Me._presenter.HostConfig Is Nothing) OrElse (Me._presenter.HostConfig.Pages Is Nothing) Then
				Return 4.ToString()
			End If
			Return CType(Me._presenter.HostConfig.Pages, DataContainerSet(Of PageSetting)).GetItemEx(4.ToString()).Title
		End Get
	End Property
	Public ReadOnly Property PageTitle5() As String
		Get
			If (Me._presenter.HostConfig Is Nothing) OrElse (Me._presenter.HostConfig.Pages Is Nothing) Then
				Return 5.ToString()
			End If
			Return CType(Me._presenter.HostConfig.Pages, DataContainerSet(Of PageSetting)).GetItemEx(5.ToString()).Title
		End Get
	End Property
	Public ReadOnly Property PageTitle6() As String
		Get
			If (Me._presenter.HostConfig Is Nothing) OrElse (Me._presenter.HostConfig.Pages Is Nothing) Then
				Return 6.ToString()
			End If
			' Unlike pages 1 to 5, the sixth title comes from a fixed resource once a config with
			' pages exists.
			Return Resources.SageAktuellTitel
		End Get
	End Property

	''' <summary>
	''' Always the inverse of the presenter's IsMaximized; it is refreshed together with it in
	''' OnPresenterPropertyChanged.
	''' </summary>
	Public ReadOnly Property IsMdi As Boolean
		Get
			Return Not Me._presenter.IsMaximized
		End Get
	End Property

	Public ReadOnly Property IsMaximized As Boolean
		Get
			Return Me._presenter.IsMaximized
		End Get
	End Property

	''' <summary>
	''' Kept locally and not read from the presenter.
	''' </summary>
	Public Property IsLightBoxOpened As Boolean
		Get
			Return Me._isLightBoxOpened
		End Get
		Set(value As Boolean)
			Me._isLightBoxOpened = value
			NotifyPropertyChanged("IsLightBoxOpened")
		End Set
	End Property

#End Region

#Region "Public Methods"

	''' <summary>
	''' Initialize the view model.
	''' </summary>
	Public Sub Initialize()
		' Guard against a second run: without it the handler would be added twice and each
		' presenter change would be relayed twice.
		If IsInitialized Then
			Return
		End If

		' Init commands
		AddPartCommand = New DelegateCommand(New Action(Of Object)(AddressOf Me.ExecuteAddPartCommand))
		' The command properties are Nothing until this method has run.
		RefreshCommand = New DelegateCommand(New Action(Of Object)(AddressOf Me.ExecuteRefreshCommand))
		ConfigurationCommand = New DelegateCommand(New Action(Of Object)(AddressOf Me.ExecuteConfigurationCommand))
		MinimizeCommand = New DelegateCommand(New Action(Of Object)(AddressOf Me.ExecuteMinimizeCommand))
		MaximizeCommand = New DelegateCommand(New Action(Of Object)(AddressOf Me.ExecuteMaximizeCommand))
		GoToBackgroundCommand = New DelegateCommand(New Action(Of Object)(AddressOf Me.ExecuteGoToBackgroundCommand))

		' This subscription must be removed by Dispose, or the presenter keeps this object alive.
		AddHandler _presenter.PropertyChanged, AddressOf OnPresenterPropertyChanged
		_isInitialized = True
	End Sub

	''' <summary>
	''' Gets the view.
	''' </summary>
	''' <returns>The view.</returns>
	Public Function GetView() As TitleBar
		' Created once, so repeated calls return the same TitleBar.
		If Me._view Is Nothing Then
			Me._view = New TitleBar(_presenter)
			' Binds the view to this object, which makes the notifications below reach the UI.
			Me._view.DataContext = Me
		End If

		Return Me._view
	End Function

	''' <summary>
	''' Releases everything not freed up yet.
	''' </summary>
	Public Sub Dispose()
		' Resets the flag as well, so a later Initialize rebuilds the commands and subscribes
		' again.
		RemoveHandler _presenter.PropertyChanged, AddressOf OnPresenterPropertyChanged
		_isInitialized = False
	End Sub

	Private Sub OnPresenterPropertyChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs)
		' These names are raised because IsMdi, IsMaximized and MaximizeToolTip are all computed
		' from the presenter's IsMaximized and have no change events of their own.
		If e.PropertyName = "IsMaximized" Then
			NotifyPropertyChanged("IsMdi")
			NotifyPropertyChanged("IsMaximized")
			NotifyPropertyChanged("MaximizeToolTip")
		ElseIf e.PropertyName = "HostConfig" Then
			' A new HostConfig can change every page title and the current page, so all of them
			' are re-read.
			NotifyPropertyChanged("PageTitle1")
			NotifyPropertyChanged("PageTitle2")
			NotifyPropertyChanged("PageTitle3")
			NotifyPropertyChanged("PageTitle4")
			NotifyPropertyChanged("PageTitle5")
			NotifyPropertyChanged("PageTitle6")
			NotifyPropertyChanged("CurrentPage")
		ElseIf (e.PropertyName = "Dimmer" AndAlso Not _view Is Nothing AndAlso Not Me._presenter Is Nothing) Then
			' Written straight to the view, so the change is skipped while GetView has not yet
			' created the view.
			_view.HeaderBorder.Opacity = Me._presenter.Dimmer
		End If
	End Sub

#End Region

#Region "Commands"

#Region "Add Part Command"

	''' <summary>
	''' Assigned in Initialize.
	''' </summary>
	Public Property AddPartCommand() As DelegateCommand

	Public ReadOnly Property AddPartToolTip() As String
		Get
			Return My.Resources.AddPart
		End Get
	End Property

	Private Sub ExecuteAddPartCommand(ByVal parameter As Object)
		_presenter.ShowAddPartsDialog()
	End Sub

#End Region

#Region "Refresh Command"

	Public Property RefreshCommand() As DelegateCommand

	Public ReadOnly Property RefreshToolTip() As String
		Get
			Return My.Resources.RefreshAll
		End Get
	End Property

	Private Sub ExecuteRefreshCommand(ByVal parameter As Object)
		' Forwards to the presenter with True for every part.
		Me._presenter.UpdateParts(True)
	End Sub

#End Region

#Region "Configuration Command"

	Public Property ConfigurationCommand() As DelegateCommand

	Public ReadOnly Property ConfigurationToolTip() As String
		Get
			Return My.Resources.Settings
		End Get
	End Property

	Private Sub ExecuteConfigurationCommand(ByVal parameter As Object)
		Me._presenter.ShowPropertiesDialog()
	End Sub

#End Region

#Region "Minimize Command"

	Public Property MinimizeCommand() As DelegateCommand

	Public ReadOnly Property MinimizeToolTip() As String
		Get
			Return Resources.Hide
		End Get
	End Property

	Private Sub ExecuteMinimizeCommand(ByVal parameter As Object)
		Me._presenter.Hide()
	End Sub

#End Region

#Region "Maximize/Restore Command"

	Public Property MaximizeCommand() As DelegateCommand

	Public ReadOnly Property MaximizeToolTip As String
		Get
			' Returns a different tooltip while maximized; it is kept current by the IsMaximized
			' branch of OnPresenterPropertyChanged.
			If _presenter.IsMaximized Then
				Return Resources.Reduce
			End If

			Return Resources.Maximize
		End Get
	End Property

	Private Sub ExecuteMaximizeCommand(ByVal parameter As Object)
		Me._presenter.MaximizeRestore()
	End Sub

#End Region

#Region "GoToBackground Command"

	Public Property GoToBackgroundCommand As DelegateCommand

	Public ReadOnly Property GoToBackgroundToolTip As String
		Get
			Return Resources.GoToBackground
		End Get
	End Property

	Private Sub ExecuteGoToBackgroundCommand(ByVal parameter As Object)
		_presenter.GoToBackground()
	End Sub

#End Region

#End Region

#Region "INotifyPropertyChanged"

	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

	''' <summary>
	''' Names are plain strings, so they must match the property names exactly or the bound values
	''' stay stale.
	''' </summary>
	Protected Sub NotifyPropertyChanged(ByVal propertyName As String)
		RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
	End Sub

#End Region

End Class
