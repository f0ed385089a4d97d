Imports System.Collections.ObjectModel
Imports System.Globalization
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Documents
Imports System.Windows.Input
Imports System.Windows.Media

Namespace [Shared].Controls.DragnDrop
    ''' <summary>
    ''' Turns an ItemsControl child into a drag source and drop target whose items are moved between
    ''' bound lists, with a template-based preview following the pointer.
    ''' </summary>
    Public Class DragDropDecorator
        Inherits BaseDecorator
        Public Shared ReadOnly ItemTypeProperty As DependencyProperty = DependencyProperty.Register("ItemType", GetType(Type), GetType(DragDropDecorator), New PropertyMetadata())

        Public Shared ReadOnly DataTemplateProperty As DependencyProperty = DependencyProperty.Register("DataTemplate", GetType(DataTemplate), GetType(DragDropDecorator), New FrameworkPropertyMetadata())
        ''' <summary>
        ''' Shared by every decorator instance. It holds at most two entries.
        ''' </summary>
        Private Shared hitResultsList As New ObservableCollection(Of DependencyObject)
        Private _isMouseDown As Boolean = False
        Private _isLoaded As Boolean
        Private _data As Object
        Private _dragStartPosition As Point
        Private _isDragging As Boolean = False
        Private _itemAdorner As DragAdorner
        Private _hitResult As DependencyObject
        ''' <summary>
        ''' Shared by every decorator instance, so the drop handler of one list reads the hit
        ''' recorded by another list's mouse-down.
        ''' </summary>
        Private Shared hitTestResult As DependencyObject

        Public Sub New()
            _isLoaded = False
            AddHandler Loaded, AddressOf OnLoaded
        End Sub
        Private Sub OnLoaded(ByVal sender As Object, ByVal e As RoutedEventArgs)
            Dim itemsControl As ItemsControl
            ' The runtime type name must be exactly "ItemsControl". Derived controls such as
            ' ListBox fail this check and throw.
            If Not DecoratedUIElement.GetType.Name.Equals("ItemsControl") Then
                Throw New InvalidCastException(String.Format(CultureInfo.CurrentCulture, "DragDropDecorator cannot have child of type {0}", Child.GetType()))
            End If
            ' Loaded can fire again when the element is re-added to the visual tree. The flag
            ' keeps the handlers from being attached twice, which would run each handler twice per
            ' event.
            If Not _isLoaded Then
                itemsControl = CType(DecoratedUIElement, ItemsControl)
                ' On this ItemsControl allow dropping.
                itemsControl.AllowDrop = AllowDrop
                ' Add the event handlers on the ItemsControl which make drag and drop possible.
                AddHandler itemsControl.PreviewMouseLeftButtonDown, AddressOf Me.itemsOnPreviewMouseLeftButtonDown
                AddHandler itemsControl.PreviewMouseMove, AddressOf Me.itemsOnPreviewMouseMove
                AddHandler itemsControl.PreviewMouseLeftButtonUp, AddressOf Me.itemsOnPreviewMouseLeftButtonUp
                AddHandler itemsControl.PreviewDrop, AddressOf Me.itemsOnPreviewDrop
                AddHandler itemsControl.PreviewDragEnter, AddressOf Me.itemsOnPreviewDragEnter
                AddHandler itemsControl.PreviewDragLeave, AddressOf Me.itemsOnPreviewDragLeave
                AddHandler itemsControl.PreviewDragOver, AddressOf Me.itemsOnPreviewDragOver
                _isLoaded = True
            End If
        End Sub


        ''' <summary>
        ''' Gets or sets a value for the ItemTypeProperty.
        ''' </summary>
        ''' <returns>The ItemType, which is a Type.</returns>
        Public Property ItemType() As Type
            Get
                Return CType(GetValue(ItemTypeProperty), Type)
            End Get
            Set(ByVal value As Type)
                SetValue(ItemTypeProperty, value)
            End Set
        End Property
        ''' <summary>
        ''' Gets or sets a value for the DataTemplateProperty.
        ''' </summary>
        ''' <returns>The DataTemplate, which is a DataTemplate.</returns>
        Public Property DataTemplate() As DataTemplate
            Get
                Return CType(GetValue(DataTemplateProperty), DataTemplate)
            End Get
            Set(ByVal value As DataTemplate)
                SetValue(DataTemplateProperty, value)
            End Set
        End Property
        ''' <summary>
        ''' Is executed when the left mousebutton is released while over the ItemsControl.
        ''' </summary>
        ''' <param name="sender">The ItemsControl.</param>
        ''' <param name="e">The event arguments.</param>
        Private Sub itemsOnPreviewMouseLeftButtonUp(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
            ResetState(CType(sender, ItemsControl))
        End Sub

        ''' <summary>
        ''' Is executed when the mouse pointer moves while over the ItemsControl.
        ''' </summary>
        ''' <param name="sender">The ItemsControl.</param>
        ''' <param name="e">The event arguments.</param>
        Private Sub itemsOnPreviewMouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
            Dim ItemsControl As ItemsControl
            Dim currentPosition As Point

            If _isMouseDown Then
                ItemsControl = CType(Helper.GetItemsControlFromItemsControl(CType(sender, ItemsControl), e.GetPosition(CType(sender, ItemsControl))), ItemsControl)
                currentPosition = e.GetPosition(ItemsControl)
                ' The drag begins only once the pointer has moved past the system drag threshold
                ' on either axis. For example, with a 4 px threshold, moving 5 px sideways starts
                ' it and moving 3 px does not. The _isDragging check keeps DoDragDrop from being
                ' entered again while a drag is running.
                If _isDragging.Equals(False) And ((Math.Abs(currentPosition.X - _dragStartPosition.X) > SystemParameters.MinimumHorizontalDragDistance) Or (Math.Abs(currentPosition.Y - _dragStartPosition.Y) > SystemParameters.MinimumVerticalDragDistance)) Then
                    DragStarted(ItemsControl)
                End If
            End If
        End Sub
        ''' <summary>
        ''' Continue keeps the hit test going past the topmost visual, so every visual under the
        ''' point is visited.
        ''' </summary>
        Public Function MyHitTestResult(ByVal result As System.Windows.Media.HitTestResult) As System.Windows.Media.HitTestResultBehavior
            Return (System.Windows.Media.HitTestResultBehavior.Continue)
        End Function
        ''' <summary>
        ''' Nothing is pruned from the hit test.
        ''' </summary>
        Public Function MyHitTestFilter(ByVal o As System.Windows.DependencyObject) As System.Windows.Media.HitTestFilterBehavior
            Dim process As Boolean = False
            Dim objType As Type = o.GetType()
            Return System.Windows.Media.HitTestFilterBehavior.Continue
        End Function
        Private Function GetHitResult() As DependencyObject
            Return hitTestResult
        End Function
        ''' <summary>
        ''' Returns Nothing when no hit is recorded or the hit is not a FrameworkElement, because
        ''' the cast or the DataContext access fails inside the Try.
        ''' </summary>
        Private Function GetHitData() As Object
            Try
                Return CType(GetHitResult(), FrameworkElement).DataContext
            Catch ex As Exception
                Return Nothing
            End Try
        End Function
        ''' <summary>
        ''' Only a UserControl hit with a non-null DataContext yields a type. Every other case
        ''' yields Nothing.
        ''' </summary>
        Private Function GetItemType() As Type
            Try
                Return CType(GetHitResult(), System.Windows.Controls.UserControl).DataContext.GetType
            Catch ex As Exception
                Return Nothing
            End Try
        End Function
        Private Function GetItemTemplate() As DataTemplate
            Try
                Return GetItemsControl().ItemTemplate
            Catch ex As Exception
                Return Nothing
            End Try
        End Function
        ''' <summary>
        ''' Walks up to the nearest ancestor whose type is exactly ItemsControl. If the root is
        ''' reached first, GetParent returns Nothing, the next GetType throws, and the result is
        ''' Nothing.
        ''' </summary>
        Private Function GetItemsControl() As ItemsControl
            Try
                Dim rslt As DependencyObject = GetHitResult()
                While Not rslt.GetType.Equals(GetType(ItemsControl))
                    rslt = CType(VisualTreeHelper.GetParent(rslt), DependencyObject)
                End While
                Return CType(rslt, ItemsControl)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function
        Private Sub SetHitResult(sender As DependencyObject)
            hitTestResult = sender
        End Sub
        ''' <summary>
        ''' Keeps at most two entries. Adding A and then B gives [A, B]; adding C afterwards clears
        ''' the list and gives [C].
        ''' </summary>
        Private Sub SetHitResults(ByVal sender As DependencyObject)
            If hitResultsList.Count = 2 Then
                hitResultsList.Clear()
            End If
            If hitResultsList.Count < 3 Then
                hitResultsList.Add(sender)
            End If
        End Sub
        Private Sub itemsOnPreviewMouseLeftButtonDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
            Dim senderItemsControl As ItemsControl = CType(sender, ItemsControl)
            Dim process As Boolean = True
            Dim hitPoint As Point = e.GetPosition(CType(sender, UIElement))
            VisualTreeHelper.HitTest(Me, AddressOf MyHitTestFilter, AddressOf MyHitTestResult, New System.Windows.Media.PointHitTestParameters(hitPoint))
            Dim item As Object = Nothing
            If sender.GetType.Equals(GetType(ItemsControl)) AndAlso CType(sender, ItemsControl).HasItems Then
                item = CType(sender, ItemsControl).Items(0)
            End If
            ' The second recorded hit is used when it is set; otherwise the first is used.
            If hitResultsList.Count = 2 Then
                If hitResultsList(1) Is Nothing Then
                    SetHitResult(hitResultsList(0))
                Else
                    SetHitResult(hitResultsList(1))
                End If
            Else
                SetHitResult(Nothing)
            End If
            If GetHitResult() IsNot Nothing Then
                ItemType = GetItemType()
                DataTemplate = GetItemTemplate()
                ' Is triggered when the monitoring/dragging process starts.
                If process Then
                    If sender IsNot Nothing Then
                        Dim startPosititon As Point = e.GetPosition(senderItemsControl)
                        _data = CType(GetHitResult(), System.Windows.Controls.UserControl).DataContext
                        If _data IsNot Nothing Then
                            _isMouseDown = True
                            _dragStartPosition = startPosititon
                        End If
                    End If
                End If
            End If
        End Sub


        ''' <summary>
        ''' Is executed when the mouse pointer moves away from the ItemsControl during a drag and drop operation.
        ''' </summary>
        ''' <param name="sender">The ItemsControl.</param>
        ''' <param name="e">The event arguments.</param>
        Private Sub itemsOnPreviewDragLeave(ByVal sender As Object, ByVal e As DragEventArgs)
            DetachDragAdorner()
        End Sub

        ''' <summary>
        ''' Is executed when the mouse pointer moves over the ItemsControl during a drag and drop operation.
        ''' </summary>
        ''' <param name="sender">The ItemsControl.</param>
        ''' <param name="e">The event arguments.</param>
        Private Sub itemsOnPreviewDragOver(ByVal sender As Object, ByVal e As DragEventArgs)
            Dim itemsControl As ItemsControl = CType(sender, ItemsControl)

            ' Update the dragAdorner if present.
            If ItemType IsNot Nothing AndAlso (e.Data.GetDataPresent(ItemType)) Then
                UpdateDragAdorner(e.GetPosition(CType(itemsControl, IInputElement)))
            End If
        End Sub


        ''' <summary>
        ''' Is executed when the mouse pointer moves over the ItemsControl during a drag and drop operation.
        ''' </summary>
        ''' <param name="sender">The ItemsControl.</param>
        ''' <param name="e">The event arguments.</param>
        Private Sub itemsOnPreviewDragEnter(ByVal sender As Object, ByVal e As DragEventArgs)
            Dim itemsControl As ItemsControl = CType(sender, ItemsControl)

            ' See if the data that is present can be dropped on this ItemsControl
            ' and show an adorner if needed.
            If ItemType IsNot Nothing AndAlso (e.Data.GetDataPresent(ItemType)) Then
                ' Show the DragAdorner
                InitializeDragAdorner(itemsControl, GetHitData(), e.GetPosition(CType(itemsControl, IInputElement)))
            End If
        End Sub


        ''' <summary>
        ''' Start a drag and drop operation.
        ''' </summary>
        ''' <param name="itemsControl">The source ItemsControl.</param>
        Private Sub DragStarted(ByVal itemsControl As ItemsControl)
            If Not _isDragging Then
                ' The type must match ItemType exactly; subclasses do not start a drag. _data is
                ' never Nothing here, because _isMouseDown is set only together with a non-null
                ' _data.
                If Not _data.GetType Is ItemType Then
                    Exit Sub
                End If
                Me._isDragging = True
                ' Initialize the drag & drop operation
                Dim dragData As New DataObject(ItemType, _data)
                ' DoDragDrop does not return until the drop completes or is cancelled.
                DragDrop.DoDragDrop(itemsControl, dragData, DragDropEffects.Move)
                ResetState()
            End If
        End Sub


        ''' <summary>
        ''' Is executed when the mouse is released to end the drag and drop operation.
        ''' </summary>
        ''' <param name="sender">The decorator containing the dropped element.</param>
        ''' <param name="e">The event arguments.</param>
        Private Sub itemsOnPreviewDrop(ByVal sender As Object, ByVal e As DragEventArgs)
            If sender IsNot Nothing Then
                If sender.GetType.Equals(GetType(ItemsControl)) Then
                    Dim zielItemControl As ItemsControl = CType(sender, ItemsControl)
                    ' The target must be bound to an indexable collection. A drop is accepted
                    ' when the target is empty or its first item's type equals the hit item's type.
                    If zielItemControl.ItemsSource IsNot Nothing AndAlso GetItemType() IsNot Nothing AndAlso (Not zielItemControl.HasItems OrElse zielItemControl.ItemsSource(0).GetType Is GetItemType()) Then

                        Dim newData As Object
                        ' This is read before the removal, so the item inserted is the same one
                        ' that is removed.
                        newData = GetHitData()
                        ' The effect reported to the source is Move with or without Ctrl, as the list
                        ' edits below move the item in both cases.
                        e.Effects = DragDropEffects.Move
                        Dim i As Integer = GetPosition(Helper.GetDataObjectFromItemsControl(CType(sender, ItemsControl), e.GetPosition(CType(sender, ItemsControl))))
                        ' Removing from the source first lets a drop onto the same list reorder
                        ' the item instead of leaving a duplicate.
                        Helper.RemoveItem(GetItemsControl(), GetHitData())
                        Helper.AddItem(zielItemControl, newData, GetPosition(Helper.GetDataObjectFromItemsControl(CType(sender, ItemsControl), e.GetPosition(CType(sender, ItemsControl)))))
                    End If
                End If
            End If
            ' Cleanup runs whether or not the drop was accepted.
            DetachDragAdorner()
            ResetState()
        End Sub


        ''' <summary>
        ''' Reset the state associated with the drag and drop actions.
        ''' </summary>
        ''' <param name="itemsControl">The ItemsControl.</param>
        Private Sub ResetState(ByVal itemsControl As ItemsControl)
            Me._isMouseDown = False
            Me._isDragging = False
            Me._data = Nothing
            ' Only this overload restores the control's AllowDrop from the decorator.
            itemsControl.AllowDrop = AllowDrop
            DetachDragAdorner()
        End Sub

        Private Sub ResetState()
            Me._isMouseDown = False
            Me._isDragging = False
            Me._data = Nothing
            DetachDragAdorner()
        End Sub
        Private Function GetPosition(ByVal item As Object) As Integer
            Dim index As Integer = 0
            Return index
        End Function


        ''' <summary>
        ''' Detaches the drag adorner from this AdornerDecorator.
        ''' </summary>
        Private Sub DetachDragAdorner()
            ' Remove the drag adorner from the adorner layer.
            If _itemAdorner IsNot Nothing Then
                _itemAdorner.Destroy()
                _itemAdorner = Nothing
            End If
        End Sub


        ''' <summary>
        ''' Update the dragAdorner if present.
        ''' </summary>
        ''' <param name="currentPosition">The current position of the mouse.</param>
        Private Sub UpdateDragAdorner(ByVal currentPosition As Point)
            If _itemAdorner IsNot Nothing Then
                _itemAdorner.UpdatePosition(currentPosition.X, currentPosition.Y)
            End If
        End Sub


        ''' <summary>
        ''' Adds an DragAdorner for an UIElement to help convey the drag operation to the user.
        ''' </summary>
        ''' <param name="itemsControl">The ItemsControl.</param>
        ''' <param name="data">The data of the item.</param>
        ''' <param name="startPosition">The start position of the mouse.</param>
        Private Sub InitializeDragAdorner(ByVal itemsControl As ItemsControl, ByVal data As Object, ByVal startPosition As Point)
            ' No preview is shown without a template, and only one preview exists at a time.
            If DataTemplate IsNot Nothing Then
                If _itemAdorner Is Nothing Then
                    Dim adornerLayer As AdornerLayer = AdornerLayer.GetAdornerLayer(itemsControl)
                    ' The first container is used as the adorned element, or the control itself
                    ' when the list is empty.
                    Dim element As UIElement = Helper.GetItemContainerFromItemsControl(itemsControl)
                    If element IsNot Nothing Then
                        _itemAdorner = New DragAdorner(data, DataTemplate, element, adornerLayer)
                        _itemAdorner.UpdatePosition(startPosition.X, startPosition.Y)
                    End If
                End If
            End If
        End Sub
    End Class
End Namespace
