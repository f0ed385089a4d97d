' Yields a height limit for a multi-binding: the element's desired height while collapsed, and NaN
' otherwise.
Imports System.Globalization
Imports System.Windows
Imports System.Windows.Data

Namespace [Shared].Controls.DataFieldMultiEdit
    Class DesiredHeightToMaxHeightConverter
        Implements IMultiValueConverter

        Public Function Convert(values() As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object _
            Implements IMultiValueConverter.Convert

            ' NaN is the result when either input is missing or unset, and when not collapsed.
            Dim retVal As Double = Double.NaN

            If values(0) IsNot Nothing AndAlso Not (Equals(values(0), DependencyProperty.UnsetValue)) AndAlso
               values(1) IsNot Nothing AndAlso Not (Equals(values(1), DependencyProperty.UnsetValue)) Then
                Dim collapsed = CBool(values(0))
                Dim desiredSize = CType(values(1), Size)
                ' Example: collapsed True with a desired size of 200 by 120 returns 120; collapsed
                ' False returns NaN whatever the size.
                If collapsed Then
                    retVal = desiredSize.Height
                End If
            End If

            Return retVal

        End Function

        Public Function ConvertBack(value As Object, targetTypes As Type(), parameter As Object, culture As CultureInfo) As Object() _
            Implements IMultiValueConverter.ConvertBack
            ' The binding is one-way, so converting back is rejected.
            Throw New NotSupportedException
        End Function

    End Class
End Namespace
