' Connects the list view model's events to the DevExpress grid and runs row drag and drop for the
' list. View-model handlers convert between list indices in ItemsSource and grid row handles, then
' set focus, selection or scrolling. Most of them run inside BeginIgnoreImplicietSelectionChanges
' so that grid-driven selection changes are not echoed back to the view model. Dragging goes
' through several handlers in order. A press on an already selected row arms
' _hasClickedForDragging, and a move past the drag threshold asks the presenter to start the drag.
' While the drag passes over the grid, a row adorner tracked in _previousAdornedElement is shown
' and the grid scrolls near its edges. A drop selects the target row and hands its key values to
' the presenter, and most handlers catch and log their exceptions instead of letting them escape.
Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports System.Collections.Specialized
Imports System.ComponentModel
Imports System.Linq
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Documents
Imports System.Windows.Input
Imports System.Windows.Threading
Imports DevExpress.Xpf.Grid
Imports Renlarex.Core.Logging
Imports Renlarex.[Shared].ControlCenter.Controller.PartControls.List.Extensions
Imports Renlarex.[Shared].ControlCenter.Controller.[Shared].Controls
Imports Renlarex.[Shared].ControlCenter.Controller.Tools
Imports Renlarex.[Shared].RealTimeData.Common
Imports Renlarex.[Shared].RealTimeData.Common.Enumerations

Namespace PartControls.List.View
	Partial Friend Class ListPartView
		Inherits UserControl
		Implements IListPartView
		Implements IDisposable

#Region "Fields"

#End Region

#Region "Events"

