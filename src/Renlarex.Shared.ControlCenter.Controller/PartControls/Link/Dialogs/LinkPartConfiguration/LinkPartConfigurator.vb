' Runs the settings dialog of a link part. It builds a view model from the part's metadata and
' from the link groups of the real-time data core, then fills the lists of available links,
' selected links and control-center parts. It shows a view with embedded filter and traffic-light
' subviews in a light box and binds the routed commands of LinkPartConfiguratorCommands to view
' and model operations. On OK, the validation state of the filter, traffic-light, title and
' refresh inputs decides whether the edits are written back into the metadata before the dialog
' closes and the part is updated. Cancel closes the dialog without that write-back.
Imports Renlarex.Core.Logging
Imports Renlarex.Shared.ControlCenter.Controller.ControlCenter
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Dialogs.FilterConfiguration
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Dialogs.TrafficLightConfiguration
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Utilities
Imports System.Collections.ObjectModel
Imports System.Text
Imports System.Windows
Imports System.Windows.Input

Namespace PartControls.Link.Dialogs.LinkPartConfiguration
	Friend Class LinkPartConfigurator
		Inherits ConfiguratorBase

		''' <summary>
		''' Link part metadata taken from the part in the constructor; the loaders read it, and
		''' CreateResult overwrites its title, presentation, refresh and change flag on OK.
		''' </summary>
		Private _metadata As LinkPart
		Private _model As LinkPartConfiguratorViewModel
		Private _view As LinkPartConfiguratorView
		Private _filterView As FilterConfiguratorView
		Private _trafficLightView As TrafficLightConfiguratorView
		''' <summary>
		''' Groups from the real-time data core; stays Nothing when the core is not initialized or
		''' the call throws, and then every lookup in FindGroupTitleFromMetadata yields an empty
		''' title.
		''' </summary>
		Private _linkGroups As Groups

		Public Sub New(ByVal part As IPartControl, ByVal host As IHost)
			MyBase.New(part, host)
			' Assigned before Initialize runs, because the model and every list loader read
			' _metadata.
			_metadata = part.Metadata
			Initialize()
		End Sub

		Protected Overrides Sub InitializeModel()
			' The model is created first because each loader below assigns its list into it.
			_model = New LinkPartConfiguratorViewModel(_metadata, _host)

			' A failure while fetching groups is logged and swallowed, so the dialog still opens,
			' only with empty group titles on the available links.
			Try
				Dim dataCore As IRealTimeDataCore = CoreFactory.GetCore()

				If dataCore.IsInitialized Then
					_linkGroups = dataCore.GetLinkGroups(_host.AppInfo)
				End If
			Catch ex As Exception
				TraceLog.Logger.LogError(ex, "InitializeModel")
			End Try

			' Order matters: LoadSelectedLinksList must run before InitializeGroups, which assigns
			' the selected links to their groups.
			LoadAvailableLinksList()
			LoadSelectedLinksList()
			LoadAvailableCCGroupsList()
			LoadAvailableCCPartsList()
			InitializeGroups()
		End Sub

		Protected Overrides Sub InitializeView()
			' For a part titled News the title becomes the SettingsOf resource text followed by
			' 'News' in single quotes.
			Dim toolWindowTitle As StringBuilder = New StringBuilder()

			toolWindowTitle.Append(My.Resources.Resources.SettingsOf)
			toolWindowTitle.Append(" '")
			toolWindowTitle.Append(CurrentPart.Metadata.Title)
			toolWindowTitle.Append("'")

			' create the configuration view
			CreateView()

			' show the view
			CreateLightBox(toolWindowTitle.ToString(), _view)
		End Sub

		Protected Overrides Sub InitializeCommandBindings()
			' Bindings are attached to the view and call into the model, so without both of them
			' no command is bound at all.
			If _view Is Nothing Or _model Is Nothing Then
				Exit Sub
			End If

			' Add Link to List of Selected Links
			_view.CommandBindings.Add(New System.Windows.Input.CommandBinding(LinkPartConfiguratorCommands.AddLinkCommand, AddressOf AddLinkCommand_Executed, AddressOf AddLinkCommand_CanExecute))

			' Add a group command handler
			_view.CommandBindings.Add(New System.Windows.Input.CommandBinding(LinkPartConfiguratorCommands.AddLinkGroupCommand, AddressOf AddLinkGroupCommand_Executed, AddressOf AddLinkGroupCommand_CanExecute))

			' Delete Link from List of Selected Links
			_view.CommandBindings.Add(New System.Windows.Input.CommandBinding(LinkPartConfiguratorCommands.DeleteLinkCommand, AddressOf DeleteLinkCommand_Executed, AddressOf DeleteLinkCommand_CanExecute))

			' Move a link upwards in the SelectedLinksList
			_view.CommandBindings.Add(New System.Windows.Input.CommandBinding(LinkPartConfiguratorCommands.LinkMoveUpCommand, AddressOf LinkMoveUpCommand_Executed, AddressOf LinkMoveUpCommand_CanExecute))

			' Move a link downwards in the SelectedLinksList
			_view.CommandBindings.Add(New System.Windows.Input.CommandBinding(LinkPartConfiguratorCommands.LinkMoveDownCommand, AddressOf LinkMoveDownCommand_Executed, AddressOf LinkMoveDownCommand_CanExecute))

			' New Group command handler
			_view.CommandBindings.Add(New System.Windows.Input.CommandBinding(LinkPartConfiguratorCommands.NewGroupAddCommand, AddressOf NewGroupAddCommand_Executed, AddressOf NewGroupAddCommand_CanExecute))

			' New Group Cancel command handler
			_view.CommandBindings.Add(New System.Windows.Input.CommandBinding(LinkPartConfiguratorCommands.NewGroupCancelCommand, AddressOf NewGroupCancelCommand_Executed, AddressOf NewGroupCancelCommand_CanExecute))

			' Reset All Filters
			_view.CommandBindings.Add(New System.Windows.Input.CommandBinding(LinkPartConfiguratorCommands.ResetAllFiltersCommand, AddressOf ResetAllFiltersCommand_Executed, AddressOf ResetAllFiltersCommand_CanExecute))

			' Ok
			_view.CommandBindings.Add(New System.Windows.Input.CommandBinding(DialogCommands.OkCommand, AddressOf OkCommand_Executed, AddressOf OkCommand_CanExecute))
			' Abbrechen
			_view.CommandBindings.Add(New System.Windows.Input.CommandBinding(DialogCommands.CancelCommand, AddressOf CancelCommand_Executed, AddressOf CancelCommand_CanExecute))
		End Sub

		'
		' AddLink Command 
		'
		Public Sub AddLinkCommand_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
			' The selected list is refreshed right after the add so the new entry shows at once.
			_view.AddLink()
			_view.RefreshSelectedLinksListView()
		End Sub

		Public Sub AddLinkCommand_CanExecute(sender As Object, e As System.Windows.Input.CanExecuteRoutedEventArgs)
			e.CanExecute = True
		End Sub

		'
		' AddLinkGroup Command 
		'
		Public Sub AddLinkGroupCommand_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
			' The group name input is shown, and it then gets both keyboard focus and logical
			' focus so the user can type the name immediately.
			_view.AddGroup()
			Keyboard.Focus(_view.NewGroupNameInput)
			_view.NewGroupNameInput.Focus()
		End Sub

		Public Sub AddLinkGroupCommand_CanExecute(sender As Object, e As System.Windows.Input.CanExecuteRoutedEventArgs)
			' Grouping is enabled only while at least one link is selected.
			e.CanExecute = _model.SelectedLinksList.Count > 0
		End Sub

		'
		' DeleteLink Command 
		'
		Public Sub DeleteLinkCommand_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
			' The command is always enabled, so this guard turns an empty list selection into a
			' no-op.
			If _view.SelectedLinksList.SelectedItem Is Nothing Then
				Exit Sub
			End If

			' get selected link
			Dim linkInfoItem As LinkInfoItem = _view.SelectedLinksList.SelectedItem

			' delete link
			_model.DeleteLink(linkInfoItem)
		End Sub

		Public Sub DeleteLinkCommand_CanExecute(sender As Object, e As System.Windows.Input.CanExecuteRoutedEventArgs)
			e.CanExecute = True
		End Sub

		'
		' LinkMoveUp Command 
		'
		Public Sub LinkMoveUpCommand_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
			' Moving is delegated to the view, which works on its own list selection; the command
			' is always enabled.
			_view.MoveLinkUp()
		End Sub

		Public Sub LinkMoveUpCommand_CanExecute(sender As Object, e As System.Windows.Input.CanExecuteRoutedEventArgs)
			e.CanExecute = True
		End Sub

		'
		' NewGroupAdd Command 
		'
		Public Sub NewGroupAddCommand_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
			' Creating the group from the typed name is left to the view.
			_view.NewGroupAdd()
		End Sub

		Public Sub NewGroupAddCommand_CanExecute(sender As Object, e As System.Windows.Input.CanExecuteRoutedEventArgs)
			e.CanExecute = True
		End Sub

		'
		' NewGroupCancel Command 
		'
		Public Sub NewGroupCancelCommand_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
			' Cancelling a new group only hides the input panel; no group is created.
			_view.HideGroupInputPanel()
		End Sub

		Public Sub NewGroupCancelCommand_CanExecute(sender As Object, e As System.Windows.Input.CanExecuteRoutedEventArgs)
			e.CanExecute = True
		End Sub

		'
		' LinkMoveDown Command 
		'
		Public Sub LinkMoveDownCommand_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
			_view.MoveLinkDown()
		End Sub

		Public Sub LinkMoveDownCommand_CanExecute(sender As Object, e As System.Windows.Input.CanExecuteRoutedEventArgs)
			e.CanExecute = True
		End Sub

		'
		' ResetAllFilters Command 
		'
		Public Sub ResetAllFiltersCommand_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
			' Resetting filters is delegated to the view.
			_view.ResetAllFilters()
		End Sub

		Public Sub ResetAllFiltersCommand_CanExecute(sender As Object, e As System.Windows.Input.CanExecuteRoutedEventArgs)
			e.CanExecute = True
		End Sub

		'
		'  Ok 
		'
		Public Sub OkCommand_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
			' OK goes through HandleCloseOnTrue, which may keep the dialog open when validation
			' fails.
			HandleCloseOnTrue()
		End Sub

		Public Sub OkCommand_CanExecute(sender As Object, e As System.Windows.Input.CanExecuteRoutedEventArgs)
			e.CanExecute = True
		End Sub

		'
		'  Cancel 
		' 
		Public Sub CancelCommand_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
			HandleCloseOnFalse()
		End Sub

		Public Sub CancelCommand_CanExecute(sender As Object, e As System.Windows.Input.CanExecuteRoutedEventArgs)
			e.CanExecute = True
		End Sub

		''' <summary>
		''' An event handler, which is called when the user cancelled the 
		''' edit process. 
		''' </summary>
		Protected Overrides Sub HandleCloseOnFalse()
			' CreateResult is not called, so none of the dialog's edits are copied into _metadata
			' here.
			CloseLightBox()
		End Sub

		''' <summary>
		''' An event handler, which is called when the user confirmed the 
		''' edit process. 
		''' </summary>
		Protected Overrides Sub HandleCloseOnTrue()
			' On a validation error the dialog stays open, with focus already moved to the
			' offending input by HasValidationErrors.
			If HasValidationErrors() Then
				Return
			End If

			' Steps run in order: the results are written into the metadata, the light box closes,
			' then the part is updated from the changed metadata.
			CreateResult()
			CloseLightBox()
			UpdatePart(True)
		End Sub

		Private ReadOnly Property CurrentPart() As LinkPartControl
			Get
				' DirectCast throws InvalidCastException if the part is not a LinkPartControl.
				Return DirectCast(_part, LinkPartControl)
			End Get
		End Property

		''' <summary>
		''' Creates the configuration result.
		''' </summary>
		Private Sub CreateResult()
			_metadata.Title = _model.LinkPartTitle

			_metadata.Presentation = _model.SelectedLinkPartStyle.Style
			' Convert.ToInt16 throws OverflowException outside -32768 to 32767, for example for
			' 40000.
			_metadata.Refresh = Convert.ToInt16(_model.RefreshInterval)
			' The change flag is set on every successful OK, even when no value differs.
			_metadata.HasChanges = True

			' The model then applies its own edits in a fixed order: settings, groups, added
			' links, deleted links, and finally the between-filter adjustment.
			_model.UpdateSettings()
			_model.UpdateGroups()
			_model.UpdateAddedLinks()
			_model.UpdateDeletedLinks()
			_model.AdjustBetweenFilter()
		End Sub


		''' <summary>
		''' Creates the view.
		''' </summary>
		Private Sub CreateView()
			' create view
			_view = New LinkPartConfiguratorView()

			' add filter view
			_filterView = New FilterConfiguratorView()
			' remove the additional padding of the filter
			_filterView.FilterGrid.Width = 310.0
			' The filter subview lives inside the main view's details panel and shares its command
			' and focus tree.
			_view.FilterDetailsPanel.Children.Add(_filterView)
			' add trafficlight view
			_trafficLightView = New TrafficLightConfiguratorView()
			' Uses the same 310 width as the filter grid, plus a 10-unit bottom margin under the
			' traffic-light controls.
			_trafficLightView.TrafficLightGrid.Width = 310
			_trafficLightView.TrafficLightControlsPanel.Margin = New Thickness(0.0, 0.0, 0.0, 10.0)
			_view.TrafficLightDetailsPanel.Children.Add(_trafficLightView)

			' The model is attached only after both subviews are in place.
			_view.Model = _model
			' Key presses on the view are watched for F1 help.
			AddHandler _view.KeyDown, AddressOf OnKeyDown
		End Sub


		''' <summary>
		''' Looks up a user group of the metadata by name; an empty or null name, missing user
		''' groups or no match give an empty string, and with duplicate names the first match wins.
		''' </summary>
		Private Function FindGroupTitleFromConfig(ByVal groupName As String) As String
			Dim grp As Group
			Dim title As String

			title = _
				String.Empty

			If String.IsNullOrEmpty(groupName) Then
				Return title
			End If

			If _metadata.UserGroups IsNot Nothing Then
				grp = _metadata.UserGroups.Where( _
					Function(p)
						Return p.Name = groupName
					End Function) _
					.FirstOrDefault()

				If grp IsNot Nothing Then
					title = grp.Title
				End If
			End If


			Return title
		End Function

		''' <summary>
		''' Same lookup as FindGroupTitleFromConfig, but against the groups from the data core; used
		''' for the titles of available links.
		''' </summary>
		Private Function FindGroupTitleFromMetadata(ByVal groupName As String) As String
			Dim grp As Group
			Dim title As String

			title = _
				String.Empty

			If String.IsNullOrEmpty(groupName) Then
				Return title
			End If

			If _linkGroups IsNot Nothing Then
				grp = _linkGroups.Where( _
						Function(p)
							Return p.Name = groupName
						End Function) _
						.FirstOrDefault()

				If grp IsNot Nothing Then
					title = grp.Title
				End If
			End If

			Return title
		End Function

		Friend Overrides Function HasValidationErrors() As Boolean
			' Checks run as filter, traffic light, title, then refresh interval and stop at the
			' first error, so only that one input gets focus.
			If HasFilterValidationErrors() Then
				Return True
			End If

			If HasTrafficLightValidationErrors() Then
				Return True
			End If

			' Reads the attached Validation.HasError property, which WPF sets when a binding
			' validation rule on the input fails.
			If CBool(_view.LinkPartTitleInput.GetValue(System.Windows.Controls.Validation.HasErrorProperty)) Then
				_view.LinkPartTitleInput.Focus()
				Return True
			End If

			If CBool(_view.RefreshIntervalInput.GetValue(System.Windows.Controls.Validation.HasErrorProperty)) Then
				_view.RefreshIntervalInput.Focus()
				Return True
			End If

			Return False
		End Function

		Private Function HasFilterValidationErrors() As Boolean
			If CBool(_filterView.TextBoxFilterValue1.GetValue(System.Windows.Controls.Validation.HasErrorProperty)) Then
				' The filter tab is selected before focusing so that the box with the error is
				' visible.
				_view.SelectFilterTab()
				_filterView.TextBoxFilterValue1.Focus()
				Return True
			End If

			If CBool(_filterView.TextBoxFilterValue2.GetValue(System.Windows.Controls.Validation.HasErrorProperty)) Then
				_view.SelectFilterTab()
				_filterView.TextBoxFilterValue2.Focus()
				Return True
			End If

			If CBool(_filterView.TextBoxCalculationValue.GetValue(System.Windows.Controls.Validation.HasErrorProperty)) Then
				_view.SelectFilterTab()
				_filterView.TextBoxCalculationValue.Focus()
				Return True
			End If

			Return False
		End Function

		Private Function HasTrafficLightValidationErrors() As Boolean
			If CBool(_trafficLightView.TextBoxLimitGreen.GetValue(System.Windows.Controls.Validation.HasErrorProperty)) Then
				' The traffic-light tab is brought forward before focusing, as in
				' HasFilterValidationErrors.
				_view.SelectTrafficLightTab()
				_trafficLightView.TextBoxLimitGreen.Focus()
				Return True
			End If

			If CBool(_trafficLightView.TextBoxLimitYellow.GetValue(System.Windows.Controls.Validation.HasErrorProperty)) Then
				_view.SelectTrafficLightTab()
				_trafficLightView.TextBoxLimitYellow.Focus()
				Return True
			End If

			Return False
		End Function

		''' <summary>
		''' Determines whether the configurator can be closed.
		''' </summary>
		Friend Overrides Function CanUnload() As Boolean
			' the configurator can always be closed
			Return True
		End Function

		''' <summary>
		''' Initializes the groups.
		''' </summary>
		Private Sub InitializeGroups()
			Dim linkInfoItemGroup As LinkInfoItemGroup

			' A missing group collection is replaced by an empty one on the metadata itself, even
			' if the dialog is later cancelled.
			If _metadata.UserGroups Is Nothing Then
				_metadata.UserGroups = New Groups()
			End If

			Dim itemGroups As LinkInfoItemGroups = New LinkInfoItemGroups(_metadata.UserGroups)

			' One LinkInfoItemGroup carrying name and title is created for each user group.
			For Each userGroup As Group In _metadata.UserGroups
				linkInfoItemGroup = New LinkInfoItemGroup()
				linkInfoItemGroup.Name = userGroup.Name
				linkInfoItemGroup.Title = userGroup.Title

				itemGroups.Add(linkInfoItemGroup)
			Next

			' Needs SelectedLinksList to be loaded already; the selected links are matched to the
			' groups built above.
			itemGroups.AssignLinksToGroups(_model.SelectedLinksList)

			_model.LinkInfoItemGroups = itemGroups
		End Sub

		''' <summary>
		'''     Loads the available links list.
		''' </summary>
		Private Sub LoadAvailableLinksList()
			Dim lit As LinkInfoItem
			Dim tree As LinkTreeInfoItem

			' clone existing links
			Dim availableLinks As ObservableCollection(Of LinkInfoItem) = New ObservableCollection(Of LinkInfoItem)()

			' Links without permission are skipped, so they never appear as choices.
			For Each link As LinkPartLink In _metadata.Links
				' only permitted links are added to the list
				If link.HasPermission = False Then
					Continue For
				End If

				' Klon
				lit = New LinkInfoItem(link, Nothing, _metadata.IsUserDefinedUrlAllowed)
				lit.GroupTitle = FindGroupTitleFromMetadata(link.GroupName)
				availableLinks.Add(lit)
			Next

			_model.AvailableLinksList = availableLinks

			' The host's application menu tree supplies the management-center tree shown beside
			' the available links.
			tree = _part.Host.GetApplicationMenuTree()
			_model.ManagementCenterTree = tree.LinkTreeInfoItems
			_model.TitleManagementCenterLinks = My.Resources.Resources.Functions
		End Sub

		''' <summary>
		''' Loads the selected links list;
		''' </summary>
		Private Sub LoadSelectedLinksList()
			Dim selectedLinks As ObservableCollection(Of LinkInfoItem) = New ObservableCollection(Of LinkInfoItem)()
			Dim lit As LinkInfoItem
			Dim userGroup As Group

			If _metadata.ConfiguredLinks IsNot Nothing Then
				' Links are ordered by Position ascending, so positions 3, 1, 2 load as 1, 2, 3;
				' OrderBy is stable, so equal positions keep their stored order.
				For Each link As LinkPartLink In _metadata.ConfiguredLinks.OrderBy( _
					Function(ByVal sortLink As LinkPartLink) As Integer
						Return sortLink.Position
					End Function)

					lit = New LinkInfoItem(link, link.ConfigurationId, _
						_metadata.IsUserDefinedUrlAllowed)

					If _metadata.UserGroups IsNot Nothing Then
						' The group title comes from the metadata's user groups; with no matching
						' group the item's GroupTitle stays unset.
						userGroup = _metadata.UserGroups.TryGetItem(link.GroupName)
						If userGroup IsNot Nothing Then
							lit.GroupTitle = userGroup.Title
						End If
					End If

					selectedLinks.Add(lit)
				Next
			End If

			_model.SelectedLinksList = selectedLinks
		End Sub

		Private Sub LoadAvailableCCGroupsList()
			ControlCenterListsLoader.LoadAvailablePartGroupsList(_host)
		End Sub

		Private Sub LoadAvailableCCPartsList()
			' create parts clone
			_model.AvailableCCPartsList = New ObservableCollection(Of PartInfoItem)()

			' attention: clone the parts: otherwise, when adding other parts to the collection
			' the existing parts change their state as well
			' in order to make live data work in other parts, too, they have to be removed from
			' this collection

			' load parts into cache
			ControlCenterListsLoader.LoadAvailablePartsList(_host, Nothing)

			' Reads the named cache PartsList, which the loader call above fills, so the two calls
			' must stay in this order.
			Dim cache = NamedMemoryCache(Of Part).Create("PartsList")

			For Each cachedPart As Part In cache.Items
				' Cockpit and watchlist parts are left out; every other cached part is offered.
				If cachedPart.Type <> Enumerations.PartType.CockpitPart _
						AndAlso cachedPart.Type <> Enumerations.PartType.WatchlistPart Then
					_model.AvailableCCPartsList.Add(New PartInfoItem(cachedPart))
				End If
			Next
		End Sub

		''' <summary>
		'''     Update Settings of Selected Links
		''' </summary>
		Private Sub UpdateSettings()
			If _model.SelectedLinksList.Count > 0 Then
				For Each lit As LinkInfoItem In _model.SelectedLinksList
					lit.UpdateSettings()
				Next
			End If
		End Sub

		''' <summary>
		'''     Key down handler to handle F1 
		''' </summary>
		Private Sub OnKeyDown(ByVal sender As Object, ByVal e As System.Windows.Input.KeyEventArgs)
			' F1 is marked handled so it goes no further up the tree, and the host opens the help
			' topic LinkPartConfig.
			If (e.Key = Key.F1) Then
				e.Handled = True
				' Laden des HelpTopics durch die Methode showHelp(helpTopic As String) des Hosts
				_part.Host.ShowHelp("LinkPartConfig")
			End If
		End Sub
	End Class

	''' <summary>
	'''     LinkPartConfigurator Commands.
	''' </summary>
	Friend Class LinkPartConfiguratorCommands
		''' <summary>
		''' Shared RoutedCommand instances have no handler of their own; execution routes to the
		''' CommandBindings that InitializeCommandBindings adds to the view.
		''' </summary>
		Public Shared AddLinkCommand As RoutedCommand = New RoutedCommand()
		Public Shared AddLinkGroupCommand As RoutedCommand = New RoutedCommand()
		Public Shared DeleteLinkCommand As RoutedCommand = New RoutedCommand()
		Public Shared LinkMoveUpCommand As RoutedCommand = New RoutedCommand()
		Public Shared LinkMoveDownCommand As RoutedCommand = New RoutedCommand()
		Public Shared NewGroupAddCommand As RoutedCommand = New RoutedCommand()
		Public Shared NewGroupCancelCommand As RoutedCommand = New RoutedCommand()
		Public Shared ResetAllFiltersCommand As RoutedCommand = New RoutedCommand()
	End Class
End Namespace
