' Binds an enum property to a Boolean control such as a radio button, where the converter
' parameter names one enum member. Convert is True when the bound value equals that member.
' ConvertBack writes the member back only when the control becomes checked. Example: a value of
' Mode.Edit with the parameter "Edit" gives True, and with "View" gives False.
Imports System.Windows
Imports System.Windows.Data

Namespace [Shared].Converters
    Friend Class EnumBooleanConverter

        Implements IValueConverter

        Public Function Convert(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object,
           ByVal culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.Convert

            ' A null value yields UnsetValue, because its enum type cannot be determined.
            If value Is Nothing Then
                Return DependencyProperty.UnsetValue
            End If

            Dim parameterString As String = CStr(parameter)

            If String.IsNullOrEmpty(parameterString) Then
                Return DependencyProperty.UnsetValue
            End If

            ' The parameter is matched by name against the value's own enum type, and the match is
            ' case-sensitive. A name that does not exist gives UnsetValue rather than False.
            If Not [Enum].IsDefined(value.GetType(), parameter) Then
                Return DependencyProperty.UnsetValue
            End If

            Dim parameterValue = [Enum].Parse(value.GetType(), parameterString)

            ' Equals compares the parsed member with the boxed value, so both the type and the
            ' value must match.
            Return parameterValue.Equals(value)
        End Function

        Public Function ConvertBack(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object,
           ByVal culture As Globalization.CultureInfo) As Object Implements IValueConverter.ConvertBack

            ' Only a checked button (value True) writes back, and it writes its parameter member. A
            ' null or unknown name keeps UnsetValue, so the source is not updated.
            If Not Object.Equals(value, True) Then
                ' Binding.DoNothing stops an unchecked button from overwriting the source, because
                ' the button that was checked in its place writes its own member.
                Return Binding.DoNothing
            End If

            Dim result = DependencyProperty.UnsetValue

            Try
                Dim parameterString As String = CStr(parameter)
                result = [Enum].Parse(targetType, parameterString)
            Catch ex As Exception

            End Try

            Return result
        End Function

    End Class
End Namespace
