' Lets a XAML template turn an Image inside a grid cell editor into one slot of an image strip by
' setting one of five attached Boolean properties. Each property's change callback finds the
' CellEditor that templates the Image and reads its column's FieldName. It then binds the Image's
' Source and ToolTip to the ImageN and ToolTipN members of that field's value on the row. The five
' slots differ only in the index added to both paths. The Boolean value is never read: the change
' itself triggers the binding, so it works only if TemplatedParent is already a CellEditor when
' the value changes.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports DevExpress.Xpf.Grid

Namespace [Shared].Controls.DataFieldMultiEdit
    ''' <summary>
    ''' Holds no instance state; only the shared attached-property identifiers, their accessors and
    ''' the change callbacks are used.
    ''' </summary>
    Friend Class DataFieldImageStripBindingHelper
        ''' <summary>
        ''' The default of False means the callback does not fire for an Image that never sets the
        ''' property or sets it to False, so setting True is what starts the binding. Changing back
        ''' to False also fires the callback, which binds the same paths again rather than clearing
        ''' them.
        ''' </summary>
        Public Shared ReadOnly ShowImage1 As DependencyProperty = DependencyProperty.RegisterAttached("ShowImage1", GetType(Boolean), GetType(DataFieldImageStripBindingHelper), New FrameworkPropertyMetadata(False, AddressOf OnShowImage1Changed))

        Public Shared ReadOnly ShowImage2 As DependencyProperty = DependencyProperty.RegisterAttached("ShowImage2", GetType(Boolean), GetType(DataFieldImageStripBindingHelper), New FrameworkPropertyMetadata(False, AddressOf OnShowImage2Changed))

        Public Shared ReadOnly ShowImage3 As DependencyProperty = DependencyProperty.RegisterAttached("ShowImage3", GetType(Boolean), GetType(DataFieldImageStripBindingHelper), New FrameworkPropertyMetadata(False, AddressOf OnShowImage3Changed))

        Public Shared ReadOnly ShowImage4 As DependencyProperty = DependencyProperty.RegisterAttached("ShowImage4", GetType(Boolean), GetType(DataFieldImageStripBindingHelper), New FrameworkPropertyMetadata(False, AddressOf OnShowImage4Changed))

        Public Shared ReadOnly ShowImage5 As DependencyProperty = DependencyProperty.RegisterAttached("ShowImage5", GetType(Boolean), GetType(DataFieldImageStripBindingHelper), New FrameworkPropertyMetadata(False, AddressOf OnShowImage5Changed))

        ''' <summary>
        ''' Standard attached-property accessors, used by XAML when a template sets
        ''' DataFieldImageStripBindingHelper.ShowImage1 and its siblings on an Image.
        ''' </summary>
        Public Shared Function GetShowImage1(obj As DependencyObject) As Boolean
            Return CBool(obj.GetValue(ShowImage1))
        End Function

        Public Shared Sub SetShowImage1(obj As DependencyObject, value As Boolean)
            obj.SetValue(ShowImage1, value)
        End Sub

        Public Shared Function GetShowImage2(obj As DependencyObject) As Boolean
            Return CBool(obj.GetValue(ShowImage2))
        End Function

        Public Shared Sub SetShowImage2(obj As DependencyObject, value As Boolean)
            obj.SetValue(ShowImage2, value)
        End Sub

        Public Shared Function GetShowImage3(obj As DependencyObject) As Boolean
            Return CBool(obj.GetValue(ShowImage3))
        End Function

        Public Shared Sub SetShowImage3(obj As DependencyObject, value As Boolean)
            obj.SetValue(ShowImage3, value)
        End Sub

        Public Shared Function GetShowImage4(obj As DependencyObject) As Boolean
            Return CBool(obj.GetValue(ShowImage4))
        End Function

        Public Shared Sub SetShowImage4(obj As DependencyObject, value As Boolean)
            obj.SetValue(ShowImage4, value)
        End Sub

        Public Shared Function GetShowImage5(obj As DependencyObject) As Boolean
            Return CBool(obj.GetValue(ShowImage5))
        End Function

        Public Shared Sub SetShowImage5(obj As DependencyObject, value As Boolean)
            obj.SetValue(ShowImage5, value)
        End Sub

        ''' <summary>
        ''' Ignores any target that is not an Image, and any Image whose TemplatedParent is not a
        ''' CellEditor; such elements get no bindings.
        ''' </summary>
        Private Shared Sub OnShowImage1Changed(obj As DependencyObject, e As DependencyPropertyChangedEventArgs)
            Dim imageElement = TryCast(obj, Image)
            If imageElement IsNot Nothing Then
                ' The editor's column supplies the field name, so one template can serve several
                ' columns that use the strip.
                Dim editor = TryCast(imageElement.TemplatedParent, CellEditor)
                If editor IsNot Nothing Then
                    Dim pathBinding = New Binding()
                    ' Example: for a column whose FieldName is Status, the path becomes
                    ' RowData.Row.Status.Image1, so the row object must expose a Status member
                    ' that in turn exposes Image1.
                    pathBinding.Path = New PropertyPath("RowData.Row." & editor.Column.FieldName & ".Image1")
                    ' The Binding has no Source, so it resolves against the Image's inherited
                    ' DataContext. The path therefore assumes that context carries RowData, as the
                    ' grid's cell data does.
                    BindingOperations.SetBinding(imageElement, Image.SourceProperty, pathBinding)
                    ' A fresh Binding is built for the tooltip because a Binding's path cannot be
                    ' changed once SetBinding has used it.
                    pathBinding = New Binding()
                    pathBinding.Path = New PropertyPath("RowData.Row." & editor.Column.FieldName & ".ToolTip1")
                    BindingOperations.SetBinding(imageElement, FrameworkElement.ToolTipProperty, pathBinding)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Same as OnShowImage1Changed, but for the second slot: Image2 and ToolTip2.
        ''' </summary>
        Private Shared Sub OnShowImage2Changed(obj As DependencyObject, e As DependencyPropertyChangedEventArgs)
            Dim imageElement = TryCast(obj, Image)
            If imageElement IsNot Nothing Then
                Dim editor = TryCast(imageElement.TemplatedParent, CellEditor)
                If editor IsNot Nothing Then
                    Dim pathBinding = New Binding()
                    pathBinding.Path = New PropertyPath("RowData.Row." & editor.Column.FieldName & ".Image2")
                    BindingOperations.SetBinding(imageElement, Image.SourceProperty, pathBinding)
                    pathBinding = New Binding()
                    pathBinding.Path = New PropertyPath("RowData.Row." & editor.Column.FieldName & ".ToolTip2")
                    BindingOperations.SetBinding(imageElement, FrameworkElement.ToolTipProperty, pathBinding)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Third slot: binds to Image3 and ToolTip3 of the column's field value.
        ''' </summary>
        Private Shared Sub OnShowImage3Changed(obj As DependencyObject, e As DependencyPropertyChangedEventArgs)
            Dim imageElement = TryCast(obj, Image)
            If imageElement IsNot Nothing Then
                Dim editor = TryCast(imageElement.TemplatedParent, CellEditor)
                If editor IsNot Nothing Then
                    Dim pathBinding = New Binding()
                    pathBinding.Path = New PropertyPath("RowData.Row." & editor.Column.FieldName & ".Image3")
                    BindingOperations.SetBinding(imageElement, Image.SourceProperty, pathBinding)
                    pathBinding = New Binding()
                    pathBinding.Path = New PropertyPath("RowData.Row." & editor.Column.FieldName & ".ToolTip3")
                    BindingOperations.SetBinding(imageElement, FrameworkElement.ToolTipProperty, pathBinding)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Fourth slot: binds to Image4 and ToolTip4.
        ''' </summary>
        Private Shared Sub OnShowImage4Changed(obj As DependencyObject, e As DependencyPropertyChangedEventArgs)
            Dim imageElement = TryCast(obj, Image)
            If imageElement IsNot Nothing Then
                Dim editor = TryCast(imageElement.TemplatedParent, CellEditor)
                If editor IsNot Nothing Then
                    Dim pathBinding = New Binding()
                    pathBinding.Path = New PropertyPath("RowData.Row." & editor.Column.FieldName & ".Image4")
                    BindingOperations.SetBinding(imageElement, Image.SourceProperty, pathBinding)
                    pathBinding = New Binding()
                    pathBinding.Path = New PropertyPath("RowData.Row." & editor.Column.FieldName & ".ToolTip4")
                    BindingOperations.SetBinding(imageElement, FrameworkElement.ToolTipProperty, pathBinding)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Fifth and last slot: binds to Image5 and ToolTip5. A sixth image would need another
        ''' property, accessors and callback built the same way.
        ''' </summary>
        Private Shared Sub OnShowImage5Changed(obj As DependencyObject, e As DependencyPropertyChangedEventArgs)
            Dim imageElement = TryCast(obj, Image)
            If imageElement IsNot Nothing Then
                Dim editor = TryCast(imageElement.TemplatedParent, CellEditor)
                If editor IsNot Nothing Then
                    Dim pathBinding = New Binding()
                    pathBinding.Path = New PropertyPath("RowData.Row." & editor.Column.FieldName & ".Image5")
                    BindingOperations.SetBinding(imageElement, Image.SourceProperty, pathBinding)
                    pathBinding = New Binding()
                    pathBinding.Path = New PropertyPath("RowData.Row." & editor.Column.FieldName & ".ToolTip5")
                    BindingOperations.SetBinding(imageElement, FrameworkElement.ToolTipProperty, pathBinding)
                End If
            End If
        End Sub
    End Class
End Namespace
