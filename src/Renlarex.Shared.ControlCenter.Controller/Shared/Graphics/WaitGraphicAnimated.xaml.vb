' Code-behind for the animated visual, together with a converter that turns a Boolean into Visible
' or Collapsed and turns Visible back into True. An optional Int32 parameter of 0 forces
' Collapsed.
Imports System.Globalization
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data

Namespace [Shared].Graphics
    Partial Friend Class WaitGraphicAnimated : Inherits UserControl

        Sub New()
            InitializeComponent()
        End Sub

    End Class

    Public Class WaitGraphicVisibilityConverter
        Implements IValueConverter

        Public Function Convert(value As Object, targetType As Type, parameter As Object,
                                culture As CultureInfo) As Object Implements IValueConverter.Convert
            If targetType Is GetType(Visibility) Then
                If TypeOf parameter Is Int32 Then
                    ' For example, value True with parameter 0 gives Collapsed, and with parameter
                    ' 1 gives Visible. A value that is not a Boolean throws on DirectCast.
                    Return If(DirectCast(value, Boolean) AndAlso DirectCast(parameter, Int32) <> 0,
                              Visibility.Visible, Visibility.Collapsed)
                Else
                    Return If(DirectCast(value, Boolean), Visibility.Visible, Visibility.Collapsed)
                End If
            End If

            ' Any target type other than Visibility yields UnsetValue.
            Return DependencyProperty.UnsetValue
        End Function

        Public Function ConvertBack(value As Object, targetType As Type, parameter As Object,
                                    culture As CultureInfo) As Object Implements IValueConverter.ConvertBack
            If targetType Is GetType(Boolean) AndAlso TypeOf value Is Visibility Then
                ' Hidden and Collapsed both map to False.
                Return (DirectCast(value, Visibility) = Visibility.Visible)
            End If

            Return DependencyProperty.UnsetValue
        End Function
    End Class
End Namespace
