' Connects the list grid's events to its view model and presenter. Check-box edits are committed
' and handed to the view model, and the column header menu is rebuilt each time it opens. Layout
' serialization is limited to a few chosen view properties, and several toolbar actions toggle
' view model flags. Timing guards come from the view model or from monitors and are released by
' Dispatcher.BeginInvoke callbacks, at Render, Input or Loaded priority, so selection changes or
' row animation stay suppressed until the dispatcher reaches that stage. For client-mode lists,
' filter and sort changes are stored in the presenter's metadata and a snapshot of the filtered
' rows and totals is passed to the view model.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Linq
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Xps.Packaging
Imports System.Windows.Xps.Serialization
Imports System.Windows.Controls
Imports System.Windows.Shapes
Imports System.Windows.Threading
Imports Renlarex.Core.Data
Imports Renlarex.Core.Logging
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Common
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.Extensions
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.Common
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.Utilities
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.SearchControl
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.SearchControl.Helper
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.FilterConfiguration
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Extensions
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Reporting
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Trafficlight
Imports System
Imports Renlarex.Shared.Wpf.DragDock
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Converter
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Dialogs
Imports DevExpress.Data
Imports DevExpress.Xpf.Bars
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Grid.Native
Imports DevExpress.Xpf.NavBar
Imports Renlarex.Shared.RealTimeData.Common
Imports DevExpress.Mvvm
Imports DevExpress.Mvvm.DataAnnotations
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.ViewModel
Imports DevExpress.Xpf.RichEdit
Imports DevExpress.XtraPrinting.Localization
Imports Renlarex.OfficeLine.Shared

Namespace PartControls.List.View


