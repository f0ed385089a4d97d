Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media

Namespace Tools
    ''' <summary>
    ''' Attached property Enabled: a TextBlock that cuts its text (TextTrimming) shows the full text
    ''' as its tooltip while the text is cut; otherwise it has none, so the tooltip of its parent shows.
    ''' </summary>
    Friend NotInheritable Class ToolTippHelper
        Private Sub New()

        End Sub

        ''' <summary>
        ''' Defaults to False, and OnEnabledChanged runs whenever the attached value changes on any
        ''' element.
        ''' </summary>
        Public Shared ReadOnly EnabledProperty As DependencyProperty = DependencyProperty.RegisterAttached("Enabled", GetType(Boolean), GetType(ToolTippHelper), New FrameworkPropertyMetadata(False, AddressOf OnEnabledChanged))

        Public Shared Function GetEnabled(obj As DependencyObject) As Boolean
            Return CBool(obj.GetValue(EnabledProperty))
        End Function

        Public Shared Sub SetEnabled(obj As DependencyObject, value As Boolean)
            obj.SetValue(EnabledProperty, value)
        End Sub

        ''' <summary>
        ''' Elements that are not TextBlocks are ignored.
        ''' </summary>
        Private Shared Sub OnEnabledChanged(obj As DependencyObject, e As DependencyPropertyChangedEventArgs)
            Dim textBlock = TryCast(obj, TextBlock)
            If textBlock Is Nothing Then Return
            ' The handler is always removed before it is added again, so one TextBlock never holds
            ' more than one subscription, and setting False leaves none.
            RemoveHandler textBlock.SizeChanged, AddressOf OnTextBlockSizeChanged
            If CBool(e.NewValue) Then AddHandler textBlock.SizeChanged, AddressOf OnTextBlockSizeChanged
        End Sub

        Private Shared Sub OnTextBlockSizeChanged(sender As Object, e As SizeChangedEventArgs)
            Dim textBlock = DirectCast(sender, TextBlock)
            ' Measures the whole text in the TextBlock's own font, flow direction and DPI scale. A
            ' null Text counts as empty.
            Dim fullText As New FormattedText(If(textBlock.Text, String.Empty), Globalization.CultureInfo.CurrentCulture, textBlock.FlowDirection,
                                              New Typeface(textBlock.FontFamily, textBlock.FontStyle, textBlock.FontWeight, textBlock.FontStretch),
                                              textBlock.FontSize, textBlock.Foreground, VisualTreeHelper.GetDpi(textBlock).PixelsPerDip)
            ' The tooltip is set only when the measured width exceeds the laid-out width. For
            ' example, text 120 px wide in a 100 px block gets the full text, while text 90 px
            ' wide gets Nothing.
            textBlock.ToolTip = If(fullText.Width > textBlock.ActualWidth, textBlock.Text, Nothing)
        End Sub
    End Class
End Namespace
