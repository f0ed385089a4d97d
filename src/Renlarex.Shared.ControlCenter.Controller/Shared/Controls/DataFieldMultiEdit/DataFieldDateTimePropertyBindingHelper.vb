' Binds the DateTime property of a date editor inside a grid cell to its row field's ValueObject.
' This happens once the DateTime attached property is set to True on that editor.
Imports System.Windows
Imports System.Windows.Data
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid

Namespace [Shared].Controls.DataFieldMultiEdit
    Friend Class DataFieldDateTimePropertyBindingHelper
        Public Shared ReadOnly [DateTime] As DependencyProperty = DependencyProperty.RegisterAttached("DateTime", GetType(Boolean), GetType(DataFieldDateTimePropertyBindingHelper), New FrameworkPropertyMetadata(False, AddressOf OnDateTimeChanged))

        Public Shared Function GetDateTime(obj As DependencyObject) As Boolean
            Return CBool(obj.GetValue(DateTime))
        End Function

        Public Shared Sub SetDateTime(obj As DependencyObject, value As Boolean)
            obj.SetValue(DateTime, value)
        End Sub

        Private Shared Sub OnDateTimeChanged(obj As DependencyObject, e As DependencyPropertyChangedEventArgs)

            Dim de As SageDateEdit = TryCast(obj, SageDateEdit)
            If de Is Nothing Then Return

            ' A change back to False returns early and leaves any binding already made in place.
            Dim doit As Boolean = GetDateTime(de)
            If doit = False Then Exit Sub

            ' The editor must be templated by a DevExpress CellEditor; without one, nothing is
            ' bound.
            Dim gridEditor As CellEditor = TryCast(de.TemplatedParent, CellEditor)

            If gridEditor IsNot Nothing Then
                Dim binding As New Binding()
                ' The path is resolved against the editor's DataContext, starting at RowData. For
                ' a column with FieldName "StartDate", it reads RowData.Row.StartDate.ValueObject.
                binding.Path = New PropertyPath("RowData.Row." & gridEditor.Column.FieldName & ".ValueObject")
                BindingOperations.SetBinding(de, DateEdit.DateTimeProperty, binding)

            End If
        End Sub

    End Class
End Namespace
