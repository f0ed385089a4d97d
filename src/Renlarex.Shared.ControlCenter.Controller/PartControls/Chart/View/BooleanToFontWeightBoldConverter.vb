' Turns a Boolean into a font weight for one-way bindings, giving Bold for True and Normal for
' False.
Imports System.Globalization
Imports System.Windows
Imports System.Windows.Data
Imports Renlarex.Core.Logging
Imports Renlarex.Shared.Core

Namespace PartControls.Chart.View

Class BooleanToFontWeightBoldConverter
    Implements IValueConverter

    Public Function Convert(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.Convert
        ' Normal is also the fallback: a value that is not a Boolean throws on the cast, is logged
        ' and leaves Normal.
        Dim ret As FontWeight = FontWeights.Normal
        Try
            Dim value1 As Boolean = DirectCast(value, Boolean)
            If value1 Then ret = FontWeights.Bold
        Catch ex As Exception
            TraceLog.Logger.LogError(ex)
        End Try
        Return ret
    End Function


    ''' <summary>
    ''' Always throws, so only one-way bindings can use this converter.
    ''' </summary>
    Public Function ConvertBack(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.ConvertBack
        Throw New NotImplementedException()
    End Function
End Class

End Namespace
