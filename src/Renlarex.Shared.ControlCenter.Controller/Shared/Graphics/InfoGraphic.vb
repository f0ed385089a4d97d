Imports System.Windows
Imports System.Windows.Controls

Namespace [Shared].Graphics

    ''' <summary>
    ''' Shown in place of a part's content when the part has something to say instead of data (no
    ''' links yet, data replaced by a message, a refresh that must be asked for): the message and,
    ''' when a button text is given, a link button that calls the action with the parameter.
    ''' </summary>
    Public Class InfoGraphic
        Inherits UserControl

        Private ReadOnly _action As Action(Of Object)
        Private ReadOnly _parameter As Object

        Public Sub New(message As String, buttonText As String, action As Action(Of Object), parameter As Object)
            _action = action
            _parameter = parameter

            Dim panel As New StackPanel() With {.HorizontalAlignment = HorizontalAlignment.Center, .VerticalAlignment = VerticalAlignment.Center, .Margin = New Thickness(8)}
            panel.Children.Add(New TextBlock() With {.Text = message, .TextWrapping = TextWrapping.Wrap, .TextAlignment = TextAlignment.Center})
            If Not String.IsNullOrEmpty(buttonText) Then
                Dim link As New Hyperlink(New Run(buttonText))
                AddHandler link.Click, AddressOf OnButtonClick
                panel.Children.Add(New TextBlock(link) With {.HorizontalAlignment = HorizontalAlignment.Center, .Margin = New Thickness(0, 6, 0, 0)})
            End If
            Content = panel
        End Sub


        Private Sub OnButtonClick(sender As Object, e As RoutedEventArgs)
            If _action IsNot Nothing Then _action.Invoke(_parameter)
        End Sub

    End Class

End Namespace
