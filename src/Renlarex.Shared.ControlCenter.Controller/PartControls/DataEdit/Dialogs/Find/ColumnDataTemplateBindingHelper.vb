' Defines two attached properties for DevExpress grid columns. Setting FieldName on a GridColumn
' replaces that column's Binding with a two-way binding to the named member's Value, so each
' column can be pointed at a field from markup or a style. FieldIsEnabled defaults to True and its
' change callback is empty, so setting it only stores the value.
Imports System.Windows
Imports System.Windows.Data
Imports DevExpress.Xpf.Grid
Imports DevExpress.Utils

Namespace PartControls.DataEdit.Dialogs.Find

    Class ColumnDataTemplateBindingHelper
        ' Using a DependencyProperty as the backing store for FieldName.
        ' This enables animation, styling, binding, etc...
        Public Shared ReadOnly FieldNameProperty As _
              DependencyProperty = DependencyProperty.RegisterAttached("FieldName", _
              GetType(String), GetType(ColumnDataTemplateBindingHelper), New FrameworkPropertyMetadata(String.Empty,
                                    New PropertyChangedCallback(AddressOf OnFieldNameChanged)))

        Public Shared Function GetFieldName(obj As DependencyObject) As String
            Return obj.GetValue(FieldNameProperty)
        End Function

        Public Shared Sub SetFieldName(obj As DependencyObject, value As Object)
            obj.SetValue(FieldNameProperty, value)
        End Sub

        ''' <summary>
        ''' Changes on non-column objects are ignored. An empty name leaves the current binding in
        ''' place, so resetting FieldName to empty does not remove a binding applied earlier.
        ''' </summary>
        Private Shared Sub OnFieldNameChanged(obj As DependencyObject, e As DependencyPropertyChangedEventArgs)
            Dim column = TryCast(obj, GridColumn)
            Dim fieldName = GetFieldName(obj)
            If column Is Nothing Then Return
            If String.IsNullOrEmpty(fieldName) Then Return
            Dim bind = New Binding()
            ' For example, FieldName "Amount" produces the path Amount.Value. TwoWay lets edits in
            ' the cell write back to that Value.
            bind.Path = New PropertyPath(fieldName & ".Value")
            bind.Mode = BindingMode.TwoWay
            column.Binding = bind
        End Sub

        Public Shared ReadOnly FieldIsEnabledProperty As _
              DependencyProperty = DependencyProperty.RegisterAttached("FieldIsEnabled", _
              GetType(Boolean), GetType(ColumnDataTemplateBindingHelper), New FrameworkPropertyMetadata(True,
                                    New PropertyChangedCallback(AddressOf OnFieldIsEnabledChanged)))

        Public Shared Function GetFieldIsEnabled(obj As DependencyObject) As String
            Return obj.GetValue(FieldIsEnabledProperty)
        End Function

        Public Shared Sub SetFieldIsEnabled(obj As DependencyObject, value As Object)
            obj.SetValue(FieldIsEnabledProperty, value)
        End Sub

        Private Shared Sub OnFieldIsEnabledChanged(obj As DependencyObject, e As DependencyPropertyChangedEventArgs)
        End Sub
    End Class
End Namespace
