' Keeps a Popup shifted horizontally by the placement target's width plus an extra offset, minus
' the width of the popup's content. The offset is recomputed whenever the bound target width
' changes or the popup's child resizes. Both triggers call UpdateHorizontalOffset. It writes
' HorizontalOffset, or, when that value would not change, forces a reposition through the
' non-public Popup.Reposition method, which the constructor looks up once by reflection.
Imports System.Windows
Imports DevExpress.Mvvm.UI.Interactivity
Imports System.Windows.Controls.Primitives
Imports System.Reflection

Namespace [Shared].Behaviors
    ''' <summary>
    ''' Behaviour does not work with toolbar item page.
    ''' </summary>
    Friend Class RightOrientedPopupBehavior
        Inherits Behavior(Of Popup)

        Private ReadOnly _updateMethod As MethodInfo

        ''' <summary>
        ''' PlacementTargetWidth is meant to be bound, and its change callback recalculates the
        ''' offset. PopupHorizontalOffset has no callback, so changing it alone takes effect only at
        ''' the next recalculation.
        ''' </summary>
        Public Shared ReadOnly PlacementTargetWidthProperty As DependencyProperty = DependencyProperty.Register("PlacementTargetWidth", GetType(Double), GetType(RightOrientedPopupBehavior), New FrameworkPropertyMetadata(0D, AddressOf PlacementTargetWidthChanged))
        Public Shared ReadOnly PopupHorizontalOffsetProperty As DependencyProperty = DependencyProperty.Register("PopupHorizontalOffset", GetType(Double), GetType(RightOrientedPopupBehavior), New FrameworkPropertyMetadata(0D))

        Public Property PlacementTargetWidth As Double
            Get
                Return CDbl(GetValue(PlacementTargetWidthProperty))
            End Get
            Set(ByVal value As Double)
                SetValue(PlacementTargetWidthProperty, value)
            End Set
        End Property

        Public Property PopupHorizontalOffset As Double
            Get
                Return CDbl(GetValue(PopupHorizontalOffsetProperty))
            End Get
            Set(ByVal value As Double)
                SetValue(PopupHorizontalOffsetProperty, value)
            End Set
        End Property

        Public Sub New()
            _updateMethod = GetType(Popup).GetMethod("Reposition", BindingFlags.Instance Or BindingFlags.NonPublic)
        End Sub

        Protected Overrides Sub OnAttached()
            MyBase.OnAttached()

            ' Only the child present at attach time is observed; a child that is not a
            ' FrameworkElement gets no size tracking.
            Dim frameworkElement = TryCast(AssociatedObject.Child, FrameworkElement)

            If frameworkElement IsNot Nothing Then
                AddHandler frameworkElement.SizeChanged, AddressOf Popup_ChildSizeChanged
            End If
        End Sub

        Protected Overrides Sub OnDetaching()
            Dim frameworkElement = TryCast(AssociatedObject.Child, FrameworkElement)

            If frameworkElement IsNot Nothing Then
                RemoveHandler frameworkElement.SizeChanged, AddressOf Popup_ChildSizeChanged
            End If

            MyBase.OnDetaching()
        End Sub

        Private Shared Sub PlacementTargetWidthChanged(d As DependencyObject, e As DependencyPropertyChangedEventArgs)
            Dim popup = TryCast(d, RightOrientedPopupBehavior)

            If popup IsNot Nothing Then
                popup.UpdateHorizontalOffset(True)
            End If
        End Sub

        ''' <summary>
        ''' Returns 0, the implicit default of a VB function, when the child is not a
        ''' FrameworkElement.
        ''' </summary>
        Private Function GetPopupWidth() As Double
            Dim frameworkElement = TryCast(AssociatedObject.Child, FrameworkElement)

            If frameworkElement IsNot Nothing Then
                Return frameworkElement.ActualWidth
            End If
        End Function

        Private Sub Popup_ChildSizeChanged(sender As Object, e As EventArgs)
            UpdateHorizontalOffset(False)
        End Sub

        Private Sub UpdateHorizontalOffset(ByVal placementTargetWidthChanged As Boolean)
            ' Nothing is done when the system drops menus right-aligned, or while the target width
            ' is below 1, which includes the unset default of 0.
            If SystemParameters.MenuDropAlignment = True Then Return
            If PlacementTargetWidth < 1 Then Return
            If AssociatedObject Is Nothing Then Return

            ' Example: a target width of 200, an extra offset of 10 and a popup width of 150 give
            ' 200 + 10 - 150 = 60.
            Dim  newHorizontalOfset As Double = PlacementTargetWidth + PopupHorizontalOffset - GetPopupWidth()

            'Reposition is not called internally when HorizontalOffset will be set to its current value.
            'This is not the expected behaviour and we wanted to call Reposition manually in this case.
            'This could lead to some wrong behaviour if the method has been changed!
            If AssociatedObject.HorizontalOffset = newHorizontalOfset Then
                _updateMethod.Invoke(AssociatedObject, Nothing)
            Else
                AssociatedObject.HorizontalOffset = newHorizontalOfset
            End If
        End Sub

    End Class
End Namespace
