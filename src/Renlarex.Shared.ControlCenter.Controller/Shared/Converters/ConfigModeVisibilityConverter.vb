' Computes an element's visibility from its own visibility, values(0), and a configuration-mode
' flag, values(1). While configuration mode is on, the element is forced to Visible. Otherwise it
' keeps its own visibility. If either input is null or not yet resolved (UnsetValue), the result
' is also Visible, so the element shows until the bindings are resolved. The binding is one-way
' only.
Imports System.Windows.Data
Imports System.Windows

Namespace [Shared].Converters
    Friend Class ConfigModeVisibilityConverter

        Implements IMultiValueConverter

        Public Function Convert(ByVal values() As Object, ByVal targetType As System.Type,
                                ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IMultiValueConverter.Convert

            If values(0) Is Nothing OrElse Object.Equals(values(0), DependencyProperty.UnsetValue) Then
                Return Visibility.Visible
            End If

            If values(1) Is Nothing OrElse Object.Equals(values(1), DependencyProperty.UnsetValue) Then
                Return Visibility.Visible
            End If

            ' The boxed Visibility is converted through its underlying byte value: 0 Visible, 1
            ' Hidden, 2 Collapsed.
            Dim tmpOldVisibility As Visibility = CType(CByte(values(0)), Visibility)

            Dim tmpConfigMode As Boolean = CType(values(1), Boolean)

            If tmpConfigMode Then
                Return Visibility.Visible
            Else
                Return tmpOldVisibility
            End If

        End Function

        Public Function ConvertBack(ByVal value As Object, ByVal targetTypes() As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object() Implements System.Windows.Data.IMultiValueConverter.ConvertBack
            ' ConvertBack throws, so this converter must not be used in a two-way MultiBinding.
            Throw New NotSupportedException()
        End Function
    End Class
End Namespace
