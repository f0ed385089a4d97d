' Value converter that turns a Boolean source into one of two configured integers; with ValueTrue
' 2 and ValueFalse 0, True becomes 2 and False becomes 0.
Imports System.Globalization
Imports System.Windows.Data

Namespace PartControls.DataEdit.View

    Friend Class IntegerSelectorByBoolean
        Implements IValueConverter

        Public Property ValueTrue As Integer
        Public Property ValueFalse As Integer

        Public Function Convert(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object _
                Implements IValueConverter.Convert

            Dim result As Integer
            ' Nothing or any other non-Boolean value raises an exception instead of falling back
            ' to a default.
            If TypeOf value Is Boolean Then
                result = If(CBool(value), ValueTrue, ValueFalse)
            Else
                Throw New Exception("Type Boolean erwartet.")
            End If
            Return result

        End Function

        Public Function ConvertBack(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object _
                Implements IValueConverter.ConvertBack

            Throw New NotImplementedException()

        End Function

    End Class

End Namespace
