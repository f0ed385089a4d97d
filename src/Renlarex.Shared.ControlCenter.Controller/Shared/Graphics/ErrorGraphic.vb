Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media

Namespace [Shared].Graphics

    ''' <summary>
    ''' Shown in place of a part's content when loading failed or the part may not be shown (missing
    ''' licence, invalid metadata): the error message, centred.
    ''' </summary>
    Public Class ErrorGraphic
        Inherits UserControl

        Public Sub New(message As String)
            Content = New TextBlock() With {
                .Text = message,
                .TextWrapping = TextWrapping.Wrap,
                .TextAlignment = TextAlignment.Center,
                .Foreground = Brushes.DarkRed,
                .HorizontalAlignment = HorizontalAlignment.Center,
                .VerticalAlignment = VerticalAlignment.Center,
                .Margin = New Thickness(8)}
        End Sub

    End Class

End Namespace
