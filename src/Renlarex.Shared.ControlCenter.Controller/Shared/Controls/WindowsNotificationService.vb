Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports System.Windows.Media
Imports System.Windows.Threading

Namespace [Shared].Controls

    ''' <summary>
    ''' A short notice in the lower right corner of the window it is added to; it hides itself
    ''' after a few seconds.
    ''' </summary>
    Public Class WindowsNotificationService
        Inherits UserControl

        ''' <summary>
        ''' The only view model of the control and its DataContext, so Text and IsVisible reach the
        ''' view by binding; callers show notices through ViewModel.
        ''' </summary>
        Private ReadOnly _viewModel As New WindowsNotificationViewModel()

        Public Sub New()
            Dim text As New TextBlock() With {.TextWrapping = TextWrapping.Wrap, .Foreground = Brushes.White}
            text.SetBinding(TextBlock.TextProperty, New Binding("Text"))
            Content = New Border() With {
                .Child = text,
                .Background = New SolidColorBrush(Color.FromArgb(&HE0, &H33, &H33, &H33)),
                .Padding = New Thickness(12, 8, 12, 8),
                .MaxWidth = 360}
            HorizontalAlignment = HorizontalAlignment.Right
            VerticalAlignment = VerticalAlignment.Bottom
            Margin = New Thickness(16)
            ' Clicks pass through the notice to the window content beneath it.
            IsHitTestVisible = False
            DataContext = _viewModel
            ' BooleanToVisibilityConverter gives Collapsed for False, so a hidden notice takes no
            ' layout space.
            SetBinding(VisibilityProperty, New Binding("IsVisible") With {.Converter = New BooleanToVisibilityConverter()})
        End Sub

        Public ReadOnly Property ViewModel As WindowsNotificationViewModel
            Get
                Return _viewModel
            End Get
        End Property

    End Class

    Public Class WindowsNotificationViewModel
        Inherits ViewModelBase

        ''' <summary>
        ''' How long a notice stays after the latest ShowTextOnly call.
        ''' </summary>
        Private Shared ReadOnly DisplayTime As TimeSpan = TimeSpan.FromSeconds(5)

        Private _text As String
        Private _isVisible As Boolean
        ''' <summary>
        ''' Created on the first ShowTextOnly and reused afterwards, so the Tick handler is attached
        ''' only once.
        ''' </summary>
        Private _timer As DispatcherTimer

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                SetValue(Of String)(_text, value, "Text")
            End Set
        End Property

        Public Property IsVisible As Boolean
            Get
                Return _isVisible
            End Get
            Set(value As Boolean)
                SetValue(Of Boolean)(_isVisible, value, "IsVisible")
            End Set
        End Property

        ''' <summary>
        ''' Shows the text alone (no title, no buttons); a new notice replaces the one shown.
        ''' </summary>
        Public Sub ShowTextOnly(text As String)
            Me.Text = text
            IsVisible = True
            If _timer Is Nothing Then
                _timer = New DispatcherTimer() With {.Interval = DisplayTime}
                AddHandler _timer.Tick, Sub()
                                            ' Stopping here makes the timer fire once per start
                                            ' instead of every five seconds.
                                            _timer.Stop()
                                            IsVisible = False
                                        End Sub
            End If
            ' Stop before Start restarts the interval, so each new notice gets the full time. For
            ' example, a second call at 3 s hides the notice at 8 s instead of 5 s.
            _timer.Stop()
            _timer.Start()
        End Sub

    End Class

End Namespace
