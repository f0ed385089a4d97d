Imports System.Windows.Documents

Namespace PartControls.List.View

    ''' <summary>
    ''' The drop marker on a row under a dragged item: a line above (Top) or below (Bottom) the row,
    ''' or a frame around it (Item).
    ''' </summary>
    Friend Class RowPositionAdorner
        Inherits Adorner

        Private ReadOnly _position As AdornerPositionEnum

        Public Sub New(adornedElement As UIElement, position As AdornerPositionEnum)
            MyBase.New(adornedElement)
            _position = position
        End Sub

        Protected Overrides Sub OnRender(drawingContext As DrawingContext)
            Dim size = AdornedElement.RenderSize
            Dim pen As New Pen(SystemColors.HighlightBrush, 2)
            Select Case _position
                Case AdornerPositionEnum.Top
                    drawingContext.DrawLine(pen, New Point(0, 0), New Point(size.Width, 0))
                Case AdornerPositionEnum.Bottom
                    drawingContext.DrawLine(pen, New Point(0, size.Height), New Point(size.Width, size.Height))
                Case Else
                    drawingContext.DrawRectangle(Nothing, pen, New Rect(size))
            End Select
        End Sub

    End Class

End Namespace
