' Wires a RichtextEdit inside a grid cell to its row field once the IsEnabled attached property is
' set to True on it. ValueExtension is read one way and ValueObject is bound two ways. The field
' is found under RowData.Row by the column's Name, taken from the editor's EditGridCellData
' DataContext.
Imports System.Windows
Imports System.Windows.Data

Namespace [Shared].Controls.DataFieldMultiEdit
    Friend Class RtfValueBindingHelper

        Public Shared ReadOnly IsEnabledProperty As DependencyProperty = DependencyProperty.RegisterAttached("IsEnabled", GetType(Boolean), GetType(RtfValueBindingHelper), New FrameworkPropertyMetadata(False, AddressOf OnIsEnabledChanged))

        Public Shared Function GetIsEnabled(obj As DependencyObject) As Boolean
            Return CBool(obj.GetValue(IsEnabledProperty))
        End Function

        Public Shared Sub SetIsEnabled(obj As DependencyObject, value As Boolean)
            obj.SetValue(IsEnabledProperty, value)
        End Sub

        Private Shared Sub OnIsEnabledChanged(obj As DependencyObject, e As DependencyPropertyChangedEventArgs)
            Dim rtf As RichtextEdit = TryCast(obj, RichtextEdit)
            If rtf Is Nothing Then Return

            ' A change to False returns early and keeps any bindings made before.
            If GetIsEnabled(rtf) = False Then Return

            Dim cellData As DevExpress.Xpf.Grid.EditGridCellData = TryCast(rtf.DataContext, DevExpress.Xpf.Grid.EditGridCellData)
            ' Without an EditGridCellData as DataContext, nothing is bound.
            If cellData Is Nothing Then Return

            Dim binding As New Binding()

            binding.Path = New PropertyPath("RowData.Row." & cellData.Column.Name & ".ValueExtension")
            ' OneWay, so the extension only flows from the field to the editor.
            binding.Mode = BindingMode.OneWay
            BindingOperations.SetBinding(rtf, RichtextEdit.ValueExtensionProperty, binding)

            ' A new Binding is created because one already used by SetBinding cannot be altered.
            binding = New Binding()
            binding.Path = New PropertyPath("RowData.Row." & cellData.Column.Name & ".ValueObject")
            ' TwoWay, so the edited rich text is written back to the row field's ValueObject.
            binding.Mode = BindingMode.TwoWay
            BindingOperations.SetBinding(rtf, RichtextEdit.ValueObjectProperty, binding)

        End Sub

    End Class
End Namespace
