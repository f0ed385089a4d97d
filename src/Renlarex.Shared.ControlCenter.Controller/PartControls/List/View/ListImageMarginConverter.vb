' Chooses the padding for list images from a column's extended data type: enum columns get a small
' margin and all others get none.
Imports System.Globalization
Imports System.Windows
Imports System.Windows.Data

Imports Renlarex.Shared.RealTimeData.Common

Namespace PartControls.List.View
    Friend Class ListImageMarginConverter
        Implements IValueConverter

        Public Function Convert(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object,
                                ByVal culture As CultureInfo) As Object Implements IValueConverter.Convert

            If value Is Nothing Then Return DependencyProperty.UnsetValue

            Try
                ' Enum gives 5 on the left and right and 1 on the top and bottom. Any other type
                ' gives zero on all sides.
                Select Case CType(value, Enumerations.DataTypeExtended)
                    Case Enumerations.DataTypeExtended.Enum
                        Return New Thickness(5, 1, 5, 1)
                    Case Else
                        Return New Thickness(0)
                End Select
            Catch
                Return DependencyProperty.UnsetValue
            End Try
        End Function

        Public Function ConvertBack(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object,
                                    ByVal culture As CultureInfo) As Object Implements IValueConverter.ConvertBack

            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
