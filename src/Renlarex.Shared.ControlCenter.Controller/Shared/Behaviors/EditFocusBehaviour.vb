' Decides when Tab, Shift+Tab or, if UseEnter is set, Enter on a data field should leave a docking
' layout group or document tab, and hands that step to EditFocusHelper.SetNextFocus. Each load
' hooks PreviewKeyDown on the group's data-field controls and each unload removes those hooks.
' Layout, tab-selection, deserialization, customization and detail-visibility events call Refresh,
' which rebuilds the hooks. On a key press, CallSetFocus compares the sender with the boundary
' element from GetFirstItem or GetLastItem, and the key counts as handled only if SetNextFocus
' reports success. A new-row main-field editor inside a DataFieldMultiEdit grid is handled apart:
' the behaviour waits for its LostFocus and then moves forward without the boundary check.
Imports System.ComponentModel
Imports System.Linq
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Threading
Imports DevExpress.Mvvm.UI
Imports DevExpress.Mvvm.UI.Interactivity
Imports DevExpress.Xpf.Core
Imports DevExpress.Xpf.Core.Serialization
Imports DevExpress.Xpf.Docking
Imports DevExpress.Xpf.Docking.Base
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.RichEdit.Controls.Internal
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.ButtonBar2
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataFieldMultiEdit
Imports Renlarex.Shared.ControlCenter.Controller.Tools

Namespace [Shared].Behaviors
    Friend Class EditFocusBehaviour

        Inherits Behavior(Of BaseLayoutItem)

