' Converts the chart's Alignment enumeration into a WPF HorizontalAlignment for one-way bindings.
' Left, Right and Center map to the WPF values of the same name, and any other enumeration value
' becomes Stretch.
Imports System.Globalization
Imports System.Windows
Imports System.Windows.Data
Imports Renlarex.Core.Logging
Imports Renlarex.Shared.Core
Imports Renlarex.Shared.RealTimeData.Common

Namespace PartControls.Chart.View

Public Class AlignmentHorizontalAlignmentConverter
    Implements IValueConverter


    Public Function Convert(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.Convert
        Try
            ' A value that is not an Alignment makes the cast throw; the error is logged and Left
            ' is returned.
            Dim align As Enumerations.Alignment = DirectCast(value, Enumerations.Alignment)
            Select Case align
                Case Enumerations.Alignment.Left
                    Return HorizontalAlignment.Left
                Case Enumerations.Alignment.Right
                    Return HorizontalAlignment.Right
                Case Enumerations.Alignment.Center
                    Return HorizontalAlignment.Center
                Case Else
                    Return HorizontalAlignment.Stretch
            End Select
        Catch ex As Exception
            TraceLog.Logger.LogError(ex)
            Return HorizontalAlignment.Left
        End Try
    End Function

    ''' <summary>
    ''' Conversion back always throws, so bindings using this converter must not write to their
    ''' source.
    ''' </summary>
    Public Function ConvertBack(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.ConvertBack
        Throw New NotImplementedException()
    End Function
End Class

End Namespace
