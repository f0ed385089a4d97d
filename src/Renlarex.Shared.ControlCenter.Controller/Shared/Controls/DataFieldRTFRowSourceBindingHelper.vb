' Attached property that connects a MyRichEditControl inside a DevExpress grid cell to its row's
' data. When RowSource changes, the handler reads the control's EditGridCellData and binds the
' control's IsReadOnly and HtmlTextBindable properties to members of the row object named by the
' cell's column field name.
Imports DevExpress.Xpf.Grid
Imports System.Windows
Imports System.Windows.Data

Namespace [Shared].Controls
Class DataFieldRTFRowSourceBindingHelper

    Public Shared ReadOnly RowSource As DependencyProperty = DependencyProperty.RegisterAttached("RowSource", GetType(Object), GetType(DataFieldRTFRowSourceBindingHelper), New FrameworkPropertyMetadata(False, AddressOf OnRowSourceChanged))

    Public Shared Function GetRowSource(ByVal obj As DependencyObject) As Object
        Return obj.GetValue(RowSource)
    End Function

    Public Shared Sub SetRowSource(ByVal obj As DependencyObject, ByVal value As Object)
        obj.SetValue(RowSource, value)
    End Sub

    ''' <summary>
    ''' Acts only when the target is a MyRichEditControl whose DataContext is already an
    ''' EditGridCellData. The new RowSource value itself is never read, so a change only triggers
    ''' the rebinding.
    ''' </summary>
    Private Shared Sub OnRowSourceChanged(ByVal obj As DependencyObject, ByVal e As DependencyPropertyChangedEventArgs)
        Dim editControl = TryCast(obj, MyRichEditControl)
        If editControl IsNot Nothing Then
            Dim cellData = TryCast(editControl.DataContext, EditGridCellData)
            If cellData IsNot Nothing Then

                Dim cellBinding = New Binding()
                ' When a row is present, read-only state comes from the field object on that row.
                ' For example, field name "Notes" gives the path RowData.Row.Notes.IsReadOnly.
                ' Without a row it falls back to the column's DataContext.
                If cellData.RowData.Row IsNot Nothing Then
                    cellBinding.Path = New PropertyPath("RowData.Row." & cellData.Column.FieldName & ".IsReadOnly")
                Else
                    cellBinding.Path = New PropertyPath("Column.DataContext.IsReadOnly")
                End If
                BindingOperations.SetBinding(editControl, MyRichEditControl.IsReadOnlyProperty, cellBinding)

                ' A new Binding is created because a Binding that is already in use cannot be
                ' changed. The HTML binding is two-way because HtmlTextBindableProperty's metadata
                ' sets BindsTwoWayByDefault.
                cellBinding = New Binding() With {
                    .Path = New PropertyPath("RowData.Row." & cellData.Column.FieldName & ".ContentHtml")
                }
                BindingOperations.SetBinding(editControl, MyRichEditControl.HtmlTextBindableProperty, cellBinding)
            End If
        End If
    End Sub
End Class
End Namespace
