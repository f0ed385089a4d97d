' Lays out its children top to bottom in two columns, the first half rounded up on the left and
' the rest on the right, or in one column when TwoColumns is false. The right column starts at the
' width of the widest left child, and each child gets its desired width and height. Unless IsFixed
' is set, when the widest left child plus the widest right child exceed the width, measure reports
' the summed height and arrange restacks every child in one column at x 0. Measure always claims
' the full available width.
Imports System.Windows
Imports System.Windows.Controls

Namespace [Shared]
	''' <summary>
	''' Panel verteilt Children auf zwei Spalten. Bei Platzmangel wird in einspaltige Darstellung gewechselt.
	''' </summary>
	Friend Class TwoColumnPanel
		Inherits Panel

		Public Shared ReadOnly TwoColumnsProperty As DependencyProperty = DependencyProperty.Register("TwoColumns", GetType(Boolean), GetType(TwoColumnPanel),
		New PropertyMetadata(True))

		Public Shared ReadOnly IsFixedProperty As DependencyProperty = DependencyProperty.Register("isFixed", GetType(Boolean), GetType(TwoColumnPanel),
		New PropertyMetadata(False))

		Public Property TwoColumns() As Boolean
			Get
				Return CBool(GetValue(TwoColumnsProperty))
			End Get
			Set(ByVal value As Boolean)
				' The metadata has no layout flags, so measure and arrange are invalidated here.
				' This runs only when the property is set through this CLR wrapper, not through
				' bindings or styles.
				SetValue(TwoColumnsProperty, value)
				InvalidateMeasure()
				InvalidateArrange()
			End Set
		End Property

		Public Property IsFixed() As Boolean
			Get
				Return CBool(GetValue(IsFixedProperty))
			End Get
			Set(ByVal value As Boolean)
				SetValue(IsFixedProperty, value)
				InvalidateMeasure()
				InvalidateArrange()
			End Set
		End Property

		Protected Overrides Function MeasureOverride(ByVal availableSize As Size) As Size
			Dim size As New Size()
			Dim leftY = 0.0
			Dim rightY = 0.0
			Dim childWidthLeft = 0.0
			Dim childWidthRight = 0.0
			Dim tmpWidth = 0.0
			Dim c As UIElementCollection = InternalChildren

			' With no children, Exit Function returns the default Size, zero by zero.
			If c.Count <= 0 Then
				Exit Function
			End If

			If TwoColumns Then
				' The left column gets the larger half, so 3 of 5 children and 4
				' of 7.
				For counter As Integer = 0 To (c.Count + 1) \ 2 - 1
					Dim child As UIElement = c(counter)
					child.Measure(availableSize)
					Dim desiredSize As Size = child.DesiredSize
					leftY += desiredSize.Height
					childWidthLeft = Math.Max(childWidthLeft, desiredSize.Width)
				Next counter

				' Starts where the left loop stopped, so each child is measured once.
				For counter = (c.Count + 1) \ 2 To c.Count - 1
					Dim child As UIElement = c(counter)
					child.Measure(availableSize)
					Dim desiredSize As Size = child.DesiredSize
					rightY += desiredSize.Height
					childWidthRight = Math.Max(childWidthRight, desiredSize.Width)

				Next counter

			Else
				' In one column the right sums stay 0, so the width test below compares only the
				' widest child.
				If c.Count > 0 Then
					For i = 0 To c.Count - 1
						Dim child As UIElement = c(i)
						child.Measure(availableSize)
						Dim desiredSize = child.DesiredSize
						leftY += desiredSize.Height
						childWidthLeft = Math.Max(childWidthLeft, desiredSize.Width)
					Next i
				End If

			End If


			' Example: widest left 200, widest right 150, available 300. Since 350 exceeds 300,
			' the height is left plus right; at a width of 400 it is the taller column.
			If Not IsFixed Then
				' Prüfung ob Breite der Childeinträge Breite des Containers überschreitet 
				tmpWidth = childWidthLeft + childWidthRight
				' Setzt Höhe wenn Spaltenbreite zusammen nicht zwischen Container passt
				If tmpWidth > availableSize.Width Then
					size.Height = leftY + rightY
				Else
					' Beide Spalten nebeneinander
					size.Height = Math.Max(leftY, rightY)
				End If
			Else
				size.Height = Math.Max(leftY, rightY)
			End If


			size.Width = availableSize.Width

			Return size

		End Function

		Protected Overrides Function ArrangeOverride(ByVal finalSize As Size) As Size
			Dim leftY As Double = 0
			Dim rightY As Double = 0
			Dim childWidthLeft = 0.0
			Dim childWidthRight = 0.0
			Dim tmpWidth = 0.0

			Dim c As UIElementCollection = InternalChildren

			If c.Count > 0 Then

				If TwoColumns Then
					For i = 0 To c.Count - 1
						Dim child As UIElement = c(i)
						Dim desiredSize As Size = child.DesiredSize

						' Feststellen ob rechte Colums
						Dim middleCounter As Integer = CInt(c.Count / 2)
						' CInt rounds halves to even, so 5 children give 2 and 7 give 4. This
						' check raises 2 to 3, making the split the same ceiling of Count/2 that
						' MeasureOverride uses.
						If middleCounter < c.Count - middleCounter Then
							middleCounter = c.Count - middleCounter
						End If
						If i < middleCounter Then
							arrangeLine(leftY, desiredSize.Height, i)
							leftY += desiredSize.Height
							childWidthLeft = Math.Max(childWidthLeft, desiredSize.Width)

						Else
							' x is the widest left width, which is already final because all left
							' children come before the right ones.
							arrangeLine(childWidthLeft, rightY, desiredSize.Height, i)
							rightY += desiredSize.Height
							childWidthRight = Math.Max(childWidthRight, desiredSize.Width)
						End If
					Next i

				Else
					For i = 0 To c.Count - 1
						Dim child As UIElement = c(i)
						Dim desiredSize As Size = child.DesiredSize
						arrangeLine(leftY, desiredSize.Height, i)
						leftY += desiredSize.Height
						childWidthLeft = Math.Max(childWidthLeft, desiredSize.Width)
					Next i
				End If

				If Not IsFixed Then
					' Prüfung ob Breite der Childeinträge Breite des Containers überschreitet 
					tmpWidth = childWidthLeft + childWidthRight
					'Setzt Höhe wenn Spaltenbreite zusammen nicht zwischen Container passt
					If tmpWidth > finalSize.Width Then
						' This second pass overrides the two-column placement, stacking every
						' child at x 0 from the top.
						leftY = 0
						For i = 0 To c.Count - 1
							Dim child As UIElement = c(i)
							Dim desiredSize As Size = child.DesiredSize
							arrangeLine(leftY, desiredSize.Height, i)
							leftY += desiredSize.Height
							childWidthLeft = Math.Max(childWidthLeft, desiredSize.Width)
						Next
					End If
				End If
			End If

			' The full final size is returned, whatever height the children use.
			Return finalSize

		End Function

		''' <summary>
		''' Shortcut for the left column, placing the child at x 0.
		''' </summary>
		Private Sub arrangeLine(ByVal y As Double,
												ByVal lineHeight As Double,
												ByVal curChild As Integer)
			arrangeLine(0, y, lineHeight, curChild)
		End Sub

		''' <summary>
		''' Arranges the child at index curChild at (x, y) with its desired width and the given
		''' height.
		''' </summary>
		Private Sub arrangeLine(ByVal x As Double,
										ByVal y As Double,
										ByVal lineHeight As Double,
										ByVal curChild As Integer)
			Dim child As UIElement
			Dim c As UIElementCollection = InternalChildren
			child = c(curChild)
			child.Arrange(New Rect(x, y, child.DesiredSize.Width, lineHeight))
		End Sub

	End Class
End Namespace
