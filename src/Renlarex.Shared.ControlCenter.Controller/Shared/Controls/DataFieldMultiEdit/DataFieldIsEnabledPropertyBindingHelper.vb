' Binds the IsEnabled of a ButtonEdit in a grid cell to the IsEnabled of its row field. The
' column's FieldIsEnabled value is the fallback when that path cannot be resolved.
Imports System.Windows
Imports System.Windows.Data
Imports DevExpress.Xpf.Grid

Namespace [Shared].Controls.DataFieldMultiEdit
    Friend Class DataFieldIsEnabledPropertyBindingHelper
        ''' <summary>
        ''' Defaults to False, so the callback does work only when a template sets it to True.
        ''' </summary>
        Public Shared ReadOnly IsEnabled As DependencyProperty = DependencyProperty.RegisterAttached("IsEnabled", GetType(Boolean), GetType(DataFieldIsEnabledPropertyBindingHelper), New FrameworkPropertyMetadata(False, AddressOf OnIsEnabledChanged))

        Public Shared Function GetIsEnabled(obj As DependencyObject) As Boolean
            Return CBool(obj.GetValue(IsEnabled))
        End Function

        Public Shared Sub SetIsEnabled(obj As DependencyObject, value As Boolean)
            obj.SetValue(IsEnabled, value)
        End Sub

        Private Shared Sub OnIsEnabledChanged(obj As DependencyObject, e As DependencyPropertyChangedEventArgs)

            Dim editor As DevExpress.Xpf.Editors.ButtonEdit = TryCast(obj, DevExpress.Xpf.Editors.ButtonEdit)
            If editor Is Nothing Then Return

            Dim doit As Boolean = GetIsEnabled(editor)
            ' False leaves the editor and any earlier binding untouched.
            If doit = False Then Exit Sub

            Dim gridEditor As DevExpress.Xpf.Grid.CellEditor = TryCast(editor.TemplatedParent, DevExpress.Xpf.Grid.CellEditor)

            If gridEditor IsNot Nothing Then
                Dim binding As New Binding()
                binding.Path = New PropertyPath("RowData.Row." & gridEditor.Column.FieldName & ".IsEnabled")
                ' DirectCast requires the cell's column to be a GridColumn and throws for anything
                ' else.
                Dim column As GridColumn = DirectCast(gridEditor.Column, GridColumn)
                ' The fallback is the column's FieldIsEnabled as text. A column that never set it
                ' gives "True", so the editor stays enabled when the row path fails.
                binding.FallbackValue = ColumnDataTemplateBindingHelper.GetFieldIsEnabled(column)
                BindingOperations.SetBinding(editor, System.Windows.UIElement.IsEnabledProperty, binding)

            End If
        End Sub

    End Class
End Namespace
