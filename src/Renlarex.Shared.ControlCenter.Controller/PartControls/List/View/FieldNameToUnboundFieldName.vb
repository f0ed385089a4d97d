' Derives an unbound field name from a bound field name by putting a fixed prefix in front of it,
' for one-way bindings only.
Imports System.Globalization
Imports System.Windows
Imports System.Windows.Data

Namespace PartControls.List.View
    Public Class FieldNameToUnboundFieldName
        Implements IValueConverter

        ''' <summary>
        ''' The prefix is prepended unchanged, so a field named "Name" becomes "sru_Name".
        ''' </summary>
        Public Const NamePrefix As String = "sru_"

        Public Function Convert(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object,
                                ByVal culture As CultureInfo) As Object Implements IValueConverter.Convert

            ' Non-string values, Nothing included, yield UnsetValue, so the binding uses its
            ' fallback instead of a prefixed name.
            If TypeOf value Is String Then
                Return NamePrefix & value.ToString
            End If

            Return DependencyProperty.UnsetValue
        End Function

        Public Function ConvertBack(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object,
                                    ByVal culture As CultureInfo) As Object Implements IValueConverter.ConvertBack

            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
