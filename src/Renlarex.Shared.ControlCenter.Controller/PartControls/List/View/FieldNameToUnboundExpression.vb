' Turns a bound field name into the text of an expression that wraps the field in a Lower call,
' for one-way bindings only.
Imports System.Globalization
Imports System.Windows
Imports System.Windows.Data

Namespace PartControls.List.View
    Public Class FieldNameToUnboundExpression
        Implements IValueConverter

        Public Function Convert(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object,
                                ByVal culture As CultureInfo) As Object Implements IValueConverter.Convert

            ' Only strings are wrapped, so "Name" becomes "Lower(Name)". Any other value,
            ' including Nothing, yields UnsetValue so the binding falls back to its default.
            If TypeOf value Is String Then
                Return "Lower(" & value.ToString & ")"
            End If

            Return DependencyProperty.UnsetValue
        End Function

        Public Function ConvertBack(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object,
                                    ByVal culture As CultureInfo) As Object Implements IValueConverter.ConvertBack

            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