#Region "Grid"

		''' <summary>
		''' When the view model is about to move to no item while grid focus holds the sentinel
		''' handle -999997, the change is cancelled so the view model keeps its current item. Null
		''' arguments are ignored.
		''' </summary>
		Private Sub OnVmShouldIgnoreSelectionChange(sender As Object, e As ListPartViewModel.ShouldIgnoreSelectionChangeEventArgs)

			If (e Is Nothing) Then
				Return
			End If

			Try

				'Es kann passieren, dass die View und ListGrid nicht korreltien. 
				'Onbehalton, dass ListGrid.SelectedItem == null ist, aber auf dem Grid eine Zelle fokussiert ist.
				'Das passiert zb. wenn ein FilterVorgang, durch das Filtern alle Zeilen löscht und von runterklappbaren Liste geklickt wird und dann ein Bewegen auf der Tastatur vorgenommen wird.
				If (e.NewItem Is Nothing AndAlso ListTableView.FocusedRowHandle = -999997) Then
					e.Cancel = True
				End If
			Catch ex As Exception
				TraceLog.Logger.LogError(ex, "OnVmShouldIgnoreSelectionChange")
			End Try

		End Sub

		''' <summary>
		''' Moves grid focus back to the row whose selection the view model cancelled. The item is
		''' looked up in ItemsSource, for example at list index 3, which GetRowHandleByListIndex(3)
		''' turns into a handle. An item not found gives IndexOf -1, so focus is set to
		''' InvalidRowHandle and no row stays focused.
		''' </summary>
		Private Sub OnVmSelectedItemCanceled(sender As Object, e As EventArgs(Of Row))

			Try

				If Me.ViewModel Is Nothing Then
					Return
				End If
				Dim index As Integer = Me.ViewModel.ItemsSource.IndexOf(e.Value)
				Dim rowHandle = If(index >= 0, Me.ListGridControl.GetRowHandleByListIndex(index), GridControl.InvalidRowHandle)
				Me.ListTableView.FocusedRowHandle = rowHandle

			Catch ex As Exception
				TraceLog.Logger.LogError(ex, "OnVmSelectedItemCanceled")
			End Try

		End Sub

		Private Sub OnVmSelectedItemsChanged(sender As Object, e As EventArgs)

			Try

				If Me.ViewModel Is Nothing Then
					Return
				End If

				' In single-select mode a selected-items change leaves the button bar and total
				' summary as they are.
				If Not Me.ViewModel.IsMultiselect Then
					Return
				End If

				UpdateButtonBar()
				UpdateTotalSummary()
			Catch ex As Exception
				TraceLog.Logger.LogError(ex, "OnVmSelectedItemsChanged")
			End Try
		End Sub

		''' <summary>
		''' Commits any pending edit, redraws the focused row so it shows the changed value, and
		''' reopens the editor if one was open. isEditing must be read before CommitEditing, because
		''' after the commit the editor is no longer active.
		''' </summary>
		Private Sub OnVmEditDataFieldValueChanged(sender As Object, e As PropertyChangedEventArgs)

			Try
				Dim rowHandle = Me.ListTableView.FocusedRowHandle
				Dim isEditing = Me.ListTableView.IsEditing()
				Me.ListTableView.CommitEditing(True)
				' Without a focused row there is nothing to redraw, so the refresh is skipped.
				If (rowHandle <> DevExpress.Xpf.Grid.GridControl.InvalidRowHandle) Then
					ListGridControl.RefreshRow(rowHandle)
				End If
				If (isEditing) Then
					ListTableView.ShowEditor()
				End If
			Catch ex As Exception
				TraceLog.Logger.LogError(ex, "OnVmEditDataFieldValueChanged")
			End Try

		End Sub

		''' <summary>
		''' Acts only when the loaded flag is True and _wasEditorRejected was set. The flag is
		''' cleared before reopening the editor, so a later load does not open it a second time.
		''' </summary>
		Private Sub OnVmEditDataLoaded(sender As Object, e As EventArgs(Of Boolean))

			Try

				If e Is Nothing Then
					Return
				End If

				If Not e.Value Then
					Return
				End If

				If Me._wasEditorRejected Then
					Me._wasEditorRejected = False
					ListTableView.ShowEditor()

					If Not ListTableView.ActiveEditor Is Nothing Then
						' A popup-style editor such as a combo box also gets its drop-down opened,
						' so the user sees the newly loaded choices at once.
						Dim comboBoxEdit = TryCast(ListTableView.ActiveEditor, DevExpress.Xpf.Editors.PopupBaseEdit)

						If comboBoxEdit IsNot Nothing Then
							comboBoxEdit.IsPopupOpen = True
						End If
					End If
				End If

			Catch ex As Exception
				TraceLog.Logger.LogError(ex, "OnVmEditDataLoaded")
			End Try
		End Sub

		Private Sub OnVmEditDataLoading(sender As Object, e As EventArgs)

			Try
			Catch ex As Exception
				TraceLog.Logger.LogError(ex, "OnVmEditDataLoading")
			End Try

		End Sub

		''' <summary>
		''' Fills the caller's dictionary with one entry per grid column, keyed by GetColumnName,
		''' holding the visible index and the actual width. A hidden column gets position -1.
		''' </summary>
		Private Sub OnVmGetColumnInfos(sender As Object, e As EventArgs(Of Dictionary(Of String, Tuple(Of Integer, Double))))

			Try

				If Me.ListGridControl Is Nothing Then
					Return
				End If

				If Me.ListGridControl.Columns Is Nothing Then
					Return
				End If

				For Each grdColumn As GridColumn In ListGridControl.Columns

					Dim size = grdColumn.ActualWidth
					Dim position As Int32
					If grdColumn.Visible Then
						position = grdColumn.VisibleIndex

					Else
						position = -1
					End If
					' Example: a visible third column that is 120 wide adds (2, 120.0). If two
					' columns map to the same name, Dictionary.Add throws, the error is logged and
					' the remaining columns are not added.
					e.Value.Add(GetColumnName(grdColumn), New System.Tuple(Of Int32, Double)(position, size))
				Next

			Catch ex As Exception
				TraceLog.Logger.LogError(ex, "OnVmGetColumnInfos")
			End Try

		End Sub

		Private Sub OnVmNeedsRefresh(sender As Object, e As EventArgs)

			Try
				TraceLog.Logger.WithFuncCtx("OnVmNeedsRefresh").LogListExtendedVerbose("DxRefreshData")
				' Wrapping RefreshData in BeginSelection/EndSelection lets the grid handle
				' selection changes caused by the refresh as one batch.
				Me.ListGridControl.BeginSelection()
				Me.ListGridControl.RefreshData()
				Me.ListGridControl.EndSelection()
			Catch ex As Exception
				TraceLog.Logger.LogError(ex, "OnVmNeedsRefresh")
			End Try

		End Sub

		Private Sub OnVmNeedsRefreshSelection(sender As Object, e As EventArgs)

			Try

				' Returns while the view model is itself changing selection, so this handler does
				' not re-enter that change.
				If Me.ViewModel Is Nothing OrElse Me.ViewModel.IsSelectionChanging Then
					Return
				End If

				If ListTableView.FocusedRowHandle = -999997 Then

					'In diesem Fall hat der Anwender 'Escape' gedrückt und die Zelle hat den Fokus verloren.
					Return

				End If

				'Eventuell führt die Selektion auf der View (zb in allen Sort- und Filtermethoden) zu einer Datenanforderung.
				'Da wir gerade eine Selektion auf der View durchführen, müssen wir sie in eigentliche Selektion ignorieren.
				'In der eigentliche Selektion möchten wir nicht auf die Datenanforderung reagieren.

				Using Me.ViewModel.BeginIgnoreImplicietSelectionChanges(True)

					' The Using scope ends the ignore mode on every exit path, including the early
					' Returns below.
					If Me.ViewModel.IsMultiselect Then

						Dim items = Me.ViewModel.SelectedItemsInternal
						If items Is Nothing Then
							Return
						End If

						'BlockTotalSummary 
						Me._blockTotalSummary = True

						'BeginSelection - Damit wird die Liste bessser geschützt. in Renlarex.TestpilotDesktop.ComponentTest.ListDragDrop.MultiDrag_TwoDropInAlreadySelectedRow_DeletesSecondItem
						Me.ListGridControl.BeginSelection()
						' Grid selection is rebuilt from scratch. Items not in ItemsSource, or
						' without a valid row handle, are skipped rather than failing the rebuild.
						Me.ListGridControl.UnselectAll()

						' handleCount counts only the rows actually selected in the grid. Example:
						' three view-model items, one of them filtered out of the grid, gives 2.
						Dim handleCount = 0
						For Each item In items

							Dim listIndex = ViewModel.ItemsSource.IndexOf(item)
							If listIndex >= 0 Then

								Dim rowHandle = Me.ListGridControl.GetRowHandleByListIndex(listIndex)

								If rowHandle <> DevExpress.Xpf.Grid.GridControl.InvalidRowHandle Then
									TraceLog.Logger.WithFuncCtx("OnVmNeedsRefreshSelection").LogListExtendedVerbose(ListPartHelper.ListLoggingType.SelectedItem, "Add focused handle for position {0}", listIndex)
									Me.ListGridControl.SelectItem(rowHandle)
									handleCount += 1
								End If
							End If

						Next item


						' When none of the items could be selected, focus is cleared rather than
						' left on the last focused row.
						If handleCount = 0 Then
							'Standard im UI ist folgende - Wir möchen nicht die letzte Row selektiert haben.
							Me.ListTableView.FocusedRowHandle = DevExpress.Xpf.Grid.GridControl.InvalidRowHandle
						End If

						Me.ListGridControl.EndSelection()
						Me._blockTotalSummary = False
						Return

					Else

						' In single-select mode focus moves to the selected item's row. The row is
						' set only when it differs, which avoids a redundant focus change.
						Dim item = Me.ViewModel.SelectedItemInternal
						Dim listIndex As Integer
						If item IsNot Nothing Then
							listIndex = Me.ViewModel.ItemsSource.IndexOf(item)
						Else
							listIndex = -1
						End If

						If listIndex >= 0 Then

							Dim rowHandle = ListGridControl.GetRowHandleByListIndex(listIndex)
							If rowHandle <> DevExpress.Xpf.Grid.GridControl.InvalidRowHandle Then

								If ListTableView.FocusedRowHandle <> rowHandle Then

									TraceLog.Logger.WithFuncCtx("OnVmNeedsRefreshSelection").LogListExtendedVerbose(ListPartHelper.ListLoggingType.SelectedItem, "Reset focused handle to position {0}", listIndex)
									Me.ListTableView.FocusedRowHandle = rowHandle
								End If
							End If
						Else
							TraceLog.Logger.WithFuncCtx("OnVmNeedsRefreshSelection").LogListExtendedVerbose(ListPartHelper.ListLoggingType.SelectedItem, "Set focused handle to InvalidRowHandle")
							' Focus is cleared when there is no selected item or when the item is
							' not reported as a not-loaded row. A not-loaded selected item keeps
							' the current focus.
							If item Is Nothing OrElse Not ListPartHelper.IsNotLoadedRow(item) Then
								ListTableView.FocusedRowHandle = DevExpress.Xpf.Grid.GridControl.InvalidRowHandle
							End If
						End If
					End If
				End Using


			Catch ex As Exception
				TraceLog.Logger.LogError(ex, "OnVmNeedsRefreshSelection")
			End Try

		End Sub

		''' <summary>
		''' Scrolls the given item's row into view and focuses it. A null item, an item missing from
		''' ItemsSource or an item without a row handle changes nothing.
		''' </summary>
		Private Sub OnVmNeedsRefreshScrollPosition(sender As Object, e As EventArgs(Of Row))

			Try

				If Me.ViewModel Is Nothing OrElse e.Value Is Nothing Then
					Return
				End If

				If ListTableView.FocusedRowHandle = -999997 Then
					'In diesem Fall hat der Anwender 'Escape' gedrückt und die Zelle hat den Fokus verloren.
					Return
				End If

				Using Me.ViewModel.BeginIgnoreImplicietSelectionChanges(True)
					Dim listIndex = If(e.Value IsNot Nothing, Me.ViewModel.ItemsSource.IndexOf(e.Value), -1)

					If listIndex >= 0 Then

						Dim rowHandle = Me.ListGridControl.GetRowHandleByListIndex(listIndex)
						If rowHandle <> DevExpress.Xpf.Grid.GridControl.InvalidRowHandle Then

							TraceLog.Logger.WithFuncCtx("OnVmNeedsRefreshScrollPosition").LogListExtendedVerbose(ListPartHelper.ListLoggingType.SelectedItem, "Scroll focused handle to position {0}", listIndex)
							' Scrolling happens before the focus is set, so the row is already
							' visible when it becomes focused.
							Me.ListTableView.ScrollIntoView(rowHandle)
							Me.ListTableView.FocusedRowHandle = rowHandle
						End If
					End If

				End Using

			Catch ex As Exception
				TraceLog.Logger.LogError(ex, "OnVmNeedsRefreshScrollPosition")
			End Try

		End Sub

		Private Sub OnVmNeedsTotalLineRefresh(sender As Object, e As EventArgs)

			' The summary update is queued on the dispatcher at Render priority instead of running
			' inside the event, so it runs after the work already queued at higher priority.
			Me.Dispatcher.BeginInvoke(DispatcherPriority.Render, New Action(AddressOf UpdateTotalSummary))
		End Sub

