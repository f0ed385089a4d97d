' Overlays a filter input control with a small reset button that clears its value and stays hidden
' while the control is empty or focused. OnRender builds a border holding a grid with the button,
' and installs it as the adorner's single visual child through Child, whose setter registers and
' arranges it. Focus handlers on the adorned element drive visibility: GotFocus hides the overlay,
' and LostFocus shows it before SetVisibility hides it again if the value is empty. The button
' handler relies on this order by focusing, clearing, then moving focus away. Measure and arrange
' size the overlay to the adorned element's actual size.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Documents
Imports System.Windows.Media
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls

Friend Class AdHocFilterAdorner
    Inherits Adorner

    Private Property DeleteButton As Button

    ''' <summary>
    ''' The adorned element must be a FrameworkElement, because layout casts it to read ActualWidth
    ''' and ActualHeight.
    ''' </summary>
    Public Sub New(ByVal adornedElement As FrameworkElement)
        MyBase.New(adornedElement)
    End Sub

    Protected Overrides Sub OnRender(ByVal drawingContext As DrawingContext)
        MyBase.OnRender(drawingContext)
        ' GetColor turns "#e6b700" into opaque red 230, green 183, blue 0.
        Dim color As Color = GetColor("#e6b700")
        Dim brush As Brush = New SolidColorBrush(color)
        Dim rect As Rect = New Rect(MyBase.AdornedElement.DesiredSize)
        Dim border As Border = New Border With {
            .CornerRadius = New CornerRadius(2.0),
            .BorderBrush = brush,
            .HorizontalAlignment = HorizontalAlignment.Stretch,
            .VerticalAlignment = VerticalAlignment.Stretch,
            .BorderThickness = New Thickness(0)
        }

        'Add delete Button
        DeleteButton = New Button()
        Dim img As New Image()
        img.Source = ImageCache.GetImage("pack://application:,,,/Renlarex.Shared.ControlCenter.Controller;component/Images/reset_filter_16.png")
        DeleteButton.Content = img
        DeleteButton.HorizontalAlignment = HorizontalAlignment.Right
        DeleteButton.VerticalAlignment = VerticalAlignment.Center
        DeleteButton.Margin = New Thickness(0)
        DeleteButton.Padding = New Thickness(0)
        DeleteButton.BorderThickness = New Thickness(0)

        ' Each render pass creates a new button, so this subscription belongs to the button that
        ' replaces the previous child.
        AddHandler DeleteButton.Click, AddressOf DeleteButton_Click

        Dim g As New Grid()
        g.Children.Add(DeleteButton)
        ' Losing focus shows the button and then lets SetVisibility check the value.
        RemoveHandler MyBase.AdornedElement.LostFocus, AddressOf AdornedElement_LostFocus
        ' Removing before adding keeps one subscription per handler even though OnRender runs
        ' again on every render pass; otherwise each pass would add another pair of handlers.
        RemoveHandler MyBase.AdornedElement.GotFocus, AddressOf AdornedElement_GotFocus
        AddHandler MyBase.AdornedElement.LostFocus, AddressOf AdornedElement_LostFocus
        AddHandler MyBase.AdornedElement.GotFocus, AddressOf AdornedElement_GotFocus

        border.Child = g
        ' Assigning Child removes the previous visual child, so only the newest border stays in
        ' the visual tree.
        Me.Child = border
        ' This runs after the tree is built, so an empty control starts with the overlay hidden.
        SetVisibility()
    End Sub

    Private Sub SetVisibility()
        ' The dispatch matches the runtime type's short name exactly, so a subclass of one of
        ' these controls has a different name and falls through, leaving visibility unchanged.
        Dim type = Me.AdornedElement.GetType.Name
        Select Case type
            Case "TextBox"
                If String.IsNullOrEmpty((TryCast(Me.AdornedElement, TextBox)).Text) Then
                    Me.Visibility = Windows.Visibility.Hidden
                Else
                    Me.Visibility = Windows.Visibility.Visible
                End If
            Case "MultiValueComboBoxView"
                If String.IsNullOrEmpty((TryCast(Me.AdornedElement, MultiValueComboBoxView)).ViewModel.Value) Then
                    Me.Visibility = Windows.Visibility.Hidden
                Else
                    Me.Visibility = Windows.Visibility.Visible
                End If
            Case "DataReferenceComboBoxControl"
                If String.IsNullOrEmpty((TryCast(Me.AdornedElement, DataReferenceComboBoxControl)).ViewModel.SelectedFilter) Then
                    Me.Visibility = Windows.Visibility.Hidden
                Else
                    Me.Visibility = Windows.Visibility.Visible
                End If
            ' A listed type name with no body leaves visibility as it was.
            Case "SageDatePicker"
        End Select
    End Sub

    ''' <summary>
    ''' Clears the value through the member that each listed type exposes: Text for a text box, and
    ''' the view model for the two combo box types.
    ''' </summary>
    Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        ' Focusing first fires GotFocus and hides the overlay before the value is cleared. The
        ' MoveFocus call below then fires LostFocus, which sets the visibility from the value.
        Me.AdornedElement.Focus()
        Dim type = Me.AdornedElement.GetType.Name
        Select Case type
            Case "TextBox"
                TryCast(Me.AdornedElement, TextBox).Text = ""
            Case "MultiValueComboBoxView"
                TryCast(Me.AdornedElement, MultiValueComboBoxView).ViewModel.SetSelectedContent("")
            Case "DataReferenceComboBoxControl"
                TryCast(Me.AdornedElement, DataReferenceComboBoxControl).ViewModel.SelectedFilter = ""
            ' As in SetVisibility, this type name clears nothing, but focus still moves on.
            Case "SageDatePicker"
        End Select
        ' Der aktuelle Fokus bleibt zwar bestehen, jedoch wird der TextBox keine Focus visualisiert.
        Me.AdornedElement.MoveFocus(New Input.TraversalRequest(Input.FocusNavigationDirection.Next))
    End Sub

    Private Sub AdornedElement_GotFocus(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Me.Visibility = Windows.Visibility.Hidden
    End Sub

    ''' <summary>
    ''' Because the overlay is shown first and SetVisibility runs after, the result depends only on
    ''' the value; for a type SetVisibility does not handle, the overlay stays visible after focus
    ''' leaves.
    ''' </summary>
    Private Sub AdornedElement_LostFocus(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Me.Visibility = Windows.Visibility.Visible
        SetVisibility()
    End Sub

    Private _child As FrameworkElement

    Public Property Child() As FrameworkElement
        Set(ByVal value As FrameworkElement)
            ' Removing the old child before adding the new one keeps exactly one registered visual
            ' child.
            If Me._child IsNot Nothing Then Me.RemoveVisualChild(Me._child)
            Me._child = value
            If Me._child IsNot Nothing Then Me.AddVisualChild(Me._child)
            ' ArrangeOverride ignores the size passed here and arranges the child to the adorned
            ' element's actual size.
            Me.ArrangeOverride(New Size(Me._child.Width, Me._child.Height))
        End Set
        Get
            Return Me._child
        End Get
    End Property

    Protected Overrides ReadOnly Property VisualChildrenCount As Integer
        Get
            ' This matches GetVisualChild, which accepts only index 0 and returns the current
            ' child.
            Return 1
        End Get
    End Property

    Protected Overrides Function GetVisualChild(ByVal index As Integer) As Visual
        If index <> 0 Then
            Throw New ArgumentOutOfRangeException("index")
        End If
        Return Me._child
    End Function

    ''' <summary>
    ''' Keeps only the hex digits, so "#e6b700" becomes "e6b700" and splits into e6, b7 and 00; any
    ''' other digit count returns a default Color.
    ''' </summary>
    Protected Function GetColor(ByVal colorString As String) As Color
        colorString = ExtractHexDigits(colorString)

        If colorString.Length <> 6 Then
            Return Nothing
        End If
        Dim redPart As String = colorString.Substring(0, 2)
        Dim greenPart As String = colorString.Substring(2, 2)
        Dim bluePart As String = colorString.Substring(4, 2)
        Dim res As Color = New Color()
        Dim iRed As Integer
        Dim iGreen As Integer
        Dim iBlue As Integer
        Try
            ' Alpha is fixed at 255, so every parsed color is opaque.
            Dim iAlpha As Integer = 255
            iRed = Integer.Parse(redPart, System.Globalization.NumberStyles.HexNumber, System.Globalization.CultureInfo.InvariantCulture)
            iGreen = Integer.Parse(greenPart, System.Globalization.NumberStyles.HexNumber, System.Globalization.CultureInfo.InvariantCulture)
            iBlue = Integer.Parse(bluePart, System.Globalization.NumberStyles.HexNumber, System.Globalization.CultureInfo.InvariantCulture)
            res = Color.FromArgb(Convert.ToByte(iAlpha), Convert.ToByte(iRed), Convert.ToByte(iGreen), Convert.ToByte(iBlue))
        Catch
            ' A parse or byte conversion failure yields a default Color instead of an exception.
            Return New Color()
        End Try

        Return res
    End Function

    ''' <summary>
    ''' Each character is tested on its own against the hex class and matches are appended in order,
    ''' so "#e6 b7-00" also yields "e6b700".
    ''' </summary>
    Public Shared Function ExtractHexDigits(ByVal input As String) As String
        Dim r As New System.Text.RegularExpressions.Regex("[abcdefABCDEF\d]+", System.Text.RegularExpressions.RegexOptions.Compiled)
        Dim result As String = ""
        For Each c As Char In input
            If r.IsMatch(c.ToString) Then
                result &= c.ToString
            End If
        Next
        input = result
        Return input

    End Function

    ''' <summary>
    ''' Measures the adorned element but reports its ActualWidth and ActualHeight from its last
    ''' arrange, not its desired size.
    ''' </summary>
    Protected Overrides Function MeasureOverride(ByVal constraint As Size) As Size
        If Me.Child IsNot Nothing Then
            MyBase.AdornedElement.Measure(constraint)
            Return New Size(DirectCast(MyBase.AdornedElement, FrameworkElement).ActualWidth, DirectCast(MyBase.AdornedElement, FrameworkElement).ActualHeight)
        End If
        Return New Size(0.0, 0.0)
    End Function

    Protected Overrides Function ArrangeOverride(ByVal finalSize As Size) As Size

        If Me.GetVisualChild(0) IsNot Nothing Then
            finalSize = New Size(DirectCast(MyBase.AdornedElement, FrameworkElement).ActualWidth, DirectCast(MyBase.AdornedElement, FrameworkElement).ActualHeight)
            ' The child is placed at the adorner's origin and sized to the adorned element, so the
            ' right-aligned button sits at the control's right edge, vertically centered.
            Me._child.Arrange(New Rect(New Point(0.0, 0.0), finalSize))
            Return finalSize
        End If
        Return New Size(0.0, 0.0)
    End Function
End Class