#Region "Memberfield"
        ''' <summary>
        ''' Guards the one-time hookup of layout, serializer and customization events in
        ''' AssociatedObject_Loaded. Loaded can fire more than once in WPF, but the key handlers
        ''' themselves are re-subscribed on every load.
        ''' </summary>
        Private _firstLoaded As Boolean = True
#End Region


        Sub New()
            Me.handledElements = New List(Of UIElement)()
        End Sub
        ''' <summary>
        ''' Every element that currently carries Item_PreviewKeyDown. Unsubscribe detaches through
        ''' this list and then empties it. Subscribe does not check for duplicates, so it must
        ''' follow an Unsubscribe or an unload, or an element would be hooked twice.
        ''' </summary>
        Protected handledElements As List(Of UIElement)

        ''' <summary>
        ''' Set when Tab is pressed in a new-row main-field editor of a DataFieldMultiEdit grid.
        ''' Item_LostFocus then uses it, instead of the inner edit core, as the origin passed to
        ''' CallSetFocus.
        ''' </summary>
        Private _currentDataClassEdit As DataClassEdit = Nothing

        ''' <summary>
        ''' Only Loaded and Unloaded are hooked here; the other subscriptions need the visual tree
        ''' and the DockLayoutManager, so they wait until the first load.
        ''' </summary>
        Protected Overrides Sub OnAttached()
            MyBase.OnAttached()
            AddHandler AssociatedObject.Loaded, AddressOf AssociatedObject_Loaded
            AddHandler AssociatedObject.Unloaded, AddressOf AssociatedObject_Unloaded
        End Sub

        Public Shared ReadOnly IsDetailVisibleProperty As DependencyProperty =
            DependencyProperty.Register("IsDetailVisible", GetType(Boolean), GetType(EditFocusBehaviour), New PropertyMetadata(False, New PropertyChangedCallback(AddressOf OnDetailVisibilityChanged)))

        Public Property IsDetailVisible As Boolean
            Get
                Return CType(GetValue(IsDetailVisibleProperty), Boolean)
            End Get
            Set(ByVal value As Boolean)
                SetValue(IsDetailVisibleProperty, value)
            End Set
        End Property

        ''' <summary>
        ''' Only a change to True has an effect, and only once the item is loaded. Refresh is then
        ''' queued at Background priority, which runs after pending layout and render work. A change
        ''' to False keeps the current subscriptions.
        ''' </summary>
        Private Shared Sub OnDetailVisibilityChanged(d As DependencyObject, e As DependencyPropertyChangedEventArgs)
            If CBool(e.NewValue) Then
                Dim b As EditFocusBehaviour = TryCast(d, EditFocusBehaviour)
                If b.AssociatedObject.IsLoaded Then
                    b.RefreshInvoked()
                End If
            End If
        End Sub


        ''' <summary>
        ''' True, to use Enter to navigate between fields
        ''' </summary>
        Public Shared ReadOnly UseEnterProperty As DependencyProperty =
            DependencyProperty.Register("UseEnter", GetType(Boolean), GetType(EditFocusBehaviour), New PropertyMetadata(False))

        Public Property UseEnter As Boolean
            Get
                Return CType(GetValue(UseEnterProperty), Boolean)
            End Get
            Set(ByVal value As Boolean)
                SetValue(UseEnterProperty, value)
            End Set
        End Property

#Region "EventHandler"

        Private Sub AssociatedObject_Loaded(sender As Object, e As RoutedEventArgs)

            If _firstLoaded Then
                Dim manager As DockLayoutManager = LayoutItemsHelper.GetDockLayoutManager(AssociatedObject)
                AddHandler manager.IsCustomizationChanged, AddressOf Manager_IsCustomizationChanged
                DXSerializer.AddEndDeserializingHandler(AssociatedObject, AddressOf LayoutChanged)
                ' DocumentGroup is tested first because it is also a LayoutGroup, which the cast
                ' relies on. Only document groups also react to tab selection changes.
                If TypeOf Me.AssociatedObject Is DocumentGroup Then
                    AddHandler (CType(AssociatedObject, LayoutGroup)).LayoutChanged, AddressOf LayoutChanged
                    AddHandler (CType(AssociatedObject, LayoutGroup)).SelectedItemChanged, AddressOf OnSelectedItemChanged
                ElseIf TypeOf(Me.AssociatedObject) Is LayoutGroup Then
                    AddHandler CType(AssociatedObject, LayoutGroup).LayoutChanged, AddressOf LayoutChanged
                End If

                _firstLoaded = False
            End If
            ' Runs on every load and pairs with Unsubscribe in the Unloaded handler.
            Subscribe()
        End Sub

        Private Sub AssociatedObject_Unloaded(sender As Object, e As RoutedEventArgs)
            Unsubscribe()
        End Sub

        ''' <summary>
        ''' The refresh is deferred to Loaded priority, after pending layout and render work, so the
        ''' new tab's controls exist when GetItems scans the tree.
        ''' </summary>
        Private Sub OnSelectedItemChanged(sender As Object, e As SelectedItemChangedEventArgs)
            Dispatcher.BeginInvoke(New Action(Sub() Refresh()),
                                   DispatcherPriority.Loaded)
        End Sub


        ''' <summary>
        ''' Shared by LayoutChanged and the DXSerializer end-of-deserialization callback; the
        ''' refresh is queued at the dispatcher's default priority.
        ''' </summary>
        Private Sub LayoutChanged(sender As Object, e As System.EventArgs)
            Dispatcher.BeginInvoke(
                New Action(Sub()
                               Refresh()
                           End Sub))
        End Sub

        ''' <summary>
        ''' Unlike the other triggers, this refresh runs synchronously.
        ''' </summary>
        Private Sub Manager_IsCustomizationChanged(sender As Object, e As IsCustomizationChangedEventArgs)
            Refresh()
        End Sub
