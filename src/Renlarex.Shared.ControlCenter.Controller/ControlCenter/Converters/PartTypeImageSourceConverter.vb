' Provides a one-way WPF binding converter that turns a numeric part type into the icon
' PartImageSource returns for it. Converting back always yields DependencyProperty.UnsetValue.
Imports System.Windows
Imports System.Windows.Data
Imports Renlarex.Shared.RealTimeData.Common


Namespace ControlCenter.Converters
    Public Class PartTypeImageSourceConverter
        Implements IValueConverter

        Public Function Convert(value As Object, targetType As Type, parameter As Object, culture As Globalization.CultureInfo) As Object Implements IValueConverter.Convert
            ' The bound value must convert to Integer; a non-numeric value makes CType throw,
            ' while Nothing becomes 0.
            Dim partType As Enumerations.PartType = CType(value, Integer)
            ' A new PartImageSource is created on every conversion.
            Dim partImageSource As New PartImageSource
            Return partImageSource.FindIconByPartType(partType)
        End Function

        Public Function ConvertBack(value As Object, targetType As Type, parameter As Object, culture As Globalization.CultureInfo) As Object Implements IValueConverter.ConvertBack
            ' Returning UnsetValue tells WPF that no value flows back to the source.
            Return DependencyProperty.UnsetValue
        End Function
    End Class
End Namespace
