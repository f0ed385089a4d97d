' Moves the list's selection through a guarded, asynchronous path. SetSelectedItemAsync stores
' requests as postponed when they arrive while another change or an edit-data load is running, or
' when they target a not-loaded row. Otherwise it asks the presenter through
' NotifyItemSelectionChangingAsync whether the change may proceed, then either raises
' SelectedItemCanceled or commits the row, index and key. StartNotificationTimer debounces the
' selection-changed notification with a counter shared under _notificationTimerLock, so only the
' latest call loads edit data.
#Region " Imports "

Imports Renlarex.Core.Logging
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.Extensions
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData
Imports Renlarex.Shared.RealTimeData.Common

#End Region

Namespace PartControls.List.View
	Partial Friend Class ListPartViewModel
		Inherits ViewModelBase

		Implements IDisposable

#Region " Private Methods "

		Private Async Function SetSelectedItemAsync(row As Common.Row) As Task
			Try
				Dim oldRow = Me._selectedItem

				' While a change or edit-data load is underway, the request is only stored as
				' postponed and not applied here.
				If Me._isSelectionChanging OrElse Me.IsEditDataLoading Then
					TraceLog.Logger.WithFuncCtx("SetSelectedItemAsync").LogListExtendedVerbose(ListLoggingType.SelectedItem,
					                                                                           "Postponed because of IsSelectionChanging or IsEditDataLoading:\r\n{0}", row)
					Me.SetPostponedSelectedItem(row)

					Return
				End If

				If row IsNot Nothing AndAlso ListPartHelper.IsNotLoadedRow(row) Then
					TraceLog.Logger.WithFuncCtx("SetSelectedItemAsync").LogListExtendedVerbose(ListLoggingType.SelectedItem,
					                                                                           "Postponed because of IsNotLoadedRow")
					Me.SetPostponedSelectedItem(row)

					Return
				End If

				' The same reference means nothing changes; if this row is also the postponed one,
				' it is cleared so the final apply step does not select it again.
				If (Object.ReferenceEquals(oldRow, row)) Then
					'row is already selected

					If Me._postponedSelectedItemIsSet Then
						If Object.ReferenceEquals(row, Me._postponedSelectedItem) Then
							'clear SelectedItemPostponed to ensure, that we dont select the same record the second time
							Me.ClearPostponedSelectedItem(True)
						End If
					End If

					Return
				End If

				TraceLog.Logger.WithFuncCtx("SetSelectedItemAsync").LogListExtendedVerbose(ListLoggingType.SelectedItem, "olditem:{2}{0}{2}{2}newitem:{2}{1}", oldRow, row, Environment.NewLine)

				If Me.RaiseShouldIgnoreSelectionChange(row) Then
					TraceLog.Logger.WithFuncCtx("SetSelectedItemAsync").LogListExtendedVerbose(ListLoggingType.SelectedItem,
					                                                                           "Ignored because of ShouldIgnoreSelectionChangeEvent")

					Return
				End If

				' If a newer request overwrites the postponed item during the awaits below, it
				' stays set after the commit and is applied at the end.
				Me.SetPostponedSelectedItem(row)

				Me._isSelectionChanging = True

				' The returned flag tells whether a timer was running, so a canceled change can
				' restart it below.
				Dim timerStarted = Me.StopNotificationTimer()
				Dim actCanceled = False
				Dim clearedFromPostponed = False

				Dim supp = Me.SuppressExternalNotifications
				' A change within 100 ms of the last cancel is canceled without asking the
				' presenter; for example, one arriving 60 ms after a cancel is dropped directly.
				If DateTime.Now - Me._lastCanceled < TimeSpan.FromMilliseconds(100) Then
					actCanceled = True
				Else
					Await Task.Yield()

					If supp = False Then
						' The presenter returns True to cancel; it is not asked while external
						' notifications are suppressed.
						actCanceled = actCanceled Or Await Me.NotifyItemSelectionChangingAsync(oldRow, row)
					End If
				End If

				If actCanceled Then
					RaiseEvent SelectedItemCanceled(Me, New Common.EventArgs(Of Common.Row)(oldRow))

					Me.ClearPostponedSelectedItem(False)
					Me.IsEditDataLoaded = True
					Me._lastCanceled = DateTime.Now
				Else
					' Leaving the unsaved NewRow for another row removes it when there is a
					' data-edit parent.
					If Me.HasDataEditParent Then
						If row IsNot Nothing AndAlso Me.NewRow IsNot Nothing Then
							If Object.ReferenceEquals(oldRow, Me.NewRow) Then
								Me.RemoveNewRow()
							End If
						End If
					End If

					Me._selectedItem = row

					If Me._postponedSelectedItemIsSet Then
						If Object.ReferenceEquals(Me._postponedSelectedItem, Me._selectedItem) Then
							clearedFromPostponed = True
							Me.ClearPostponedSelectedItem(clearedFromPostponed)
						End If
					End If

					' The index is -1 when nothing is selected.
					Me._selectedIndex = If(Me._selectedItem IsNot Nothing, Me.ItemsSource.IndexOf(Me._selectedItem), -1)
					Me._selectedKey = Me.GetInternalKeyFieldValue(Me._selectedItem)
				End If

				' After a cancel, the timer is restarted only if one was stopped above; under
				' suppression no timer starts; otherwise the notification is scheduled.
				If actCanceled OrElse supp Then
					If actCanceled AndAlso timerStarted Then
						Me.StartNotificationTimer()
					End If
				Else
					Me.StartNotificationTimer()
				End If

				Me.OnPropertyChanged("SelectedItem")
				If Not clearedFromPostponed Then
					Me.OnPropertyChanged("SelectedItemInternal")
				End If

				If Not Me.IsEditDataLoading AndAlso Not supp Then
					RaiseEvent SelectedItemChanged(Me, New Common.EventArgs(Of Common.Row)(Me._selectedItem))
				End If

				Me._isSelectionChanging = False
			Catch ex As Exception
				TraceLog.Logger.LogError(ex)
				Me._isSelectionChanging = False
			End Try

			' This runs only when the Try block completes or throws; the early Returns above skip
			' it.
			Me.ApplyPostponedSelectedItem()
		End Function

		''' <summary>
		''' Starts the notification timer. Selected items will be delayed for Notification until the timer ticks
		''' </summary>
		Private Async Sub StartNotificationTimer()
			' Each call takes a new counter value; a later call bumps the counter, so earlier
			' calls return without notifying. For example, three quick selections get counts 1, 2
			' and 3, and only 3 notifies.
			Dim currentTimerCount As Integer

			SyncLock Me._notificationTimerLock
				Me._notificationTimerCount += 1

				Me._notificationTimerIsActive = True

				currentTimerCount = Me._notificationTimerCount
			End SyncLock

			' The wait is 200 ms while a navigation key is held, otherwise 50 ms, and then
			' continues in 20 ms steps until the key is released.
			Await Task.Delay(If(Me.IsNavigationKeyDown(), TimeSpan.FromMilliseconds(200), TimeSpan.FromMilliseconds(50)))

			While currentTimerCount = Me._notificationTimerCount AndAlso Me.IsNavigationKeyDown()
				Await Task.Delay(TimeSpan.FromMilliseconds(20))
			End While

			SyncLock Me._notificationTimerLock
				If currentTimerCount <> Me._notificationTimerCount Then
					Return
				End If
			End SyncLock

			Try
				TraceLog.Logger.WithFuncCtx("StartNotificationTimer").LogListExtendedVerbose(ListLoggingType.SelectedItem, "Notify Timer")
				Me.IsEditDataLoading = True

				If Me.HasDataEditParent Then
					RaiseEvent EditDataLoading(Me, New EventArgs())
				End If

				Me.NotifyItemSelectionChanged(Me.SelectedItem)
			Catch ex As Exception
				TraceLog.Logger.LogError(ex)
			Finally
				SyncLock Me._notificationTimerLock
					'only if this timer is the last started timer: disable the _notificationTimerIsActive-Flag
					If currentTimerCount = Me._notificationTimerCount Then
						Me._notificationTimerIsActive = False
					End If
				End SyncLock
			End Try
		End Sub

		''' <summary>
		''' Notifies the item selection changing.
		''' </summary>
		''' <param name="oldRow">The old row.</param>
		''' <param name="newRow">The new row.</param>
		Private Async Function NotifyItemSelectionChangingAsync(oldRow As Common.Row, newRow As Common.Row) As Task(Of Boolean)
			Try
				' False lets the change proceed; an exception returns True, so a failure cancels
				' the change.
				If newRow Is Nothing Then
					Return False
				End If

				If Me._presenter Is Nothing Then
					Return False
				End If

				Return Await Me._presenter.NotifyItemSelectionChangingAsync(Me.GetDrillDownParams(oldRow), Me.GetDrillDownParams(newRow))
			Catch ex As Exception
				TraceLog.Logger.LogError(ex)

				Return True
			End Try
		End Function

#End Region

	End Class
End Namespace