#End Region

        Protected Sub RefreshInvoked()
            Dispatcher.BeginInvoke(New Action(Sub()
                                                  Refresh()
                                              End Sub),
                                   DispatcherPriority.Background)
        End Sub

        ''' <summary>
        ''' Existing hooks are always dropped first. A DocumentGroup with fewer than two tabs stays
        ''' unsubscribed. For example, one tab gives Count 1 &lt; 2, so Refresh returns and Tab
        ''' keeps its normal behaviour until a later refresh sees a second tab.
        ''' </summary>
        Protected Sub Refresh()
            Unsubscribe()
            If TypeOf AssociatedObject Is DocumentGroup Then
                ' do we have at least 2 tabs to cycle 
                If CType(AssociatedObject, LayoutGroup).Items.Count < 2 Then
                    Return
                End If
            End If
            Subscribe()
        End Sub

        ''' <summary>
        ''' Returns every UserControl in the visual subtree bound to a DataFieldViewModel, as a
        ''' list. Unlike the first/last lookups it ignores IsEnabled and IsTabStop, so disabled
        ''' fields are hooked as well.
        ''' </summary>
        Private Function GetItems(item As BaseLayoutItem) As IEnumerable(Of FrameworkElement)

            Return _
                LayoutTreeHelper.GetVisualChildren(item).OfType(Of UserControl)().Where(
                    Function(c)
                        Return TypeOf c.DataContext Is DataFieldViewModel
                    End Function).ToList()
        End Function

        ''' <summary>
        ''' Finds the element that counts as the group's last stop. The last focusable visual child
        ''' only decides whether there is anything at all and selects the special cases below.
        ''' Otherwise the result is recomputed from the data-field controls.
        ''' </summary>
        Private Function GetLastItem(item As BaseLayoutItem) As FrameworkElement
            Dim c As FrameworkElement = LayoutTreeHelper.GetVisualChildren(item).OfType(Of FrameworkElement).
                Where(
                    Function(c1)
                        Return c1.Focusable
                    End Function).LastOrDefault()
            If c IsNot Nothing Then
                ' A wait indicator at the end stands for a DataFieldMultiEdit, so the last such
                ' control is returned.
                If TypeOf c Is WaitIndicatorContainer Then
                    Return LayoutTreeHelper.GetVisualChildren(item).OfType(Of Controls.DataFieldMultiEdit.DataFieldMultiEdit).LastOrDefault()
                End If

                ' Focus inside a rich edit lands on a KeyCodeConverter inside MyRichEditControl's
                ' template. The enclosing DataFieldRtfBox is returned instead, so it can match the
                ' sender that Subscribe hooked.
                Dim c2 = TryCast(c, KeyCodeConverter)
                If c2 IsNot Nothing Then
                    If Not (CType(c2, KeyCodeConverter).TemplatedParent Is Nothing) AndAlso
                       TypeOf (CType(c2, KeyCodeConverter).TemplatedParent) Is MyRichEditControl Then
                        Return _
                            LayoutTreeHelper.GetVisualParents(CType(c2, KeyCodeConverter).TemplatedParent).OfType(Of DataFieldRtfBox)() _
                                .
                                FirstOrDefault()
                    End If
                End If

                ' Picks the last enabled tab-stop data field, leaving out ButtonBar,
                ' DataClassControl and AutoCompleteTextBox, with enabled and tab-stop state read
                ' from the view model.
                c = LayoutTreeHelper.GetVisualChildren(item).OfType(Of UserControl).Where(
                                Function(c1)
                                    Return TypeOf c1.DataContext Is DataFieldViewModel AndAlso Not TypeOf c1 Is ButtonBar AndAlso
                                           Not TypeOf c1 Is DataClassControl AndAlso Not TypeOf c1 Is AutoCompleteTextBox _
                                           AndAlso CType(c1.DataContext, DataFieldViewModel).IsEnabled _
                                           AndAlso CType(c1.DataContext, DataFieldViewModel).IsTabStop
                                End Function).
                    LastOrDefault()
                If c Is Nothing Then
                    ' Falls back to plain DevExpress editors, using the control's own IsTabStop
                    ' and IsEnabled.
                    c = LayoutTreeHelper.GetVisualChildren(item).OfType(Of BaseEdit).Where(
                                Function(c1)
                                    Return c1.IsTabStop AndAlso c1.IsEnabled
                                End Function).
                    LastOrDefault()
                End If

                If c IsNot Nothing Then

                    'Last EditControl is a Cell?
                    If Not c.DataContext Is Nothing Then
                        ' An editor whose DataContext is EditGridCellData sits in a grid cell, so
                        ' the grid's TableView (the last one) stands for it.
                        If TypeOf c.DataContext Is EditGridCellData Then
                            Return LayoutTreeHelper.GetVisualChildren(item).OfType(Of TableView)().LastOrDefault()
                        End If
                    End If
                    
                End If
                Return c
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Mirrors GetLastItem but takes the first candidate in each search. A button named
        ''' HamburgerButton is handled the same way as a wait indicator.
        ''' </summary>
        Private Function GetFirstItem(item As BaseLayoutItem) As FrameworkElement
            Dim c As FrameworkElement = LayoutTreeHelper.GetVisualChildren(item).OfType(Of FrameworkElement).
                Where(
                    Function(c1)
                        Return c1.Focusable
                    End Function).FirstOrDefault()
            If c IsNot Nothing Then
                If TypeOf c Is WaitIndicatorContainer OrElse (TypeOf c Is System.Windows.Controls.Button AndAlso CType(c, System.Windows.Controls.Button).Name = "HamburgerButton") Then
                    Return LayoutTreeHelper.GetVisualChildren(item).OfType(Of Controls.DataFieldMultiEdit.DataFieldMultiEdit).LastOrDefault()

                End If

                Dim c2 = TryCast(c, KeyCodeConverter)
                If c2 IsNot Nothing Then
                    If Not (CType(c2, KeyCodeConverter).TemplatedParent Is Nothing) AndAlso
                       TypeOf (CType(c2, KeyCodeConverter).TemplatedParent) Is MyRichEditControl Then
                        Return _
                            LayoutTreeHelper.GetVisualParents(CType(c2, KeyCodeConverter).TemplatedParent).OfType(Of DataFieldRtfBox)() _
                                .
                                FirstOrDefault()
                    End If
                End If
                c = LayoutTreeHelper.GetVisualChildren(item).OfType(Of UserControl).Where(
                            Function(c1)
                                Return TypeOf c1.DataContext Is DataFieldViewModel AndAlso Not TypeOf c1 Is ButtonBar AndAlso
                                       Not TypeOf c1 Is DataClassControl AndAlso Not TypeOf c1 Is AutoCompleteTextBox _
                                               AndAlso CType(c1.DataContext, DataFieldViewModel).IsEnabled _
                                           AndAlso CType(c1.DataContext, DataFieldViewModel).IsTabStop
                            End Function).
                    FirstOrDefault()
                If c Is Nothing Then
                    c = LayoutTreeHelper.GetVisualChildren(item).OfType(Of BaseEdit).Where(
                                Function(c1)
                                    Return c1.IsTabStop AndAlso c1.IsEnabled
                                End Function).
                    FirstOrDefault()


                End If
                If c IsNot Nothing Then

                    'Last EditControl is a Cell?
                    If Not c.DataContext Is Nothing Then
                        If TypeOf c.DataContext Is EditGridCellData Then
                            Return LayoutTreeHelper.GetVisualChildren(item).OfType(Of TableView)().LastOrDefault()

                        End If
                    End If

                End If
                Return c
            End If
            Return Nothing
        End Function


        Protected Sub Subscribe()

            ' The DocumentGroup branch collects fields per tab, and the typed loop variable casts
            ' each item to DocumentPanel. A plain LayoutGroup is scanned as a whole.
            If TypeOf AssociatedObject Is DocumentGroup Then
                For Each item As DocumentPanel In (CType(AssociatedObject, LayoutGroup).Items)
                    Dim c As IEnumerable(Of FrameworkElement) = GetItems(item)
                    If c IsNot Nothing Then
                        For Each element As FrameworkElement In c
                            AddHandler element.PreviewKeyDown, AddressOf Item_PreviewKeyDown

                            handledElements.Add(CType(element, UIElement))
                        Next
                    End If
                Next
            ElseIf TypeOf AssociatedObject Is LayoutGroup Then
                Dim c As IEnumerable(Of FrameworkElement) = GetItems(AssociatedObject)
                If c IsNot Nothing Then
                    For Each element As FrameworkElement In c
                        AddHandler element.PreviewKeyDown, AddressOf Item_PreviewKeyDown


                        handledElements.Add(CType(element, UIElement))
                    Next
                End If
            End If
        End Sub

        ''' <summary>
        ''' Removing through the list detaches exactly the handlers that Subscribe added. Clearing
        ''' afterwards lets the next Subscribe start from an empty list.
        ''' </summary>
        Protected Sub Unsubscribe()
            If handledElements.Count > 0 Then
                For Each element As UIElement In handledElements
                    RemoveHandler element.PreviewKeyDown, AddressOf Item_PreviewKeyDown
                Next
            End If
            handledElements.Clear()
        End Sub


        ''' <summary>
        ''' Fires once per hookup because it unsubscribes itself first. The jump happens only when
        ''' the group's last element is a TableView, or a DataFieldMultiEdit whose grid view is a
        ''' TableView, with AllowLeaveFocusOnTab set.
        ''' </summary>
        Private Sub Item_LostFocus(sender As Object, e As RoutedEventArgs)
            Dim focusSource = TryCast(sender, UIElement)
            If focusSource IsNot Nothing Then
                RemoveHandler focusSource.LostFocus, AddressOf Item_LostFocus
            End If
            Dim lastitem = GetLastItem(AssociatedObject)
            Dim table = TryCast(lastitem, TableView)
            If table Is Nothing Then
                Dim multiedit = TryCast(lastitem, Controls.DataFieldMultiEdit.DataFieldMultiEdit)
                If multiedit IsNot Nothing Then
                    table = CType(multiedit.dataGrid1.View, TableView)
                End If
            End If


            If table IsNot Nothing Then
                If table.AllowLeaveFocusOnTab Then
                    Dim obj As Object = sender
                    If Not _currentDataClassEdit Is Nothing Then
                        obj = _currentDataClassEdit
                    End If
                    ' Forward move with checkObjectEqual False, so the boundary test is skipped
                    ' and focus leaves even though the sender is an inner edit core.
                    CallSetFocus(obj, False, False)
                    ' Cleared here only; if the grid does not allow leaving focus, the stored
                    ' editor is kept until the next Tab overwrites it.
                    _currentDataClassEdit = Nothing
                End If
            End If
        End Sub

        Private Sub Item_PreviewKeyDown(sender As Object, e As KeyEventArgs)
            ' AndAlso binds tighter than OrElse, so the Enter test is one group: UseEnter set,
            ' Enter key, and no Shift. Shift+Enter is ignored.
            If UIHelper.IsTabPressed(e) OrElse
                UIHelper.IsShiftTabPressed(e) OrElse
                UseEnter AndAlso e.Key = Key.Enter AndAlso Not Keyboard.Modifiers.HasFlag(ModifierKeys.Shift) Then
                If TypeOf sender Is Controls.DataFieldMultiEdit.DataFieldMultiEdit Then
                    Dim c As DataFieldViewModel
                    Dim multiEditControl = CType(sender, Controls.DataFieldMultiEdit.DataFieldMultiEdit)
                    c = CType(multiEditControl.DataContext, DataFieldViewModel)
                    If multiEditControl.dataGrid1 IsNot Nothing AndAlso
                       multiEditControl.dataGrid1.View IsNot Nothing AndAlso
                       multiEditControl.dataGrid1.View.ActiveEditor IsNot Nothing Then
                        Dim ed = multiEditControl.dataGrid1.View.ActiveEditor
                        If TypeOf ed Is DataClassEdit Then
                            Dim column As ColumnViewModel
                            column = TryCast((CType(multiEditControl.dataGrid1, DataControlBase).CurrentColumn.DataContext), ColumnViewModel)
                            If column IsNot Nothing Then
                                If column.IsMainField Then
                                    Dim cc = CType(ed, DataClassEdit)
                                    Dim data As EditGridCellData
                                    data = TryCast(CType(cc, FrameworkElement).DataContext, EditGridCellData)
                                    ' A Nothing row means the cell belongs to the grid's new-item
                                    ' row. Focus is then left with the grid, and the move waits
                                    ' for the editor's LostFocus.
                                    If data.RowData.Row Is Nothing AndAlso
                                       Not cc.EditCore Is Nothing Then
                                        _currentDataClassEdit = cc
                                        ' Removing before adding keeps a single LostFocus handler
                                        ' when Tab is pressed repeatedly in the same editor.
                                        RemoveHandler cc.EditCore.LostFocus, AddressOf Item_LostFocus
                                        AddHandler cc.EditCore.LostFocus, AddressOf Item_LostFocus
                                        ' Returns without setting Handled, so the grid processes
                                        ' this Tab itself.
                                        Return
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

                ' isShift comes from IsShiftTabPressed only, so Enter always moves forward. If
                ' CallSetFocus returns False, the key is left to normal WPF navigation.
                e.Handled = CallSetFocus(sender, UIHelper.IsShiftTabPressed(e), True)
            End If
        End Sub

        ''' <summary>
        ''' With checkObjectEqual True, SetNextFocus is called only when the sender is the boundary
        ''' element by reference: the first item for Shift+Tab, the last item otherwise. For
        ''' example, Tab on a middle field matches nothing, so the result stays False and the key is
        ''' not handled. The comparisons are by reference and the lookups run on every key press.
        ''' </summary>
        Private Function CallSetFocus(sender As Object, isShift As Boolean, checkObjectEqual As Boolean) As Boolean
            Dim focusaction As Action = Nothing
            Dim result As Boolean

            If TypeOf AssociatedObject Is DocumentGroup Then
                ' In a document group, the boundary is looked up inside the sender's own tab, the
                ' nearest DocumentPanel above the sender.
                Dim dp As DocumentPanel = LayoutTreeHelper.GetVisualParents(sender).OfType(Of DocumentPanel).FirstOrDefault()

                If isShift Then
                    If Not checkObjectEqual OrElse sender Is GetFirstItem(dp) Then
                        result = EditFocusHelper.SetNextFocus(sender, TryCast(AssociatedObject, DocumentGroup), dp, focusaction, isShift)
                    End If
                Else
                    If Not checkObjectEqual OrElse sender Is GetLastItem(dp) Then
                        result = EditFocusHelper.SetNextFocus(sender, TryCast(AssociatedObject, DocumentGroup), dp, focusaction, isShift)

                    End If
                End If


            ElseIf TypeOf AssociatedObject Is LayoutGroup Then
                ' In a plain layout group, the boundary is taken from the whole group, and the
                ' enclosing DocumentGroup and DocumentPanel, if any, are passed on to
                ' SetNextFocus.
                Dim dg As DocumentGroup = LayoutTreeHelper.GetVisualParents(AssociatedObject).OfType(Of DocumentGroup).FirstOrDefault()
                Dim dp As DocumentPanel = LayoutTreeHelper.GetVisualParents(AssociatedObject).OfType(Of DocumentPanel).FirstOrDefault()

                If isShift Then
                    If Not checkObjectEqual OrElse sender Is GetFirstItem(AssociatedObject) Then
                        result = EditFocusHelper.SetNextFocus(sender, dg, dp, focusaction, isShift)
                    End If
                Else
                    If Not checkObjectEqual OrElse sender Is GetLastItem(AssociatedObject) Then
                        result = EditFocusHelper.SetNextFocus(sender, dg, dp, focusaction, isShift)

                    End If
                End If


            End If
            ' When focusaction is set after SetNextFocus, it runs later through the dispatcher at
            ' default priority, after the current key event has finished.
            If Not focusaction Is Nothing Then
                Dispatcher.BeginInvoke(focusaction)
            End If
            Return result

        End Function

        ''' <summary>
        ''' Reverses everything OnAttached and the first load attached, in the same variants: key
        ''' hooks, Loaded/Unloaded, deserialization, layout and selection events, and the manager's
        ''' customization event.
        ''' </summary>
        Protected Overrides Sub OnDetaching()
            Unsubscribe()
            RemoveHandler AssociatedObject.Loaded, AddressOf AssociatedObject_Loaded
            RemoveHandler AssociatedObject.Unloaded, AddressOf AssociatedObject_Unloaded
            DXSerializer.RemoveEndDeserializingHandler(Me.AssociatedObject, AddressOf LayoutChanged)
            If TypeOf Me.AssociatedObject Is DocumentGroup Then
                RemoveHandler (CType(AssociatedObject, LayoutGroup)).LayoutChanged, AddressOf LayoutChanged
                RemoveHandler (CType(AssociatedObject, LayoutGroup)).SelectedItemChanged, AddressOf OnSelectedItemChanged
            ElseIf TypeOf(Me.AssociatedObject) Is LayoutGroup Then
                RemoveHandler CType(AssociatedObject, LayoutGroup).LayoutChanged, AddressOf LayoutChanged
            End If

            Dim manager As DockLayoutManager = LayoutItemsHelper.GetDockLayoutManager(AssociatedObject)
            RemoveHandler manager.IsCustomizationChanged, AddressOf Manager_IsCustomizationChanged
            MyBase.OnDetaching()
        End Sub



    End Class
End Namespace