#End Region

#Region "Daten"

		Private Sub OnVmDataLoaded(sender As Object, e As EventArgs(Of DataQueryResult))

			' Ends the grid's selection batch and then suppresses selection changes until the user
			' can interact. After that the notification is removed, unless ShowDataLoadingError
			' reports that it showed an error.
			Me.ListGridControl.EndSelection()
			IgnoreSelectionChangesUntilUserInputIsPossible()
			If Not Me.ShowDataLoadingError(e.Value) Then
				RemoveNotification()
			End If
		End Sub

		Private Sub OnVmExceptionOccured(sender As Object, e As EventArgs(Of Exception))

			'Die Ausnahme wird mit Send-Priorität über den Dispatcher aufgerufen, 
			'um sicherzustellen, dass die View mit dem Beenden des Ladevorgangs alle
			'aktuellen Events vom Datagrid abgearbeitet hat. Nur so kann verhindert werden,
			'dass die View noch konsistent ist. Ansonsten wird das Ereignis, dass eine 
			'Ausnahme aufgetreten ist, noch irgendein Teil der View mit einer InvalidOperatorException
			'quittieren.
			'
			Me.Dispatcher.Invoke(DispatcherPriority.Send, New Action(Sub() Me.ShowLoadDataException(e.Value)))

		End Sub

		Private Sub OnVmItemsSourceEndLoadingData(sender As Object, e As EventArgs)

			' Runs the summary update later, just like OnVmNeedsTotalLineRefresh, once loading has
			' finished.
			Me.Dispatcher.BeginInvoke(DispatcherPriority.Render, New Action(Sub() UpdateTotalSummary()))

		End Sub

		Private Sub OnVmItemsSourceCollectionChanged(sender As Object, e As NotifyCollectionChangedEventArgs)

			' Collection changes are handled only when no load is in progress and a view model
			' exists.
			If Me.ViewModel IsNot Nothing AndAlso Not Me.ViewModel.ItemsSource.IsLoadingData Then
				'ein Datenlade-Vorgang wird ja irgendwann auch zu einer Änderung der 
				'ItemsSource Collection führen. Diese Änderung lösen wir ab dem Zeitpunkt 
				'ignorieren aus, zu dem eine Änderung an der Collection stattfindet, auch
				'wenn IsLoadingData bereits auf True ist, die eigentliche Anfrage vom Server
				'aber noch nicht beantwortet ist. Erst wenn die Anfrage beantwortet wurde, d.h. 
				'die ItemsSource Collection in diesem Moment auch wirklich wieder gefüllt sind, 
				'werden die Änderungen vom SelectionChanged weitergelassen. Somit bleiben der
				'SelectionChanged Handler und die Requests der Detailparts und der ganzen Anwendung 
				'vor der Vielzahl von Aufrufen verschont.

				If e.Action = NotifyCollectionChangedAction.Add Then

					' For an Add, NewStartingIndex is the list index of the first new item. Its
					' row is scrolled into view when the grid has a handle for it.
					Dim rowHandle = Me.ListGridControl.GetRowHandleByListIndex(e.NewStartingIndex)

					If rowHandle <> DevExpress.Xpf.Grid.GridControl.InvalidRowHandle Then
						Me.ListTableView.ScrollIntoView(rowHandle)
					End If

					RefreshLocalRowDataServerMode()

				ElseIf e.Action = NotifyCollectionChangedAction.Remove Then

					RefreshLocalRowDataServerMode()

				End If
			End If
		End Sub

		''' <summary>
		''' Server-mode lists only. The order matters: selection changes are ignored first, then row
		''' animation is disabled, and only then is RefreshData called. This way the refresh neither
		''' triggers selection handling nor animates rows.
		''' </summary>
		Private Sub RefreshLocalRowDataServerMode()

			If Not Me.ViewModel.IsServerModeList Then
				Return
			End If

			'Vor dem RefreshLocalRowDataServerMode müssen wir alle SelectionChanges ignorieren.
			IgnoreSelectionChangesUntilUserInputIsPossibleAndAsyncOpFinished()

			'Vor dem RefreshLocalRowDataServerMode müssen wir RowAnimationsTemporalyDisable ignorieren.
			DisableRowAnimationTemporalyAndAsyncOpIsFinished()

			TraceLog.Logger.WithFuncCtx("RefreshLocalRowDataServerMode").LogListExtendedVerbose("DxRefreshData")
			Me.ListGridControl.RefreshData()

		End Sub

		''' <summary>
		''' Records the press point relative to the grid and arms dragging only when the press lands
		''' on a row that is already selected. A press anywhere else disarms, so the following move
		''' acts as a normal selection gesture.
		''' </summary>
		Private Sub OnListMouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)

			_dragStartPositionRelativeToListGridControl = e.GetPosition(ListGridControl)
			Dim row = TryGetRowFromOriginalSource(e.OriginalSource)
			If row IsNot Nothing Then
				' Rows are compared by reference, not by equality.
				If GetSelectedRows().Any(Function(r) r Is row) Then
					_hasClickedForDragging = True
					Return
				End If

			End If

			_hasClickedForDragging = False
		End Sub

		Private Sub Mouse_MouseUpEvent(sender As Object, e As MouseButtonEventArgs)

			' Releasing the button disarms dragging and removes any drop adorner that is still
			' shown.
			_hasClickedForDragging = False
			DeleteDropAdorner()
		End Sub

		''' <summary>
		''' Metadata and function set are checked first, because they are cheap, before the
		''' drag-threshold test and reading the key values.
		''' </summary>
		Private Sub OnListMouseMove(sender As Object, e As MouseEventArgs)

			If _presenter Is Nothing Then
				Return
			End If

			'Optimization for Metadataloading.
			If _presenter.MyMetadata Is Nothing Then
				Return
			End If

			If _presenter.MyMetadata.FunctionSet Is Nothing Then
				Return
			End If

			' Dragging is considered only when the function set contains a drag-drop function.
			If Not _presenter.MyMetadata.FunctionSet.Functions.Any(Function(fn) fn.FunctionCall IsNot Nothing AndAlso fn.FunctionCall.Type = FunctionCallType.DragDrop) Then
				Return
			End If

			If e.LeftButton = MouseButtonState.Pressed Then
				If Not _hasClickedForDragging Then
					Return
				End If

				' UIHelper.IsDragging decides from the recorded start point and the current point
				' whether the pointer has moved far enough to count as a drag.
				If Not UIHelper.IsDragging(_dragStartPositionRelativeToListGridControl, e.GetPosition(ListGridControl)) Then
					Return
				End If

				' Key field values of the selected rows. A null or empty result means there is
				' nothing to drag.
				Dim selectedkfvs = GetKeyFieldValues(False)

				If selectedkfvs Is Nothing Then
					Return
				End If

				If selectedkfvs.Count = 0 Then
					Return
				End If

				' Dragging several rows also needs a drag-drop function that supports multiselect.
				' Without one the drag is disarmed and an error box is shown.
				If selectedkfvs.Count > 1 Then


					If Not _presenter.MyMetadata.FunctionSet.Functions.Any(Function(fn) fn.FunctionCall IsNot Nothing AndAlso fn.FunctionCall.Type = FunctionCallType.DragDrop AndAlso fn.IsMultiselectSupported) Then

						_hasClickedForDragging = False
						' Disarming before the message box means that releasing and pressing again
						' is needed to retry.
						_presenter.Host.ShowCustomMessageBox(Me, My.Resources.Resources.NoDragDropMultiSelect, MessageType.Error_Ok, "", "", "", False, True, False, Nothing)
						Return
					End If
				End If

				_presenter.StartDragDrop(_presenter.AppFunctionManager, _presenter.MyMetadata.FunctionSet, _presenter.MyMetadata.ConfigurationId, _presenter.MyMetadata.DataSource, selectedkfvs)
				' Disarming after the start makes one press start at most one drag.
				_hasClickedForDragging = False
			End If

		End Sub


		''' <summary>
		''' Dropping is allowed only over a row and when the presenter accepts the data for this
		''' function set. Otherwise the adorner is removed and the effect is None. Handled is set in
		''' both cases.
		''' </summary>
		Private Sub OnListDragOver(sender As Object, args As DragEventArgs)

			Dim row = TryGetRowFromOriginalSource(args.OriginalSource)
			If (row IsNot Nothing) AndAlso _presenter IsNot Nothing AndAlso _presenter.MyMetadata IsNot Nothing AndAlso _presenter.CanDrop(args.Data, _presenter.MyMetadata.FunctionSet) Then
				ScrollOnDragOver(ListGridControl, args)
				SetDropAdorner(TryGetRowControlFromOriginalSource(args.OriginalSource), AdornerPositionEnum.Item)
				args.Effects = DragDropEffects.Move
			Else
				DeleteDropAdorner()
				args.Effects = DragDropEffects.None
			End If

			args.Handled = True

		End Sub

		Private Sub OnListDragLeave(sender As Object, args As DragEventArgs)

			' The adorner is removed even without a presenter, and the presenter's drag state is
			' reset when it exists.
			DeleteDropAdorner()

			If Me._presenter Is Nothing Then
				Return
			End If

			_presenter.ResetDragDrop()

		End Sub

		Private Sub OnListDrop(sender As Object, args As DragEventArgs)

			DeleteDropAdorner()

			If _presenter Is Nothing Then
				Return
			End If

			If Me._presenter.MyMetadata Is Nothing Then
				Return
			End If

			Dim row = TryGetRowFromOriginalSource(args.OriginalSource)
			' The drop target row becomes the only selected row unless it already is. Then the
			' presenter executes the drop with that row's key field values and resets its drag
			' state.
			If (row IsNot Nothing) AndAlso _presenter.CanDrop(args.Data, _presenter.MyMetadata.FunctionSet) Then
				If ListGridControl.SelectedItems Is Nothing OrElse
					 ListGridControl.SelectedItems.Count <> 1 OrElse
					 Not Object.ReferenceEquals(row, ListGridControl.SelectedItem) Then
					ListGridControl.UnselectAll()
					ListGridControl.SelectedItem = row
				End If

				If _presenter IsNot Nothing AndAlso _presenter.MyMetadata IsNot Nothing Then
					_presenter.ExecuteDrop(args.Data, _presenter.AppFunctionManager, _presenter.MyMetadata.FunctionSet, _presenter.MyMetadata.ConfigurationId, _presenter.MyMetadata.DataSource, GetKeyFieldValues(row))

					_presenter.ResetDragDrop()
				End If
			End If

		End Sub

		''' <summary>
		''' Auto-scroll during a drag. A point within 24 of the top, or within 16 of the bottom,
		''' starts a one-shot 200 ms timer. For example, with ActualHeight 400 the bottom zone
		''' begins above Y 384. New timers are created on each DragOver call.
		''' </summary>
		Private Async Sub ScrollOnDragOver(grid As FrameworkElement, args As DragEventArgs)

			Dim currentListIndex As Integer = -1
			Dim timeInterval As TimeSpan = TimeSpan.FromMilliseconds(200)
			Dim lastListIndex = ListGridControl.VisibleRowCount - 1

			'Oberes Timeout
			Dim topTimer = New DispatcherTimer(DispatcherPriority.Send) With {.Interval = timeInterval}
			AddHandler topTimer.Tick, Sub(s, e)
										  ' Stopping inside Tick makes each timer fire only once.
										  topTimer.Stop()

										  ' At visible index 0 there is no row above, so the top
										  ' timer does not scroll.
										  If currentListIndex > 0 Then
											  ListGridControl.ScrollToRow(ListGridControl.GetRowHandleByVisibleIndex(currentListIndex - 1))
										  End If
									  End Sub

			'Unteres Timeout
			Dim bottomTimer = New DispatcherTimer(DispatcherPriority.Send) With {.Interval = timeInterval}
			AddHandler bottomTimer.Tick, Sub(s, e)
											 bottomTimer.Stop()

											 If currentListIndex = lastListIndex Then
												 ListGridControl.ScrollToRow(currentListIndex + 1)
											 End If
										 End Sub

			Dim pointRelativeToGrid = args.GetPosition(Me.ListGridControl)
			Dim topOffset = 24
			Dim bottomOffset = grid.ActualHeight - 16

			If pointRelativeToGrid.Y < topOffset Then

				' The top zone keeps the visible index of the top row; the timer scrolls to the row
				' shown above it.
				currentListIndex = Me.ListTableView.TopRowIndex
				topTimer.Start()

			ElseIf pointRelativeToGrid.Y > bottomOffset Then

				' The bottom zone takes the list index of the last visible row and compares it
				' with lastListIndex when the timer fires.
				currentListIndex = Me.ListGridControl.GetListIndexByRowHandle(Me.ListGridControl.GetRowHandleByVisibleIndex(Me.ListGridControl.VisibleRowCount - 1))
				bottomTimer.Start()
			End If

		End Sub

		''' <summary>
		''' Keeps a single drop adorner, tracked in _previousAdornedElement. The same element leaves
		''' the adorner as it is. Nothing removes it. A new element removes the previous adorner
		''' before the new one is added and remembered.
		''' </summary>
		Private Sub SetDropAdorner(element As UIElement, position As AdornerPositionEnum)
			Try

				If _previousAdornedElement Is element Then
					Return
				End If

				If element Is Nothing Then
					DeleteDropAdorner()
					Return
				End If

				Dim layer = System.Windows.Documents.AdornerLayer.GetAdornerLayer(element)
				' IsHitTestVisible False keeps the adorner from catching the drag events meant for
				' the row beneath it.
				Dim adorner As RowPositionAdorner = New RowPositionAdorner(element, position) With {.IsHitTestVisible = False}
				Dim elementAdorner = layer.GetAdorners(element)
				DeleteDropAdorner()
				layer.Add(adorner)
				_previousAdornedElement = element
			Catch ex As Exception
				TraceLog.Logger.LogError(ex, "SetDropAdorner")
			End Try
		End Sub

		''' <summary>
		''' Removes the first adorner on the remembered element and forgets that element. With no
		''' remembered element, no layer or no adorners, it does nothing.
		''' </summary>
		Private Sub DeleteDropAdorner()

			Try
				If _previousAdornedElement Is Nothing Then
					Return
				End If

				Dim layer = System.Windows.Documents.AdornerLayer.GetAdornerLayer(_previousAdornedElement)
				If layer Is Nothing Then
					Return
				End If

				Dim adorner = layer.GetAdorners(_previousAdornedElement)
				If adorner Is Nothing Then
					Return
				End If

				layer.Remove(adorner(0))

				_previousAdornedElement = Nothing


			Catch ex As Exception
				TraceLog.Logger.LogError(ex, "DeleteDropAdorner")
			End Try
		End Sub

		''' <summary>
		''' Walks up from the element that raised the event to its enclosing RowControl. It returns
		''' Nothing when the source is not a FrameworkElement or is not inside a row.
		''' </summary>
		Private Function TryGetRowControlFromOriginalSource(originalSource As Object) As RowControl
			Dim originalDraggedSource = TryCast(originalSource, FrameworkElement)

			If originalDraggedSource IsNot Nothing Then
				Return UIHelper.TryFindParent(Of RowControl)(originalDraggedSource)
			End If

			Return Nothing

		End Function

		''' <summary>
		''' Gets the data row through the row control's RowData.Row. It returns Nothing wherever the
		''' chain breaks.
		''' </summary>
		Private Function TryGetRowFromOriginalSource(originalSource As Object) As Row

			Dim rowControl = TryGetRowControlFromOriginalSource(originalSource)
			If (rowControl IsNot Nothing) Then
				Dim rowData = TryCast(rowControl.DataContext, RowData)
				If (rowData IsNot Nothing) Then
					Return TryCast(rowData.Row, Row)
				End If
			End If
			Return Nothing

		End Function

#End Region

#End Region

#Region "Functions"

		''' <summary>
		''' Arranges the button bar, refreshes the secondary and primary bars, and then updates the
		''' button states, so the states apply to the newly arranged buttons.
		''' </summary>
		Public Sub ArrangeButton()

			ArrangeButtonBar()
			Me.SecondaryButtonBar.Refresh()
			Me.PrimaryButtonBar.Refresh()
			UpdateButtonBar()

		End Sub

#End Region

	End Class
End Namespace
