' Shows or hides a cell's function button from its row field, and for ButtonInfo targets also
' binds the button's command. The FunctionButtonVisibility attached property works on two kinds of
' target: a DevExpress ButtonInfo or a RichtextEdit. When the property turns True, the target's
' templated CellEditor supplies the field name. Paths are then built under RowData.Row.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid.HitTest

Namespace [Shared].Controls.DataFieldMultiEdit
    ''' <summary>
    ''' Helper to manage attached property FunctionButtonVisibility
    ''' </summary>
    ''' <remarks></remarks>
    Friend Class FunctionButtonVisibilityPropertyBindingHelper
        Public Shared ReadOnly FunctionButtonVisibility As DependencyProperty = DependencyProperty.RegisterAttached("FunctionButtonVisibility", GetType(Boolean), GetType(FunctionButtonVisibilityPropertyBindingHelper), New FrameworkPropertyMetadata(False, AddressOf OnFunctionButtonVisibilityChanged))

        Public Shared Function GetFunctionButtonVisibility(obj As DependencyObject) As Boolean
            Return CBool(obj.GetValue(FunctionButtonVisibility))
        End Function

        Public Shared Sub SetFunctionButtonVisibility(obj As DependencyObject, value As Boolean)
            obj.SetValue(FunctionButtonVisibility, value)
        End Sub

        Private Shared Sub OnFunctionButtonVisibilityChanged(obj As DependencyObject, e As DependencyPropertyChangedEventArgs)
            Dim btn As DevExpress.Xpf.Editors.ButtonInfo = TryCast(obj, DevExpress.Xpf.Editors.ButtonInfo)
            Dim ed As RichtextEdit = TryCast(obj, RichtextEdit)
            ' Any target that is neither a ButtonInfo nor a RichtextEdit is ignored.
            If btn Is Nothing AndAlso ed Is Nothing Then Return

            ' Only a change to True binds; False leaves existing bindings as they are.
            If GetFunctionButtonVisibility(obj) = False Then Return
            Dim gridEditor As DevExpress.Xpf.Grid.CellEditor = Nothing
            ' btn is checked first, and the templated parent of whichever target matched must be a
            ' CellEditor.
            If btn IsNot Nothing Then
                gridEditor = TryCast(btn.TemplatedParent, DevExpress.Xpf.Grid.CellEditor)
            ElseIf ed IsNot Nothing Then
                gridEditor = TryCast(ed.TemplatedParent, DevExpress.Xpf.Grid.CellEditor)
            End If

            If gridEditor IsNot Nothing Then
                Dim binding As Binding = New Binding()
                binding.Path = New PropertyPath("RowData.Row." & gridEditor.Column.FieldName & ".FunctionButtonVisibility")
                ' The Collapsed fallback hides the button whenever the row field's
                ' FunctionButtonVisibility cannot be read.
                binding.FallbackValue = Visibility.Collapsed
                If btn IsNot Nothing Then
                    BindingOperations.SetBinding(btn, ButtonInfoBase.VisibilityProperty, binding)
                ElseIf ed IsNot Nothing Then
                    ' RichtextEdit exposes its own FunctionButtonVisibility property, so the same
                    ' path is bound there instead of to a button.
                    BindingOperations.SetBinding(ed, RichtextEdit.FunctionButtonVisibilityProperty, binding)
                End If


                ' Only ButtonInfo has a command to bind; RichtextEdit gets visibility alone.
                If btn IsNot Nothing Then
                    ' A fresh Binding is needed because WPF does not allow a Binding to be changed
                    ' once it has been used.
                    binding = New Binding()
                    binding.Path = New PropertyPath("RowData.Row." & gridEditor.Column.FieldName & ".FunctionButtonCommand")
                    ' The Nothing fallback leaves the button with no command when
                    ' FunctionButtonCommand cannot be read.
                    binding.FallbackValue = Nothing
                    BindingOperations.SetBinding(btn, ButtonInfo.CommandProperty, binding)
                End If
            End If
        End Sub

    End Class
End Namespace
