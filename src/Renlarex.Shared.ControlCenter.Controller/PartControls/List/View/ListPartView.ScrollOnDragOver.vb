#Region " Imports "

Imports System.Windows
Imports System.Windows.Controls
Imports Renlarex.Core.Logging
Imports Renlarex.Shared.ControlCenter.Controller.Tools

#End Region

Namespace PartControls.List.View
	''' <summary>
	''' Interaction logic for ListPartView.xaml
	''' </summary>
	Partial Friend Class ListPartView
		Inherits UserControl
		Implements IDisposable, IListPartView

#Region " Private Methods "

		''' <summary>
		''' Scrolls the list while an item is dragged near the upper or lower edge of the visible area.
		''' </summary>
		''' <param name="e">The <see cref="T:System.Windows.DragEventArgs" /> instance containing the event data.</param>
		''' <param name="element">The element that hosts the scroll viewer.</param>
		Private Async Sub ScrollOnDragOver(e As DragEventArgs, element As DependencyObject)
			Try
				' While a delayed scroll is pending, further DragOver events are dropped, so the
				' list moves at most one 2-unit step per 50 ms.
				If Me._scrollOnDragOverTriggerd Then
					Return
				End If

				Dim scrollViewer = UIHelper.FindAllVisualChildsByType(Of ScrollViewer)(element).FirstOrDefault()
				If scrollViewer Is Nothing Then
					Return
				End If

				Dim contentPresenter = UIHelper.FindAllVisualChildsByName(Of FrameworkElement)(scrollViewer, "PART_ScrollContentPresenter").FirstOrDefault()
				If contentPresenter Is Nothing Then
					Return
				End If

				Dim position = e.GetPosition(contentPresenter)
				Dim y = position.Y
				Dim newOffset As Double = 0
				Dim shouldScroll = False

				' Position is relative to the content presenter, so the 15-unit edge bands exclude
				' scroll bars and surrounding chrome.
				If y < 15 Then
					shouldScroll = True
					newOffset = scrollViewer.VerticalOffset - 2
				ElseIf y > contentPresenter.ActualHeight - 15 Then
					shouldScroll = True
					newOffset = scrollViewer.VerticalOffset + 2
				End If

				If shouldScroll Then
					Me._scrollOnDragOverTriggerd = True

					' The target offset was computed before this delay, from the offset at the
					' time of the event.
					Await Task.Delay(50)

					Me._scrollOnDragOverTriggerd = False
					scrollViewer.ScrollToVerticalOffset(newOffset)
				End If
			Catch ex As Exception
				TraceLog.Logger.LogError(ex)
			End Try
		End Sub

#End Region

	End Class
End Namespace
