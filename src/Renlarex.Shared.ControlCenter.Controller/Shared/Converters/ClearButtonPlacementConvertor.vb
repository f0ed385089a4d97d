' Sets the placement of the DevExpress editor button from the bound value: EditBox when the value
' has text, None otherwise, so the button only appears when there is something to clear.
Imports DevExpress.Xpf.Editors
Imports System.Windows.Data

Namespace [Shared].Converters
    Friend Class ClearButtonPlacementConvertor
        Implements IValueConverter

        Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
            ' A value whose ToString is empty counts the same as null.
            If value Is Nothing OrElse String.IsNullOrEmpty(value.ToString()) Then
                Return EditorPlacement.None
            Else
                Return EditorPlacement.EditBox
            End If
        End Function

        Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack

            ' UnsetValue tells the binding that no source value was produced, so a two-way binding
            ' never writes the placement back.
            Return System.Windows.DependencyProperty.UnsetValue
        End Function
    End Class
End Namespace
