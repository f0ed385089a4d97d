' Aligns the labels of a DataInfo group by giving every field the same text width. Convert is used
' for its side effect. It measures each field's label in a detached TextBlock, keeps the largest
' desired width, and writes that width into ItemTextWidth of every field in the group. The
' converter itself returns Nothing.
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataInfo.View
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data

Namespace [Shared].Converters
    Friend Class DataInfoItemWidthConverter
        Implements IValueConverter


        Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert

            Try
                Dim item As DataInfoGroupItem = CType(value, DataInfoGroupItem)

                Dim maxWidth As Double = 0
                For Each field As DataInfoFieldItem In item.Fields

                    ' A new unparented TextBlock is measured, so the width comes from the
                    ' TextBlock's default font settings, not from the view's styles.
                    Dim txtBlock As New TextBlock
                    txtBlock.Text = field.DataField.Label

                    ' WPF limits a measured DesiredSize to the available size, so no label counts
                    ' as wider than 200.
                    Dim size As New Size(200, 100)
                    txtBlock.Measure(size)
                    Dim desired = txtBlock.DesiredSize

                    maxWidth = Math.Max(desired.Width, maxWidth)

                Next

                ' A second pass is needed because the common width is only known after all labels
                ' are measured. With no fields, neither loop runs and nothing is set.
                For Each field As DataInfoFieldItem In item.Fields
                    field.ItemTextWidth = maxWidth
                Next
                Return Nothing

            Catch ex As Exception
                Return Nothing
            End Try

        End Function

        Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
            Return String.Empty
        End Function
    End Class
End Namespace