Partial Friend Class ListPartView
	Inherits System.Windows.Controls.UserControl
	Implements IListPartView

	''' <summary>
	''' Handles the EditCheckedChanged event of editors.
	''' </summary>
	''' <param name="sender">The sender.</param>
	''' <param name="e">The <see cref="System.Windows.RoutedEventArgs"/> instance containing the event data.</param>
	Public Sub OnEditorCheckedChanged(sender As Object, e As RoutedEventArgs)
		Try
			' Runs only while the table view is editing and the view model allows editing. Any
			' exception is logged and swallowed so the grid's event handling goes on.
			If ListGridControl Is Nothing OrElse ListTableView Is Nothing OrElse Not ListTableView.IsEditing OrElse ViewModel Is Nothing OrElse Not ViewModel.IsEditingAllowed Then
				Return
			End If

			Dim editor As CheckEdit = TryCast(sender, CheckEdit)
			If editor Is Nothing OrElse Not editor.IsEditorActive Then
				Return
			End If

			' The editor's DataContext gives both the grid view and the column. If the column's
			' DataContext is not a ListColumnViewModel, TryCast passes Nothing to the view model.
			Dim cellData As DevExpress.Xpf.Grid.EditGridCellData = TryCast(editor.DataContext, DevExpress.Xpf.Grid.EditGridCellData)
			If cellData Is Nothing Then
				Return
			End If

			' Commits the editor's value into the grid before the view model is asked, so the row
			' and the editor hold the same value.
			cellData.View.PostEditor()

			Dim successful As Boolean
			' Passes the last accepted value and the new editor value. The view model reports
			' through the ByRef flag whether it took the change.
			ViewModel.UpdateDataEditFields(TryCast(cellData.Column.DataContext, ListColumnViewModel), _currentValue, editor.EditValue, successful)

			' On success the new value becomes the baseline for the next toggle. On failure
			' _currentValue keeps the old value and the routed event is marked handled, so later
			' handlers skip it.
			If successful Then
				_currentValue = editor.EditValue
			Else
				e.Handled = True
			End If
		Catch ex As Exception
			Renlarex.Core.Logging.ILoggerExtension.LogError(TraceLog.Logger, ex)
		End Try
	End Sub


	''' <summary>
	''' this handler is needded to force the checkbox update.
	''' the DevExpress control sometimes switch editor and mark it wrongly as modified.
	''' so the checkbox in the list could remain checked (meanwhile the database value is unchecked)
	''' see TaskId=15334
	''' </summary>
	Public Sub OnCheckEditPreviewMouseLeftButtonUp(sender As Object, e As MouseButtonEventArgs)
		Try
			If ListGridControl Is Nothing OrElse ListTableView Is Nothing OrElse Not ListTableView.IsEditing OrElse ViewModel Is Nothing OrElse Not ViewModel.IsEditingAllowed Then
				Return
			End If

			Dim editor As CheckEdit = TryCast(sender, CheckEdit)
			If editor Is Nothing OrElse Not editor.IsEditorActive Then
				Return
			End If

			' Reassigning the value converted by CBool makes the editor set its value again as a
			' Boolean, which forces a refresh. A Nothing value becomes False.
			editor.EditValue = CBool(editor.EditValue)
		Catch ex As Exception
			Renlarex.Core.Logging.ILoggerExtension.LogError(TraceLog.Logger, ex)
		End Try
	End Sub

	Private Sub OnShowGridMenu(sender As Object, e As GridMenuEventArgs)
		Select e.MenuType
			Case GridMenuType.Column
				If e.MenuInfo Is Nothing OrElse e.MenuInfo.Column Is Nothing Then Exit Sub
				Dim columnViewModel As ListColumnViewModel = TryCast(e.MenuInfo.Column.DataContext, ListColumnViewModel)

				' Removing before adding leaves exactly one Closed subscription if the same menu
				' instance is shown again. OnMenuClosed detaches it when the menu closes.
				RemoveHandler e.MenuInfo.Menu.Closed, AddressOf OnMenuClosed
				AddHandler e.MenuInfo.Menu.Closed, AddressOf OnMenuClosed

				' The grid's built-in column chooser entry is removed from every column menu.
				e.Customizations.Add(New RemoveBarItemAndLinkAction With {.ItemName = DefaultColumnMenuItemNamesBase.ColumnChooser})

				' Server-mode lists lose the grouping entries, so the user cannot group from the
				' column menu.
				If ViewModel.IsServerModeList Then
					e.Customizations.Add(New RemoveBarItemAndLinkAction With {.ItemName = DefaultColumnMenuItemNames.GroupBox})
					e.Customizations.Add(New RemoveBarItemAndLinkAction With {.ItemName = DefaultColumnMenuItemNames.GroupColumn})
				End If

				' The traffic light entry is added only when the column has a display field whose
				' traffic light is not Disabled. The Tag carries the column view model, so
				' OnEditTrafficLight knows which column was clicked.
				If columnViewModel IsNot Nothing AndAlso columnViewModel.DisplayField IsNot Nothing AndAlso columnViewModel.DisplayField.TrafficLight <> TrafficLightType.Disabled Then
					Dim editTrafficLight As BarButtonItem = New BarButtonItem() With {.Name = "EditTrafficLight", .Content = My.Resources.TrafficLightProperties, .Tag = columnViewModel}
					' The link index 0 and the Insert at position 0 both put this entry at the top
					' of the menu.
					editTrafficLight.SetValue(BarItemLinkActionBase.ItemLinkIndexProperty, 0)
					RemoveHandler editTrafficLight.ItemClick, AddressOf OnEditTrafficLight
					' The item gets the Name "EditTrafficLight" so OnMenuClosed can find it and
					' detach this handler.
					AddHandler editTrafficLight.ItemClick, AddressOf OnEditTrafficLight
					e.Customizations.Insert(0, editTrafficLight)
				End If

				' The caption follows the current state: it offers to hide the filter row while
				' the row is visible and to show it otherwise.
				Dim hideFilterButton As BarButtonItem = New DevExpress.Xpf.Bars.BarButtonItem With {.Content = If(ViewModel.IsAutoFilterRowVisible, My.Resources.HideFilterRow, My.Resources.ShowFilterRow)}
				RemoveHandler hideFilterButton.ItemClick, AddressOf OnMenuToggleAutoFilterRow
				AddHandler hideFilterButton.ItemClick, AddressOf OnMenuToggleAutoFilterRow
				e.Customizations.Add(hideFilterButton)

		End Select
	End Sub

	Private Sub OnMenuClosed(sender As Object, e As EventArgs)
		'http://supportcenter.devexpress.com/ticket/details/t165016/how-to-implement-the-standard-column-menu-that-is-shown-on-right-click-on-and-column-header-in-a-grid-control
		Dim popup As DataControlPopupMenu = TryCast(sender, DataControlPopupMenu)
		If popup Is Nothing Then Exit Sub

		RemoveHandler popup.Closed, AddressOf OnMenuClosed
		For Each i As IBarItem In popup.Items
			Dim button As DevExpress.Xpf.Bars.BarButtonItem = TryCast(i, DevExpress.Xpf.Bars.BarButtonItem)
			If button Is Nothing Then Continue For
			If button.Name = "EditTrafficLight" Then
				RemoveHandler button.ItemClick, AddressOf OnEditTrafficLight
			End If
		Next
	End Sub

	Private Sub OnEditTrafficLight(sender As Object, e As DevExpress.Xpf.Bars.ItemClickEventArgs)
		' Exits quietly when there is no item or no Tag, when the Tag is not a
		' ListColumnViewModel, or when the column has no display field.
		If e Is Nothing OrElse e.Item Is Nothing Then Exit Sub
		If e.Item.Tag Is Nothing Then Exit Sub

		Dim columnViewModel As ListColumnViewModel = TryCast(e.Item.Tag, ListColumnViewModel)
		If columnViewModel IsNot Nothing Then
			If columnViewModel.DisplayField Is Nothing Then Exit Sub
			' If the display field is not a ListPartField, TryCast hands Nothing to the dialog
			' method.
			ShowTrafficLightConfigurationDialog(TryCast(columnViewModel.DisplayField, ListPartField))
		End If
	End Sub

	Private Sub ListGridControl_OnAllowProperty(sender As Object, e As DevExpress.Xpf.Core.Serialization.AllowPropertyEventArgs)
		' The grid's filter string is kept out of the serialized layout. For client-mode lists the
		' filter criteria are stored in the part metadata by ListGridControl_OnFilterChanged
		' instead.
		If DataControlBase.FilterStringProperty.Equals(e.DependencyProperty) Then
			e.Allow = False
		End If
	End Sub

	Private Sub Column_OnAllowProperty(sender As Object, e As DevExpress.Xpf.Core.Serialization.AllowPropertyEventArgs)
		' Blocks every property of the column from layout serialization.
		e.Allow = False
	End Sub

	Private Sub ListTableView_OnAllowProperty(sender As Object, e As DevExpress.Xpf.Core.Serialization.AllowPropertyEventArgs)
		' Explicitly allows the filter row and total summary visibility and blocks the search
		' string. Any other property keeps whatever Allow value it came with.
		If TableView.ShowAutoFilterRowProperty.Equals(e.DependencyProperty) Then
			'User could force to show the filter row via context menu (if it hides because of width)
			e.Allow = True
		End If
		If DataViewBase.ShowTotalSummaryProperty.Equals(e.DependencyProperty) Then
			e.Allow = True
		End If
		If DataViewBase.SearchStringProperty.Equals(e.DependencyProperty) Then
			e.Allow = False
		End If
	End Sub

	''' <summary>
	'''Shows the Column Chooser for the ListGrid.
	''' </summary>
	Friend Sub ShowColumnConfig()
		Try
			If ViewModel IsNot Nothing Then
				' Each call flips the visibility, so the same method both opens and closes the
				' chooser.
				ViewModel.IsColumnChooserVisible = Not ViewModel.IsColumnChooserVisible

				If ViewModel.IsColumnChooserVisible Then
					' The chooser header takes the height of the grid's PART_HeadersPanel so it
					' lines up with the column headers. If that element is not found, the height
					' stays unchanged.
					Dim presenter As ContentPresenter = TryCast(DevExpress.Xpf.Core.Native.LayoutHelper.FindElementByName(ListGridControl, "PART_HeadersPanel"), ContentPresenter)

					If presenter IsNot Nothing Then
						ColumnChooserHeader.Height = presenter.ActualHeight
					End If

					' The chooser column is opened to 200 pixels; closing it sets the width back
					' to 0 and collapses the splitter and the panel.
					ColumnChooserColumn.Width = New GridLength(200, GridUnitType.Pixel)
					ColumnChooserSplitter.Visibility = Visibility.Visible
					ColumnChooserGrid.Visibility = Visibility.Visible
				Else
					ColumnChooserColumn.Width = New GridLength(0, GridUnitType.Pixel)
					ColumnChooserSplitter.Visibility = Visibility.Collapsed
					ColumnChooserGrid.Visibility = Visibility.Collapsed
				End If
			End If
		Catch ex As Exception
			Renlarex.Core.Logging.ILoggerExtension.LogError(TraceLog.Logger, ex)
		End Try
	End Sub

	Private Sub HideColumnConfig(sender As Object, e As RoutedEventArgs)
		' Works only because ShowColumnConfig toggles, so this handler depends on the chooser
		' being open when it fires.
		ShowColumnConfig()
	End Sub

	Public Sub ShowGroupPanel()
		If ViewModel Is Nothing Then Exit Sub

		' When the group panel is not allowed, nothing changes.
		If ViewModel.IsGroupPanelAllowed Then
			ViewModel.IsGroupPanelVisible = Not ViewModel.IsGroupPanelVisible
		End If
	End Sub

	Private Sub OnMenuToggleAutoFilterRow(sender As Object, e As DevExpress.Xpf.Bars.ItemClickEventArgs)
		ToggleAutoFilterRow()
	End Sub

	Public Sub ToggleAutoFilterRow()
		If ViewModel Is Nothing Then Exit Sub

		ViewModel.IsAutoFilterRowVisible = Not ViewModel.IsAutoFilterRowVisible
	End Sub

	''' <summary>
	''' Shows the search control
	''' </summary>
	Public Sub ShowSearchControl()
		If ViewModel Is Nothing Then
			Exit Sub
		End If

		If ViewModel.IsSearchContolAllowed Then
			' With a data-edit parent, the presenter asks the parent to show its search. Otherwise
			' the local SearchControl's visibility is flipped. The view model's ShowSearchControl
			' flag is toggled in both cases.
			If ViewModel.HasDataEditParent Then
				_presenter.RaiseShouldParentShowSearchControl(New EventArgs())
			Else
				If SearchControl.Visibility = Visibility.Visible Then
					SearchControl.Visibility = Visibility.Collapsed
				Else
					SearchControl.Visibility = Visibility.Visible
				End If
			End If
			ViewModel.ShowSearchControl = Not ViewModel.ShowSearchControl
		End If
		' The button bar is refreshed even when search is not allowed. It is not refreshed when
		' there is no view model.
		UpdateButtonBar()
	End Sub

	''' <summary>
	''' Shows the Total Summaries for the ListGrid.
	''' </summary>
	Public Sub ShowTotalSummaries()
		If ViewModel Is Nothing Then Exit Sub

		If ViewModel.IsTotalSummaryAllowed Then
			ViewModel.IsTotalSummaryVisible = Not ViewModel.IsTotalSummaryVisible
		End If
	End Sub

	Public Function BeginInitialize() As IDisposable
		' The caller disposes the returned guard to leave the initialization state held by
		' _partControlInitMonitor.
		Return _partControlInitMonitor.EnterWithSafeDisposable()
	End Function


	Private Sub ListGridControl_OnAsyncOperationStarted(sender As Object, e As RoutedEventArgs)
		ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx())
	End Sub

	Private Sub ListGridControl_OnAsyncOperationCompleted(sender As Object, e As RoutedEventArgs)
		ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx())
		' Only server-mode lists need the selection guards below.
		If ViewModel Is Nothing OrElse Not ViewModel.IsServerModeList Then Return

		' A new guard keeps implicit selection changes ignored until the dispatcher runs
		' Render-priority work.
		Dim ignoreOnceGuard As IDisposable = ViewModel.BeginIgnoreImplicietSelectionChanges(False)
		Dispatcher.BeginInvoke(DispatcherPriority.Render, New Action(Sub() ignoreOnceGuard.SafeDispose()))
		' Releases the guard taken in
		' IgnoreSelectionChangesUntilUserInputIsPossibleAndAsyncOpFinished once Input-priority
		' work runs. Render is the higher priority, so the guard from this handler is released
		' first.
		Dispatcher.BeginInvoke(DispatcherPriority.Input, New Action(Sub() _ignoreSelectionWhileAsyncOperationCompletedGuard.SafeDispose()))
	End Sub

	''' <summary>
	''' 1: Because the old Implicit Selection is added by ViewModel?.RecomputFocusedIndexAndReselectFocusedItem if we click and data are loaded
	''' 2: At close of the Form this SelectonChange will be trigerd again with a Nothing Parameter, because this.ListTableView.IsFocusedRowInEditing returns tru but SelectedItemInternal is nothing and this erase the last Line from Focus
	''' </summary>
	Private Sub ListGridControl_OnSelectedItemChanged(sender As Object, e As SelectedItemChangedEventArgs)
		ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx(), ListPartHelper.ListLoggingType.SelectedItem, "ViewModel{0}", If(ViewModel Is Nothing, " is Nothing", " IgnoreSelectionChangesFromSelectedItemInternal " & ViewModel.IgnoreImplicietSelectionChanges))
		' Acts only while implicit selection changes are ignored or there is no view model. The
		' focused row is cleared when its handle equals -999997, or when the view model has no
		' internal selected item.
		If ViewModel Is Nothing OrElse ViewModel.IgnoreImplicietSelectionChanges Then
			If Me.ListTableView.FocusedRowHandle = -999997 Then
				Me.ListTableView.FocusedRowHandle = GridControl.InvalidRowHandle
			End If
			If ViewModel IsNot Nothing AndAlso ViewModel.SelectedItemInternal Is Nothing Then
				Me.ListTableView.FocusedRowHandle = GridControl.InvalidRowHandle
			End If
		End If
	End Sub

	Private Sub IgnoreSelectionChangesUntilUserInputIsPossible()
		If ViewModel Is Nothing Then Exit Sub

		' The guard lives until the dispatcher reaches Render priority, so selection changes
		' raised during the pending layout pass are ignored.
		Dim ignoreSelectionChangeGuard As IDisposable = ViewModel.BeginIgnoreImplicietSelectionChanges(False)
		' ReSharper disable once AccessToStaticMemberViaDerivedType
		Dispatcher.BeginInvoke(DispatcherPriority.Render, New Action(Sub() ignoreSelectionChangeGuard.SafeDispose()))
	End Sub

	Private Sub IgnoreSelectionChangesUntilUserInputIsPossibleAndAsyncOpFinished()
		IgnoreSelectionChangesUntilUserInputIsPossible()

		' Asynchronous server-mode lists also get a second guard that lasts until
		' ListGridControl_OnAsyncOperationCompleted releases it.
		If ViewModel Is Nothing OrElse Not ViewModel.IsAsyncServerModeList Then Exit Sub

		' While a guard is already stored in the field, no second one is taken.
		If _ignoreSelectionWhileAsyncOperationCompletedGuard IsNot Nothing Then Exit Sub

		_ignoreSelectionWhileAsyncOperationCompletedGuard = ViewModel.BeginIgnoreImplicietSelectionChanges(False)
	End Sub

	''' <summary>
	''' While the part initializes (BeginInitialize), the grid batches its data updates.
	''' </summary>
	Private Sub OnIsInitBegin()
		' Must be paired with OnIsInitEnd, because the grid only applies the batched data changes
		' at EndDataUpdate.
		ListGridControl.BeginDataUpdate()
	End Sub

	Private Sub OnIsInitEnd()
		ListGridControl.EndDataUpdate()
	End Sub

	''' <summary>
	''' Row animation is switched off for the first guard and the previous kind is restored after
	''' the last one.
	''' </summary>
	Private Sub OnDisableListRowAnimationBegin()
		' The current kind is saved so OnDisableListRowAnimationEnd can restore it.
		_oldRowAnimationKind = ListTableView.RowAnimationKind
		ListTableView.RowAnimationKind = RowAnimationKind.None
	End Sub

	Private Sub OnDisableListRowAnimationEnd()
		ListTableView.RowAnimationKind = _oldRowAnimationKind
	End Sub

	''' <summary>
	''' With the default Loaded priority, animation stays off until the dispatcher runs
	''' Loaded-priority work after the pending render.
	''' </summary>
	Private Sub DisableRowAnimationTemporaly(Optional ByVal priority As DispatcherPriority = DispatcherPriority.Loaded)
		If ViewModel Is Nothing Then Exit Sub

		Dim disableRowAnimationGuard As IDisposable = _disableListRowAnimationMonitor.EnterWithSafeDisposable()

		' ReSharper disable once AccessToStaticMemberViaDerivedType
		Dispatcher.BeginInvoke(priority, New Action(Sub() disableRowAnimationGuard.SafeDispose()))
	End Sub

	Private Sub DisableRowAnimationTemporalyAndAsyncOpIsFinished()

		If ViewModel Is Nothing Then Exit Sub

		Dim rowAnimationGuard As IDisposable = _disableListRowAnimationMonitor.EnterWithSafeDisposable()
		' The guard is also kept in _disableListRowAnimationGuard, and the same instance is
		' disposed at Loaded priority.
		_disableListRowAnimationGuard = rowAnimationGuard

		' ReSharper disable once AccessToStaticMemberViaDerivedType
		Dispatcher.BeginInvoke(DispatcherPriority.Loaded, New Action(Sub() rowAnimationGuard.SafeDispose()))
	End Sub

	Private Sub ListTableView_BeforeLayoutRefresh(sender As Object, e As DevExpress.Xpf.Core.CancelRoutedEventArgs)
		' Cancels the layout refresh while the view has no view model.
		If ViewModel Is Nothing Then
			e.Cancel = True
		End If
	End Sub

	''' <summary>
	''' Stores the current FilterCriterea of ListPartView in ListPartPart
	''' </summary>
	Private Sub ListGridControl_OnFilterChanged(sender As Object, e As RoutedEventArgs)
		' Stores the filter only after the Loaded handler has run and only for client-mode lists.
		' The visible rows are then recomputed for the view model and the title is refreshed.
		If _loadedEventExecuted AndAlso ViewModel IsNot Nothing AndAlso ViewModel.IsClientModeList Then
			FilterHelper.StoreFilterCriteriaInListPart(Me.ListGridControl.FilterCriteria, Me._presenter.MyMetadata)

			If ViewModel IsNot Nothing Then
				ViewModel.UpdateRequestParams(GetSearchResult())
				NotifyTitle()
			End If
		End If
	End Sub

	Private Sub NotifyTitle()
		If ViewModel IsNot Nothing Then
			Dim presenter As PartControlBase = TryCast(ViewModel.Presenter, PartControlBase)
			If presenter IsNot Nothing Then
				presenter.NotifyTitle()
			End If
		End If
	End Sub

	''' <summary>
	''' Stores the current SortInfo of ListPartView in ListPartPart
	''' </summary>
	Private Sub ListGridControl_OnEndSorting(sender As Object, e As RoutedEventArgs)
		' Same flow as the filter handler, for sort info, without refreshing the title.
		If _loadedEventExecuted AndAlso ViewModel IsNot Nothing AndAlso ViewModel.IsClientModeList Then
			FilterHelper.StoreSortInfoInListPart(Me.ListGridControl.SortInfo, Me._presenter.MyMetadata)

			If ViewModel IsNot Nothing Then
				ViewModel.UpdateRequestParams(GetSearchResult())
			End If
		End If
	End Sub

	Private Function GetSearchResult() As Renlarex.Shared.RealTimeData.Common.DataQueryResult
		' Returns Nothing for server-mode lists, and also when the grid, the table view or its
		' DataController is missing. The caller must have checked that ViewModel is not Nothing.
		Dim queryResult As Renlarex.Shared.RealTimeData.Common.DataQueryResult = Nothing

		If ViewModel.IsServerModeList Then
			Return Nothing
		End If

		If ListGridControl IsNot Nothing AndAlso ListTableView IsNot Nothing AndAlso ListGridControl.DataController IsNot Nothing Then
			queryResult = New Renlarex.Shared.RealTimeData.Common.DataQueryResult
			queryResult.HasMoreData = ViewModel.HasMoreData
			queryResult.ComfortFilter = ListTableView.SearchString
			queryResult.Rows = New RowSet()
			' Rows come back in the current filter and sort order. Items that are not Row objects
			' are dropped by OfType.
			Dim filteredRows As IList = ListGridControl.DataController.GetAllFilteredAndSortedRows()
			If filteredRows IsNot Nothing Then
				queryResult.Rows.AddRange(filteredRows.OfType(Of Renlarex.Shared.RealTimeData.Common.Row))
				If ViewModel IsNot Nothing AndAlso ListGridControl IsNot Nothing AndAlso ListGridControl.TotalSummary IsNot Nothing Then
					Dim totals As List(Of GridSummaryItem) = New List(Of GridSummaryItem)()
					For Each summaryItem As GridSummaryItem In ListGridControl.TotalSummary
						' Only Sum and SingleValue summaries go into the total line. For example,
						' a Sum item on "Amount" plus an item of another type gives a TotalLine
						' with only "Amount", set to the grid's computed total. If no item
						' qualifies, TotalLine is left unset.
						Select Case GetListPartSummaryType(summaryItem)
							Case ListPartSummaryType.Sum, ListPartSummaryType.SingleValue
								totals.Add(summaryItem)
						End Select
					Next
					If totals.Count > 0 Then
						queryResult.TotalLine = New Renlarex.Shared.RealTimeData.Common.Row()
						For Each summaryItem As GridSummaryItem In totals
							queryResult.TotalLine(summaryItem.FieldName) = ListGridControl.GetTotalSummaryValue(summaryItem)
						Next
					End If
				End If
			End If
		End If

		Return queryResult
	End Function

#Region "Ui Access"
#Region "Controls"
#Region "WPF Designer"
#End Region

#End Region
#End Region
End Class
End Namespace
