' Shows a DateTimeOffset as text and parses such text back. The value is always shown in UTC,
' formatted as the current culture's long date followed by its short time. ConvertBack reads the
' text with the current culture. Text without a zone is taken as UTC.
Imports System.Windows.Data
Namespace [Shared].Converters
    Friend Class DateTimeOffsetStringConverter
        Implements IValueConverter

        Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
            Try
                ' Example: a value at 01:30 with offset +02:00 is shown with the time 23:30 and
                ' the previous day's date.
                Dim inputValue As DateTimeOffset = DirectCast(value, DateTimeOffset)

                Return String.Format(System.Globalization.CultureInfo.CurrentCulture, _
                                            "{0}, {1}", inputValue.UtcDateTime.ToLongDateString(), _
                                            inputValue.UtcDateTime.ToShortTimeString())

            Catch ex As Exception
                ' If the value is not a DateTimeOffset, the unboxing fails and the value's own
                ' ToString text is shown instead.
                Return value.ToString()
            End Try
        End Function

        Public Function ConvertBack(value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
            Dim dateTimeValue As System.DateTime
            Dim dateString As String = CStr(value)

            ' AssumeUniversal treats text without a zone as UTC, and AdjustToUniversal returns a
            ' DateTime of kind Utc. The result is a DateTime, not a DateTimeOffset.
            If DateTime.TryParse(dateString, System.Globalization.CultureInfo.CurrentCulture, _
                                 System.Globalization.DateTimeStyles.AssumeUniversal Or System.Globalization.DateTimeStyles.AdjustToUniversal, _
                                 dateTimeValue) Then
                Return dateTimeValue
            End If

            ' Text that cannot be parsed yields UnsetValue, so the source keeps its old value.
            Return System.Windows.DependencyProperty.UnsetValue
        End Function
    End Class
End Namespace
