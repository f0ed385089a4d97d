' Value converter that picks TextTrue or TextFalse from a Boolean source; with TextTrue Yes and
' TextFalse No, False yields No.
Imports System.Globalization
Imports System.Windows.Data

Namespace PartControls.DataEdit.View
    Friend Class TextSelectorByBoolean
        Implements IValueConverter

        Public Property TextTrue As String
        Public Property TextFalse As String

        Public Function Convert(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object _
                Implements IValueConverter.Convert

            Dim result As String
            ' Nothing or any other non-Boolean value throws, so the bound source must be a
            ' Boolean; a text property that was never set yields Nothing.
            If TypeOf value Is Boolean Then
                result = If(CBool(value), TextTrue, TextFalse)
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
