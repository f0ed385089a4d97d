' Gives the drag-and-drop decorator its visual-tree lookups and its list edits. The lookup helpers
' hit-test a point with InputHitTest and then walk VisualTreeHelper parents, matching elements by
' type name, to find the data item or the ItemsControl under the pointer. RemoveItem and AddItem
' change the bound ItemsSource when there is one, a non-generic IList directly and a generic
' IList(Of T) through reflection, and otherwise change Items. Root is one value shared by the
' whole module. RetrieveRoot sets it, and it must run before DrawDecorator or RemoveDecorator,
' which also require Root to be a Grid.
Imports System.Reflection
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media

Namespace [Shared].Controls.DragnDrop
    Friend Module Helper
        Private _Root As UIElement
        Public Property Root() As UIElement
            Get
                Return _Root
            End Get
            Set(ByVal value As UIElement)
                _Root = value
            End Set
        End Property
        Public Sub AddItem(ByVal itemsControl As ItemsControl, ByVal item As Object, ByVal insertIndex As Integer)
            ' Membership is checked in the Items view. An item that is already present goes to the
            ' else branch, which removes it and calls AddItem again, so the item is moved rather
            ' than duplicated.
            If itemsControl.Items.IndexOf(item).Equals(-1) Then
                If itemsControl.ItemsSource IsNot Nothing Then
                    ' The ItemsControl is bound to a ILIST.
                    Dim list As IList = TryCast(itemsControl.ItemsSource, IList)
                    If list IsNot Nothing Then
                        ' This branch inserts at insertIndex - 1. For example, insertIndex 3
                        ' places the item at position 2.
                        list.Insert(insertIndex - 1, item)
                    Else
                        Dim type As Type = itemsControl.ItemsSource.GetType()
                        ' A source that implements only the generic IList(Of T) is changed through
                        ' reflection, and Insert receives insertIndex unchanged. A source that
                        ' implements neither interface is left as it is.
                        Dim iListType As Type = type.GetInterface("IList`1")

                        If iListType IsNot Nothing Then
                            Dim insert As MethodInfo = type.GetMethod("Insert")
                            insert.Invoke(itemsControl.ItemsSource, New Object() {insertIndex, item})
                        End If
                    End If
                Else
                    ' When there is no ItemsSource, the item is appended to Items and insertIndex
                    ' is ignored.
                    itemsControl.Items.Add(item)
                End If
            Else
                RemoveItem(itemsControl, item)
                AddItem(itemsControl, item, insertIndex)
            End If
        End Sub
        Public Sub RetrieveRoot(ByVal itemsControl As ItemsControl)
            Dim item As FrameworkElement = CType(itemsControl, FrameworkElement)
            ' The walk goes up until it finds an ancestor with this Name. If there is none, the
            ' parent eventually becomes Nothing and the Name access throws.
            While Not item.Name.Equals("DataEditPartLayoutRoot")
                item = CType(VisualTreeHelper.GetParent(item), FrameworkElement)
            End While
            Root = item
        End Sub
        Public Sub DrawDecorator(ByVal element As UIElement)
            ' The element is added to the shared Root Grid before it captures the mouse.
            ' RemoveDecorator undoes these steps in the reverse order.
            CType(Root, Grid).Children.Add(element)
            element.CaptureMouse()
        End Sub
        Public Sub RemoveDecorator(ByVal element As UIElement)
            CType(Root, Grid).Children.Remove(element)
            element.ReleaseMouseCapture()
        End Sub

        Public Sub RemoveItem(ByVal itemsControl As ItemsControl, ByVal item As Object)
            ' Remove the item from the ItemsControl.
            If item Is Nothing Then Exit Sub
            Dim index As Integer = itemsControl.Items.IndexOf(item)
            If Not index.Equals(-1) Then
                If itemsControl.ItemsSource IsNot Nothing Then
                    ' The ItemsControl is bound to a ILIST.
                    Dim list As IList = TryCast(itemsControl.ItemsSource, IList)
                    If list IsNot Nothing Then
                        list.Remove(item)
                        itemsControl.InvalidateProperty(ItemsControl.ItemsSourceProperty)
                    Else
                        Dim type As Type = itemsControl.ItemsSource.GetType
                        Dim iListType As Type = type.GetInterface("IList`1")

                        If iListType IsNot Nothing Then
                            Dim removeAt As MethodInfo = type.GetMethod("RemoveAt")
                            ' RemoveAt uses the position found in the Items view. That matches the
                            ' position in the source only while the view keeps the source's order.
                            removeAt.Invoke(itemsControl.ItemsSource, New Object() {index})
                        End If
                    End If
                Else
                    itemsControl.Items.Remove(item)
                End If
            End If
        End Sub

        Public Function GetDataObjectFromItemsControl(ByVal itemsControl As ItemsControl, ByVal p As Point) As Object
            Dim item As New Object
            ' Find the data object corresponding to the element in the ItemsControl under the mouse pointer 
            Dim element As UIElement = CType(itemsControl.InputHitTest(p), UIElement)
            Do While element IsNot Nothing
                ' The first ContentPresenter above the hit element supplies the item's data
                ' through its DataContext. The function returns Nothing when no element is hit or
                ' the walk ends without finding one.
                If element.GetType.Name.Equals("ContentPresenter") Then
                    item = CType(element, ContentPresenter).DataContext
                    Return item
                End If
                element = CType(VisualTreeHelper.GetParent(element), UIElement)
            Loop
            Return Nothing
        End Function
        Public Function GetItemTypeFromItemsControl(ByVal itemsControl As ItemsControl, ByVal p As Point) As Object
            Dim type As Type
            Try
                ' Any exception, such as no ItemsControl under p or no current item, is caught and
                ' gives Nothing.
                type = CType(GetItemsControlFromItemsControl(itemsControl, p), ItemsControl).Items.CurrentItem.GetType
            Catch ex As Exception
                type = Nothing
            End Try
            Return type
        End Function
        Public Function GetItemsControlFromItemsControl(ByVal itemsControl As ItemsControl, ByVal p As Point) As Object
            Dim element As UIElement = CType(itemsControl.InputHitTest(p), UIElement)
            Do While element IsNot Nothing
                If element Is itemsControl Then
                    Return element
                ElseIf element.GetType.Name.Equals("DataEditItemView") Or element.GetType.Name.Equals("DataEditGroupView") Then
                    While Not element.GetType.Name.Equals("ItemsControl")
                        element = CType(VisualTreeHelper.GetParent(element), UIElement)
                    End While
                    Return CType(element, ItemsControl)
                End If
                element = CType(VisualTreeHelper.GetParent(element), UIElement)
            Loop
            Return Nothing
        End Function
        Public Function GetItemContainerFromItemsControl(ByVal itemsControl As ItemsControl) As UIElement
            Dim element As UIElement = Nothing
            If Not itemsControl Is Nothing AndAlso itemsControl.Items.Count > 0 Then
                ' The container at index 0 becomes the element that the drag adorner attaches to.
                ' An empty control uses itself instead.
                element = CType(itemsControl.ItemContainerGenerator.ContainerFromIndex(0), UIElement)
            Else
                element = CType(itemsControl, UIElement)
            End If
            Return element
        End Function
    End Module
End Namespace
