' Forwards editor events raised inside this resource dictionary's templates to the ListPartView
' that contains the sending element. Each handler catches and logs any exception, so errors do not
' propagate back into the editor raising the event.
Imports System.Windows
Imports System.Windows.Automation
Imports System.Windows.Media.Animation
Imports DevExpress.Utils.Commands
Imports DevExpress.Xpf.Core
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.LayoutControl
Imports DevExpress.Xpf.NavBar
Imports Renlarex.Core.Logging
Imports Renlarex.Shared.ControlCenter.Controller.ViewModel
Imports Renlarex.Shared.SData.Client

Namespace PartControls.List.View
	Partial Friend Class ListPartViewResources
		Inherits ResourceDictionary

		Private Sub OnPopupEditClosed(ByVal sender As Object, ByVal e As ClosePopupEventArgs)
			Try
				Dim fe = TryCast(sender, FrameworkElement)

				If fe IsNot Nothing Then
					' The dictionary has no view of its own, so the owning view is found from the
					' sender; a sender that is not a FrameworkElement, or has no ListPartView
					' ancestor, drops the event.
					Dim pv = PartHelperPublic.FindParent(Of ListPartView)(fe)

					If pv IsNot Nothing Then
						pv.OnEditorPopupClosed(sender, e)
					End If
				End If
			Catch ex As Exception
				TraceLog.Logger.LogError(ex)
			End Try
		End Sub

		''' <summary>
		''' Uses the same lookup-and-forward steps for checked-state changes.
		''' </summary>
		Private Sub OnCheckEditCheckedChanged(sender As Object, e As RoutedEventArgs)
			Try
				Dim fe = TryCast(sender, FrameworkElement)

				If fe IsNot Nothing Then
					Dim pv = PartHelperPublic.FindParent(Of ListPartView)(fe)

					If pv IsNot Nothing Then
						pv.OnEditorCheckedChanged(sender, e)
					End If
				End If
			Catch ex As Exception
				TraceLog.Logger.LogError(ex)
			End Try
		End Sub

		''' <summary>
		''' Forwards the tunneling preview, which runs before the bubbling MouseLeftButtonUp.
		''' </summary>
		Private Sub OnCheckEditPreviewMouseLeftButtonUp(sender As Object, e As Input.MouseButtonEventArgs)
			Try
				Dim fe = TryCast(sender, FrameworkElement)

				If fe IsNot Nothing Then
					Dim pv = PartHelperPublic.FindParent(Of ListPartView)(fe)

					If pv IsNot Nothing Then
						pv.OnCheckEditPreviewMouseLeftButtonUp(sender, e)
					End If
				End If
			Catch ex As Exception
				TraceLog.Logger.LogError(ex)
			End Try
		End Sub
	End Class

End Namespace
