' The converter takes a LayoutGroup in values(0) and the memo TextEdit in values(1). When the
' container is taller than the memo's MaxHeight, it switches the group's ItemHeight to Auto, pins
' the memo to the top and returns MaxHeight as the height. Otherwise it returns NaN, which WPF
' treats as automatic height, so the memo fills the space. Example: a container 400 high with
' MaxHeight 250 yields 250, while a container 200 high yields NaN.
Imports System.Windows.Data
Imports DevExpress.Xpf.Docking
Imports DevExpress.Xpf.Editors
Imports System.Windows

Namespace [Shared].Converters
    ''' <summary>
    ''' Konverter, um die Größe von Memofeldern (TextBlock und TextEdit) in Abhängigkeit von
    ''' zur Verfügung stehendem Platz einzustellen
    ''' </summary>
    Public Class MemoHeightConverter
        Implements IMultiValueConverter

        Public Function Convert(values() As Object, targetType As Type, parameter As Object, culture As Globalization.CultureInfo) As Object Implements IMultiValueConverter.Convert

            Dim containerControl As LayoutGroup = TryCast(values(0), LayoutGroup)
            Dim memoEdit As TextEdit = TryCast(values(1), TextEdit)

            If Not containerControl Is Nothing AndAlso Not memoEdit Is Nothing Then
                ' A TextEdit whose MaxHeight is left at infinity never takes this branch.
                If containerControl.ActualHeight > memoEdit.MaxHeight Then
                    ' The converter changes the container and the editor directly. These side
                    ' effects persist after the height is returned.
                    containerControl.ItemHeight = New GridLength(1, GridUnitType.Auto)
                    memoEdit.VerticalAlignment = VerticalAlignment.Top
                    Return memoEdit.MaxHeight
                End If
            End If

            Return Double.NaN
        End Function

        Public Function ConvertBack(values As Object, targetTypes() As Type, parameter As Object, culture As Globalization.CultureInfo) As Object() Implements IMultiValueConverter.ConvertBack
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
