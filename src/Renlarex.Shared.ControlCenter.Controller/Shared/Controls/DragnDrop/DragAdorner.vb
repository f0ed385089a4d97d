Imports System.Windows.Documents

Namespace [Shared].Controls.DragnDrop

    ''' <summary>
    ''' Shows the dragged item, drawn with the decorator's data template, on the adorner layer of the list
    ''' and moves it with the mouse.
    ''' </summary>
    Friend Class DragAdorner
        Inherits Adorner

        Private ReadOnly _content As ContentPresenter
        Private ReadOnly _adornerLayer As AdornerLayer
        Private _left As Double
        Private _top As Double

        Public Sub New(data As Object, dataTemplate As DataTemplate, adornedElement As UIElement, adornerLayer As AdornerLayer)
            MyBase.New(adornedElement)
            _adornerLayer = adornerLayer
            _content = New ContentPresenter() With {.Content = data, .ContentTemplate = dataTemplate, .Opacity = 0.7}
            IsHitTestVisible = False
            _adornerLayer.Add(Me)
        End Sub

        ''' <summary>
        ''' Moves the dragged item to the given position (relative to the adorned element).
        ''' </summary>
        Public Sub UpdatePosition(left As Double, top As Double)
            _left = left
            _top = top
            _adornerLayer?.Update(AdornedElement)
        End Sub

        ''' <summary>
        ''' Takes the dragged item off the adorner layer.
        ''' </summary>
        Public Sub Destroy()
            _adornerLayer?.Remove(Me)
        End Sub

        Protected Overrides Function MeasureOverride(constraint As Size) As Size
            _content.Measure(constraint)
            Return _content.DesiredSize
        End Function

        Protected Overrides Function ArrangeOverride(finalSize As Size) As Size
            _content.Arrange(New Rect(finalSize))
            Return finalSize
        End Function

        Protected Overrides Function GetVisualChild(index As Integer) As Visual
            Return _content
        End Function

        Protected Overrides ReadOnly Property VisualChildrenCount As Integer
            Get
                Return 1
            End Get
        End Property

        Public Overrides Function GetDesiredTransform(transform As GeneralTransform) As GeneralTransform
            Dim result As New GeneralTransformGroup()
            result.Children.Add(MyBase.GetDesiredTransform(transform))
            result.Children.Add(New TranslateTransform(_left, _top))
            Return result
        End Function

    End Class

End Namespace
