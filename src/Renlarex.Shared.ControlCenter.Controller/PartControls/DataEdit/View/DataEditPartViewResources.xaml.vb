' Code-behind for a WPF resource dictionary whose toggle-button click flips the details area of
' the bound DataEditPage, notifying the page's main view model before the page state changes.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives

Imports Renlarex.Core.Logging

Namespace PartControls.DataEdit.View
	Partial Class DataEditPartViewResources
		Inherits ResourceDictionary

		Public Sub New()
			InitializeComponent()
		End Sub

		Private Sub OnExpandDetailsClick(sender As Object, e As RoutedEventArgs)
			Try
				Dim exp = TryCast(sender, ToggleButton)

				If exp Is Nothing Then
					Exit Sub
				End If

				Dim page = TryCast(exp.DataContext, DataEditPage)

				If page Is Nothing Then
					Exit Sub
				End If

				' The new state is the inverse of the current one, so a page whose details are
				' hidden gets True.
				Dim newStateMaximized = page.DetailVisible = False

				Dim mainViewModel = page.MainViewModel
				If mainViewModel IsNot Nothing Then
					' This runs before the assignment below, so listeners see the state about to
					' be applied.
					mainViewModel.NotifyDetailGroupExpandedChanged(page.Name, newStateMaximized)
				End If

				page.DetailVisible = newStateMaximized
			Catch ex As Exception
				TraceLog.Logger.LogError(ex)
			End Try
		End Sub

	End Class
End Namespace
