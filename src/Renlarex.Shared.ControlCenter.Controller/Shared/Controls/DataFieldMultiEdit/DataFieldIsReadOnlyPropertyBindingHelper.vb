' Binds the IsReadOnly of a ButtonEdit in a grid cell to its row field's IsReadOnly. This happens
' once the IsReadOnly attached property is set to True on that editor.
Imports System.Windows
Imports System.Windows.Data
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid

Namespace [Shared].Controls.DataFieldMultiEdit
    Friend Class DataFieldIsReadOnlyPropertyBindingHelper
        Public Shared ReadOnly IsReadOnly As DependencyProperty = DependencyProperty.RegisterAttached("IsReadOnly", GetType(Boolean), GetType(DataFieldIsReadOnlyPropertyBindingHelper), New FrameworkPropertyMetadata(False, AddressOf OnIsReadOnlyChanged))

        Public Shared Function GetIsReadOnly(obj As DependencyObject) As Boolean
            Return CBool(obj.GetValue(IsReadOnly))
        End Function

        Public Shared Sub SetIsReadOnly(obj As DependencyObject, value As Boolean)
            obj.SetValue(IsReadOnly, value)
        End Sub

        Private Shared Sub OnIsReadOnlyChanged(obj As DependencyObject, e As DependencyPropertyChangedEventArgs)

            Dim txt As DevExpress.Xpf.Editors.ButtonEdit = TryCast(obj, DevExpress.Xpf.Editors.ButtonEdit)
            If txt Is Nothing Then Return

            Dim requestedReadOnly As Boolean = GetIsReadOnly(txt)

            ' Only the change to True does any work; False leaves any earlier binding in place.
            If requestedReadOnly = False Then Exit Sub

            ' When the templated parent is not a DevExpress CellEditor, nothing is bound.
            Dim gridEditor As CellEditor = TryCast(txt.TemplatedParent, CellEditor)

            If gridEditor IsNot Nothing Then
                Dim binding As New Binding()
                ' The path runs under RowData.Row to the field named by the column's FieldName.
                binding.Path = New PropertyPath("RowData.Row." & gridEditor.Column.FieldName & ".IsReadOnly")
                ' No fallback is given, so an unresolved path leaves IsReadOnly at the editor's
                ' default value.
                BindingOperations.SetBinding(txt, BaseEdit.IsReadOnlyProperty, binding)
            End If
        End Sub

    End Class
End Namespace
