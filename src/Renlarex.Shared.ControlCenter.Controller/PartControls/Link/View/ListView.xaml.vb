' Code-behind for the list layout of a link part. A click on a link's Grid or TextBlock casts the
' LinkModel held in the element's Tag and passes it to the part's ExecuteLink, and any exception
' is logged instead of thrown. Hovering dims the Grid and underlines the text of error-free links.
' When the WrapPanel loads, every button gets the width of the widest one, and that width is
' stored in the part's MaxButtonWidth, which SymbolsView writes as well.
Imports DevExpress.Xpf.Grid
Imports Renlarex.Core.Logging

Namespace PartControls.Link.View
	Partial Friend Class ListView
		Implements ILinkPartView

#Region "Members"
		'''<summary>
		''' The link readonly part
		'''</summary>
		Private ReadOnly _part As LinkPartControl
#End Region '"Members"

#Region "Constructor"
		'''<summary>
		''' Constructor
		'''</summary>
		'''<param name="part">The link readonly part</param>
		Public Sub New(ByVal part As LinkPartControl)
			' The theme is applied before InitializeComponent builds the XAML tree. The part check
			' comes after it, so the view is built even when it then throws.
			Theme.SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)
			InitializeComponent()

			If part Is Nothing Then
				Throw New ArgumentNullException("part")
			End If
			_part = part
		End Sub
#End Region '"Constructor"

#Region "Event Handler"
		'''<summary>
		''' Handelt Klick auf einen Link
		'''</summary>
		Private Sub Grid_MouseLeftButtonUp(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
			Try
				Dim grid = DirectCast(sender, System.Windows.Controls.Grid)
				' The Tag must hold a LinkModel; any other object makes the cast throw, and the
				' Catch below logs it.
				Dim model = DirectCast(grid.Tag, LinkModel)
				Me._part.ExecuteLink(model)
			Catch ex As Exception
				TraceLog.Logger.LogError(ex)
			End Try
		End Sub

		'''<summary>
		''' Opacity -> Soll Füll werden bei Mouseover
		'''</summary>
		Private Sub Grid_MouseEnter(sender As Object, e As System.Windows.Input.MouseEventArgs)
			Dim grid = DirectCast(sender, System.Windows.Controls.Grid)
			' DirectCast throws when the sender is not a Grid, so this check only catches a sender
			' that is Nothing.
			If grid IsNot Nothing Then
				grid.Opacity = 0.8
			End If
		End Sub

		'''<summary>
		''' Opacity 100% da kein Mouseover mehr
		'''</summary>
		Private Sub Grid_MouseLeave(sender As Object, e As System.Windows.Input.MouseEventArgs)
			Dim grid = DirectCast(sender, System.Windows.Controls.Grid)
			If grid IsNot Nothing Then
				grid.Opacity = 1.0
			End If
		End Sub

		'''<summary>
		''' Handelt Klick auf einen Link
		'''</summary>
		Private Sub TextBlock_MouseLeftButtonUp(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
			Try
				Dim grid = DirectCast(sender, System.Windows.Controls.TextBlock)
				Dim model = DirectCast(grid.Tag, LinkModel)
				Me._part.ExecuteLink(model)
			Catch ex As Exception
				TraceLog.Logger.LogError(ex)
			End Try
		End Sub

		'''<summary>
		''' Unterstreicht den Link wenn MouseOver
		'''</summary>
		Private Sub TextBlock_MouseEnter(sender As Object, e As System.Windows.Input.MouseEventArgs)
			Dim grid = DirectCast(sender, System.Windows.Controls.TextBlock)
			If grid IsNot Nothing Then
				Dim model = DirectCast(grid.Tag, LinkModel)
				' Links with errors never get underlined on hover, and TextBlock_MouseLeave
				' applies the same test before it clears the underline.
				If model IsNot Nothing AndAlso model.HasErrors = False Then
					grid.TextDecorations = System.Windows.TextDecorations.Underline
				End If
			End If
		End Sub

		'''<summary>
		''' Unterstreich wird wieder aufgehoben
		'''</summary>
		Private Sub TextBlock_MouseLeave(sender As Object, e As System.Windows.Input.MouseEventArgs)
			Dim grid = DirectCast(sender, System.Windows.Controls.TextBlock)
			If grid IsNot Nothing Then
				Dim model = DirectCast(grid.Tag, LinkModel)
				If model IsNot Nothing AndAlso model.HasErrors = False Then
					grid.TextDecorations = Nothing
				End If
			End If
		End Sub

		Private Sub WrapPanel_Loaded(sender As Object, e As System.Windows.RoutedEventArgs)
			Dim panel = DirectCast(sender, System.Windows.Controls.WrapPanel)
			' The width resets to a floor of 100 on every load. With children 80 and 140 wide the
			' maximum becomes 140. With children no wider than 100, they all become 100.
			Me._part.MaxButtonWidth = 100
			' Every child must be a ContentPresenter, because the For Each cast throws on any
			' other type. ActualWidth is read after layout, which is why this runs on Loaded.
			For Each child As System.Windows.Controls.ContentPresenter In panel.Children
				_part.MaxButtonWidth = Math.Max(_part.MaxButtonWidth, child.ActualWidth)
			Next

			For Each child As System.Windows.Controls.ContentPresenter In panel.Children
				child.Width = _part.MaxButtonWidth
				' A 20-unit right margin spaces the equal-width list buttons apart.
				child.Margin = New System.Windows.Thickness(0, 0, 20, 0)
			Next
		End Sub
#End Region '"Event Handler"

	End Class
End Namespace
