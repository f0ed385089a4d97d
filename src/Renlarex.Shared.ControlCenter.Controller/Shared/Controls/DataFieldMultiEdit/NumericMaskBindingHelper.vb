' Gives a numeric grid cell editor an input mask built from its row field's decimal places and
' read-only state. Setting the IsEnabled attached property to True on a TextEdit whose DataContext
' is an EditGridCellData attaches a MultiBinding. That binding reads DecimalPlaces and IsReadOnly
' under RowData.Row for the column. NumericMaskConverter turns the pair into the mask through
' UIHelper.BuildNumericMask, and the mask is rebuilt whenever either value changes.
Imports System.Windows
Imports System.Windows.Data

Namespace [Shared].Controls.DataFieldMultiEdit
    Friend Class NumericMaskBindingHelper

        ''' <summary>
        ''' One converter instance serves every editor, since it keeps no state between calls.
        ''' </summary>
        Private Shared ReadOnly Converter As New NumericMaskConverter()

        Public Shared ReadOnly IsEnabledProperty As DependencyProperty = DependencyProperty.RegisterAttached("IsEnabled", GetType(Boolean), GetType(NumericMaskBindingHelper), New FrameworkPropertyMetadata(False, AddressOf OnIsEnabledChanged))

        Public Shared Function GetIsEnabled(obj As DependencyObject) As Boolean
            Return CBool(obj.GetValue(IsEnabledProperty))
        End Function

        Public Shared Sub SetIsEnabled(obj As DependencyObject, value As Boolean)
            obj.SetValue(IsEnabledProperty, value)
        End Sub

        Private Shared Sub OnIsEnabledChanged(obj As DependencyObject, e As DependencyPropertyChangedEventArgs)
            Dim textEdit As DevExpress.Xpf.Editors.TextEdit = TryCast(obj, DevExpress.Xpf.Editors.TextEdit)
            Dim cellData As DevExpress.Xpf.Grid.EditGridCellData

            If textEdit Is Nothing Then Return

            ' Only the change to True binds; False leaves the mask binding as it is.
            If GetIsEnabled(textEdit) = False Then Return

            ' The cell data supplies the column; without it, no mask binding is made.
            cellData = TryCast(textEdit.DataContext, DevExpress.Xpf.Grid.EditGridCellData)
            If cellData Is Nothing Then Return

            Dim multiBinding As New MultiBinding()
            multiBinding.Converter = Converter
            ' Paths use the column's Name rather than its FieldName, so the Name must match the
            ' row's field property. The order of the bindings fixes values(0) as decimal places
            ' and values(1) as read-only.
            multiBinding.Bindings.Add(New Binding("RowData.Row." & cellData.Column.Name & ".DecimalPlaces") With {.Mode = BindingMode.OneWay})
            multiBinding.Bindings.Add(New Binding("RowData.Row." & cellData.Column.Name & ".IsReadOnly") With {.Mode = BindingMode.OneWay})
            ' Replaces any mask previously set on the editor with the bound result.
            BindingOperations.SetBinding(textEdit, DevExpress.Xpf.Editors.TextEdit.MaskProperty, multiBinding)
        End Sub


    End Class

    Friend Class NumericMaskConverter
        Implements IMultiValueConverter

        Public Function Convert(ByVal values() As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IMultiValueConverter.Convert

            ' While either source is unresolved, UnsetValue is returned so the mask is never built
            ' from partial input.
            If Object.Equals(values(0), System.Windows.DependencyProperty.UnsetValue) OrElse Object.Equals(values(1), System.Windows.DependencyProperty.UnsetValue) Then
                Return DependencyProperty.UnsetValue
            End If

            ' DecimalPlaces is converted to Short and IsReadOnly to Boolean, so 2 and False become
            ' BuildNumericMask(2, False). A value that cannot be converted throws.
            Return Global.Renlarex.Shared.ControlCenter.Controller.Tools.UIHelper.BuildNumericMask(CType(values(0), Short), CType(values(1), Boolean))
        End Function

        Public Function ConvertBack(ByVal value As Object, ByVal targetTypes() As Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object() Implements System.Windows.Data.IMultiValueConverter.ConvertBack
            ' Masks only flow from the row to the editor; any attempt to convert back throws
            ' NotSupportedException.
            Throw New NotSupportedException()
        End Function
    End Class
End Namespace
