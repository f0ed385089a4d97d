' Specializes the DevExpress dock layout manager for the data edit view, where each DataEditPage
' is shown as a DocumentPanel whose DataContext is that page object. The manager filters which
' properties the DXSerializer writes to or reads from a saved layout, and supplies its own view
' and controller. It runs the configuration mode and trims or extends the context menus. It wraps
' moved fields in groups named "AutomaticGroup…", fades panels on close and restore, and lets
' Ctrl+Tab cycle through the tabs of the main edit group. The three _showingMenuFor fields are
' filled when a menu opens and read later by the click handlers of the items added to that menu.
' Most page-related members require DataContext to be a DataEditPartViewModel and the layout to
' contain the groups named LayoutRootGroup and LayoutEditGroup.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports DevExpress.Xpf.Core.Serialization
Imports DevExpress.Xpf.Docking
Imports DevExpress.Xpf.Bars
Imports DevExpress.Xpf.Docking.Base
Imports DevExpress.Xpf.Docking.VisualElements
Imports System.Collections.ObjectModel
Imports System.Collections.Generic
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataFieldMultiEdit
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Layout.Core
Imports System.Windows.Media.Animation

Namespace PartControls.DataEdit.View
Partial Class MyDockLayoutManager
    Inherits DevExpress.Xpf.Docking.DockLayoutManager

    ''' <summary>
    ''' Targets of the context menu that opened most recently. The BarButtonItems created for a menu
    ''' keep no reference to their target, so their click handlers read these fields instead; the
    ''' restore handlers clear their field after use.
    ''' </summary>
    Private _showingMenuForDocumentPanel As DocumentPanel
    Private _showingMenuForLayoutGroup As LayoutGroup
    Private _showingMenuForLayoutControlItem As LayoutControlItem

    Public Sub New()
        ' Every property that DXSerializer saves or restores passes through OnAllowPropertyEvent;
        ' the handler is detached again in OnDispose.
        Me.AddHandler(DXSerializer.AllowPropertyEvent, New AllowPropertyEventHandler(AddressOf OnAllowPropertyEvent))
    End Sub

    Protected Overrides Sub OnDispose()
        Me.RemoveHandler(DXSerializer.AllowPropertyEvent, New AllowPropertyEventHandler(AddressOf OnAllowPropertyEvent))
        MyBase.OnDispose()
    End Sub

    ''' <summary>
    ''' AfterAutomaticGroupCreatedEvent is raised only after a field has been wrapped and the new
    ''' group has received its unique name. ReStyleDocumentPanelEvent carries the document panel
    ''' that contains a moved, restored or hidden item.
    ''' </summary>
    Public Event AfterAutomaticGroupCreatedEvent(ByVal sender As Object, ByVal newGroup As LayoutGroup)
    Public Event ReStyleDocumentPanelEvent(ByVal sender As Object, ByVal panel As DocumentPanel)

    ''' <summary>
    ''' Setting Allow to False keeps a property out of layout save and restore. The checks are
    ''' independent and only ever set False, so any single match excludes the property and no later
    ''' check can allow it again. A saved layout therefore keeps structure, positions and captions,
    ''' while activation, visibility, margins, behaviour flags and manager-wide settings come from
    ''' code and XAML.
    ''' </summary>
    Private Sub OnAllowPropertyEvent(ByVal sender As Object, ByVal e As AllowPropertyEventArgs)
        If e.Property.Name = "SerializableSelectedTabPageIndex" Then
            e.Allow = False
        End If
        If e.DependencyProperty Is DevExpress.Xpf.Docking.BaseLayoutItem.IsActiveProperty Then
            e.Allow = False
        End If
        ' Orientation is excluded only for the fixed structural groups listed by name, so a saved
        ' layout cannot turn them around; other groups still keep their saved orientation.
        If e.DependencyProperty Is DevExpress.Xpf.Docking.LayoutGroup.OrientationProperty AndAlso TypeOf e.OriginalSource Is DevExpress.Xpf.Docking.LayoutGroup Then
            Select Case DirectCast(e.OriginalSource, DevExpress.Xpf.Docking.LayoutGroup).Name
                Case "LayoutRoot", "LayoutRootGroup", "MainGroup", "DetailGroup", "DetailSplitterGroup", "DetailSplitterItem"
                    e.Allow = False
            End Select
        End If
        If e.DependencyProperty Is DevExpress.Xpf.Docking.LayoutGroup.TabContentCacheModeProperty _
            OrElse e.DependencyProperty Is System.Windows.Controls.Control.BackgroundProperty _
            OrElse e.DependencyProperty Is DevExpress.Xpf.Docking.LayoutGroup.DestroyOnClosingChildrenProperty _
            OrElse e.DependencyProperty Is DevExpress.Xpf.Docking.LayoutGroup.DockItemIntervalProperty _
            OrElse e.DependencyProperty Is DevExpress.Xpf.Docking.LayoutGroup.GroupBorderStyleProperty _
            OrElse e.DependencyProperty Is DevExpress.Xpf.Docking.BaseLayoutItem.AllowActivateProperty _
            OrElse e.DependencyProperty Is DevExpress.Xpf.Docking.BaseLayoutItem.AllowCloseProperty _
            OrElse e.DependencyProperty Is DevExpress.Xpf.Docking.BaseLayoutItem.AllowContextMenuProperty _
            OrElse e.DependencyProperty Is DevExpress.Xpf.Docking.BaseLayoutItem.AllowDockProperty _
            OrElse e.DependencyProperty Is DevExpress.Xpf.Docking.BaseLayoutItem.AllowDragProperty _
            OrElse e.DependencyProperty Is DevExpress.Xpf.Docking.BaseLayoutItem.AllowFloatProperty _
            OrElse e.DependencyProperty Is DevExpress.Xpf.Docking.BaseLayoutItem.AllowHideProperty _
            OrElse e.DependencyProperty Is DevExpress.Xpf.Docking.BaseLayoutItem.AllowMoveProperty _
            OrElse e.DependencyProperty Is DevExpress.Xpf.Docking.BaseLayoutItem.AllowRenameProperty _
            OrElse e.DependencyProperty Is DevExpress.Xpf.Docking.BaseLayoutItem.AllowSelectionProperty _
            OrElse e.DependencyProperty Is DevExpress.Xpf.Docking.BaseLayoutItem.ShowCaptionProperty Then
            e.Allow = False
        End If
        If e.DependencyProperty Is System.Windows.Controls.Control.BackgroundProperty Then
            e.Allow = False
        End If
        ' Manager-level settings. ManualClosedPanelsBarVisibility is matched by component type and
        ' property name because it is not compared as a dependency property here.
        If e.DependencyProperty Is DevExpress.Xpf.Docking.DockLayoutManager.AllowCustomizationProperty _
             OrElse e.DependencyProperty Is DevExpress.Xpf.Docking.DockLayoutManager.AllowDocumentSelectorProperty _
             OrElse e.DependencyProperty Is DevExpress.Xpf.Docking.DockLayoutManager.ClosedPanelsBarVisibilityProperty _
             OrElse e.DependencyProperty Is DevExpress.Xpf.Docking.DockLayoutManager.DockingStyleProperty _
             OrElse e.DependencyProperty Is DevExpress.Xpf.Docking.DockLayoutManager.FloatingModeProperty _
             OrElse (e.Property.ComponentType Is GetType(DevExpress.Xpf.Docking.DockLayoutManager) AndAlso e.Property.Name = "ManualClosedPanelsBarVisibility") _
                Then
            e.Allow = False
        End If
        If e.DependencyProperty Is DevExpress.Xpf.Docking.BaseLayoutItem.CustomizationCaptionProperty _
            OrElse e.DependencyProperty Is DevExpress.Xpf.Docking.BaseLayoutItem.IsActiveProperty _
            OrElse e.DependencyProperty Is UIElement.VisibilityProperty _
            OrElse e.DependencyProperty Is DevExpress.Xpf.Docking.BaseLayoutItem.MarginProperty _
                Then
            e.Allow = False
        End If
    End Sub

    ''' <summary>
    ''' The base manager calls these two factories to build its view and its layout controller.
    ''' </summary>
    Protected Overrides Function CreateLayoutView(element As IUIElement) As DevExpress.Xpf.Layout.Core.IView
        Return New LayoutViewEx(element)
    End Function

    Protected Overrides Function CreateLayoutController() As DevExpress.Xpf.Docking.ILayoutController
        Return New MyLayoutController(Me)
    End Function

    ''' <summary>
    ''' After a tab rename, the new caption becomes the page's Title, and the same caption is copied
    ''' to the panel that shows the same page object in the other group. Example: renaming "Custom1"
    ''' to "Address" in the main edit group also renames the detail-group tab whose DataContext is
    ''' that page.
    ''' </summary>
    Private Sub OnLayoutItemRename(sender As Object, e As DevExpress.Xpf.Docking.Base.LayoutItemEndRenamingEventArgs) Handles MyBase.LayoutItemEndRenaming
        Dim Item As DevExpress.Xpf.Docking.DocumentPanel = TryCast(e.Item, DocumentPanel)
        If Item IsNot Nothing Then
            Dim Page As DataEditPage = TryCast(Item.DataContext, DataEditPage)
            If Page IsNot Nothing Then
                Page.Title = e.NewCaption
            End If
            Dim DetailGroup As DocumentGroup = TryGetLayoutDetailGroup()
            If DetailGroup IsNot Nothing Then
                ' A page can appear both in the main edit group and in the detail group. The new
                ' caption is copied to the tab of the same page in the other group.
                Dim Other As DocumentPanel = Nothing
                ' When the panel has no DataEditPage there is nothing to match by, so no other tab
                ' is changed.
                If Page Is Nothing Then
                ElseIf LayoutMainEditGroup.Items.Contains(Item) Then
                    Other = TryGetPanelByPage(DetailGroup.Items, Page)
                ElseIf DetailGroup.Items.Contains(Item) Then
                    Other = TryGetPanelByPage(LayoutMainEditGroup.Items, Page)
                End If
                If Other IsNot Nothing Then Other.Caption = e.NewCaption
            End If
        End If
    End Sub

    ''' <summary>
    ''' DirectCast throws when DataContext holds another type; members that use this property need
    ''' the DataEditPartViewModel to be set.
    ''' </summary>
    Private ReadOnly Property MainViewModel() As DataEditPartViewModel
        Get
            Return DirectCast(DataContext, DataEditPartViewModel)
        End Get
    End Property

    ''' <summary>
    ''' Throws when LayoutRoot or the group named LayoutRootGroup is absent. LayoutMainEditGroup
    ''' builds on this property, so every member that uses the main edit group fails in the same way
    ''' on an incomplete layout.
    ''' </summary>
    Public ReadOnly Property LayoutMainRootGroup As LayoutGroup
        Get
            If LayoutRoot Is Nothing Then Throw New Exception("LayoutRoot not found.")
            Return GetItem(Of LayoutGroup)(LayoutRoot.Items, "LayoutRootGroup")
        End Get
    End Property

    Public ReadOnly Property LayoutMainEditGroup As DocumentGroup
        Get
            Return GetItem(Of DocumentGroup)(LayoutMainRootGroup.Items, "LayoutEditGroup")
        End Get
    End Property

    ''' <summary>
    ''' The detail group is optional: it is looked up among the direct children of LayoutRoot, as a
    ''' sibling of LayoutRootGroup, and Nothing is returned when it is absent.
    ''' </summary>
    Public Function TryGetLayoutDetailGroup() As DocumentGroup
        Return TryGetItem(Of DocumentGroup)(LayoutRoot.Items, "LayoutDetailGroup")
    End Function

    ''' <summary>
    ''' The item of the given type and name among the items, or Nothing.
    ''' </summary>
    Private Shared Function TryGetItem(Of T As BaseLayoutItem)(items As BaseLayoutItemCollection, name As String) As T
        ' Only direct children are searched, not nested groups; if several items share the name,
        ' the first one of type T wins.
        Return items.OfType(Of T)().FirstOrDefault(Function(item) item.Name = name)
    End Function

    ''' <summary>
    ''' The item of the given type and name among the items; throws when the layout has none.
    ''' </summary>
    Private Shared Function GetItem(Of T As BaseLayoutItem)(items As BaseLayoutItemCollection, name As String) As T
        Dim item = TryGetItem(Of T)(items, name)
        If item Is Nothing Then Throw New Exception(name & " not found.")
        Return item
    End Function

#Region "Configuration Mode"
    ''' <summary>
    ''' Whenever customization ends, including when the user closes it from the DevExpress UI,
    ''' customization is switched off and the view model is told that configuration mode has ended.
    ''' </summary>
    Private Sub MyDockLayoutManager_IsCustomizationChanged(sender As Object, e As IsCustomizationChangedEventArgs) Handles MyBase.IsCustomizationChanged
        If e.Value = False Then
            Me.AllowCustomization = False
            Me.MainViewModel.ConfigModeEnd()
        End If
    End Sub

    ''' <summary>
    ''' The order matters. All field controls are created first so that GetItems sees every field.
    ''' Their customization captions are then set, which SortHiddenItems later sorts by. Placeholder
    ''' labels are added to empty panels, and customization is enabled only after that.
    ''' </summary>
    Public Sub OnConfigModeStart()
        Me.MainViewModel.EnsureAllFieldControlsAreCreated()

        Me.GetItems().ForEach(
            Sub(i)
                ' An exception is logged per item, so one faulty field does not stop captions from
                ' being set for the others.
                Try
                    Dim LayoutControlItem As LayoutControlItem = TryCast(i, LayoutControlItem)
                    If LayoutControlItem IsNot Nothing Then
                        Dim f As DataEditField = TryCast(LayoutControlItem.DataContext, DataEditField)
                        If f IsNot Nothing Then
                            LayoutControlItem.CustomizationCaption = f.BuildCustomizationCaption()
                        End If
                    End If
                Catch ex As Exception
                    TraceLog.Logger.LogError(ex, "OnConfigModeStart")
                End Try
            End Sub)

        For Each p As DataEditPage In MainViewModel.Pages
            Me.AddLabelMoveHiddenItemsHere(p)
        Next
        SortHiddenItems()

        Me.AllowCustomization = True
        Me.BeginCustomization()
    End Sub

    Public Sub OnConfigModeEnd()
        ' Customization is ended before AllowCustomization is switched off.
        Me.EndCustomization()

        Me.AllowCustomization = False
    End Sub

#End Region

    ''' <summary>
    ''' When a document panel becomes active while the manager is loaded and the panel is visible
    ''' but holds no keyboard focus, focus moves to the element below it in focus navigation, but
    ''' only if that element is a MyGridControl.
    ''' </summary>
    Private Sub MyDockLayoutManager_DockItemActivated(sender As Object, ea As DockItemActivatedEventArgs) Handles MyBase.DockItemActivated
        If ea.Item IsNot Nothing Then
            Dim doc As DocumentPanel = TryCast(ea.Item, DocumentPanel)
            If doc IsNot Nothing Then
                If IsLoaded AndAlso doc.IsVisible AndAlso Not (doc.IsKeyboardFocusWithin) Then
                    Dim t As System.Windows.DependencyObject = doc.PredictFocus(Input.FocusNavigationDirection.Down)

                    If TypeOf t Is MyGridControl Then
                        DirectCast(t, MyGridControl).Focus()
                    End If
                End If
            End If
        End If

        ' A view model can record that its first band was fixed left. That fixing is reapplied
        ' once, when a TableView has focus, its focused row handle equals this fixed constant, and
        ' the view model reports no focused column and a list index of -1. The flag is then
        ' cleared so it is not reapplied again.
        Dim ml As MyDockLayoutManager = TryCast(sender, MyDockLayoutManager)
        If ml IsNot Nothing Then
            If Keyboard.FocusedElement IsNot Nothing Then
                Dim tv As TableView = TryCast(Keyboard.FocusedElement, TableView)
                If tv IsNot Nothing Then
                    Dim grid As GridControl = TryCast(tv.DataControl, GridControl)
                    Dim vm As DataFieldMultiEditViewModel = TryCast(tv.DataContext, DataFieldMultiEditViewModel)
                    If Not (grid Is Nothing) And Not (vm Is Nothing) Then
                        If vm.ZeroBandWasLeftFixed Then
                            If tv.FocusedRowHandle = -2147483647 AndAlso (vm.FocusedColumnName = "" And vm.FocusedListIndex = -1) Then
                                vm.Bands(0).Fixed = FixedStyle.Left
                                vm.ZeroBandWasLeftFixed = False
                            End If
                        End If
                    End If
                End If
            End If

        End If
    End Sub

    Private Sub MyDockLayoutManager_RequestUniqueName(sender As Object, ea As RequestUniqueNameEventArgs) Handles MyBase.RequestUniqueName

        Dim f As LayoutControlItem = TryCast(ea.Item, LayoutControlItem)
        If f IsNot Nothing Then
            Exit Sub
        End If
        Dim myGroup As LayoutGroup = TryCast(ea.Item, LayoutGroup)
        If myGroup IsNot Nothing Then
            Dim Title As String = If(myGroup.Caption IsNot Nothing, myGroup.Caption.ToString(), "(Leere Caption)")
        End If
    End Sub

#Region "ShowingMenu"
    ''' <summary>
    ''' The targets are stored before the menu type is checked, so a click handler always sees the
    ''' element of the current menu. Tab menus get panel commands, the hidden-items menu is
    ''' suppressed, group selector menus get a restore-title entry and field menus go to
    ''' ShowingMenuLayoutControlItem. Exceptions are logged and not rethrown.
    ''' </summary>
    Private Sub MyDockLayoutManager_ShowingMenu(sender As Object, e As DevExpress.Xpf.Docking.Base.ShowingMenuEventArgs) Handles MyBase.ShowingMenu
        _showingMenuForDocumentPanel = GetContextMenuDocumentPanel(e.TargetElement)
        _showingMenuForLayoutGroup = TryCast(e.TargetElement, LayoutGroup)
        _showingMenuForLayoutControlItem = TryCast(e.TargetElement, LayoutControlItem)
        Try
            If TypeOf e.Menu Is ItemContextMenu Then
                Dim DocPanel As DocumentPanel = GetContextMenuDocumentPanel(e.TargetElement)
                If DocPanel IsNot Nothing Then
                    ' Docking, floating, hiding, closing and pinning entries are taken off tab
                    ' menus, so pages are created and removed only through the two entries added
                    ' below.
                    e.ActionList.Add(New RemoveBarItemAction() With {.ItemName = "MenuItemDockable"})
                    e.ActionList.Add(New RemoveBarItemAction() With {.ItemName = "MenuItemFloating"})
                    e.ActionList.Add(New RemoveBarItemAction() With {.ItemName = "MenuItemAutoHide"})
                    e.ActionList.Add(New RemoveBarItemAction() With {.ItemName = "MenuItemHide"})
                    e.ActionList.Add(New RemoveBarItemAction() With {.ItemName = "MenuItemClose"})
                    e.ActionList.Add(New RemoveBarItemAction() With {.ItemName = "MenuItemCloseAllButThis"})
                    e.ActionList.Add(New RemoveBarItemAction() With {.ItemName = "MenuItemPinTab"})
                    e.ActionList.Add(New RemoveBarItemAction() With {.ItemName = "MenuItemNewHorizontalTabbedGroup"})
                    e.ActionList.Add(New RemoveBarItemAction() With {.ItemName = "MenuItemNewVerticalTabbedGroup"})
                    e.ActionList.Add(New RemoveBarItemAction() With {.ItemName = "MenuItemEndCustomization"})
                    e.ActionList.Add(New RemoveBarItemAction() With {.ItemName = "MenuItemHideCustomizationWindow"})
                    e.ActionList.Add(New BarItemLinkSeparator())

                    Dim item As BarButtonItem
                    item = New BarButtonItem() With {.Name = "MyItemCreatePanel", .Content = My.Resources.MenuItemCreatePanel}
                    AddHandler item.ItemClick, AddressOf OnPanelContextMenu_CreatePanel_ItemClick
                    e.ActionList.Add(item)

                    item = New BarButtonItem() With {.Name = "MyItemRemovePanel", .Content = My.Resources.MenuItemRemovePanel}
                    ' Removing is disabled when the panel is the only child of its parent or when
                    ' its page is not a custom page; the hint tells the user why.
                    Dim page As DataEditPage = TryCast(_showingMenuForDocumentPanel.DataContext, DataEditPage)
                    If _showingMenuForDocumentPanel.Parent.GetChildrenCount() = 1 Or (page IsNot Nothing AndAlso (DirectCast(_showingMenuForDocumentPanel.DataContext, DataEditPage).IsCustomPage = False)) Then
                        item.IsEnabled = False
                        item.Hint = My.Resources.LetztesRegisterNichtLoeschen
                    End If
                    AddHandler item.ItemClick, AddressOf OnPanelContextMenu_RemovePanel_ItemClick
                    e.ActionList.Add(item)
                End If
            ElseIf TypeOf e.Menu Is HiddenItemContextMenu Then
                e.Show = False
            ElseIf TypeOf e.Menu Is ItemsSelectorMenu Then
                If TypeOf e.TargetElement Is LayoutGroup Then
                    Dim scope As DataEditGroup = TryCast(_showingMenuForLayoutGroup.DataContext, DataEditGroup)

                    e.ActionList.Add(New RemoveBarItemAction() With {.ItemName = "MenuItemEndCustomization"})
                    e.ActionList.Add(New RemoveBarItemAction() With {.ItemName = "MenuItemHideCustomizationWindow"})
                    e.ActionList.Add(New RemoveBarItemAction() With {.ItemName = "MenuItemShowCaption"})
                    e.ActionList.Add(New RemoveBarItemAction() With {.ItemName = "MenuItemGroupOrientation"})
                    e.ActionList.Add(New RemoveBarItemAction() With {.ItemName = "MenuItemStyle"})
                    e.ActionList.Add(New RemoveBarItemAction() With {.ItemName = "MenuItemHideItem"})
                    e.ActionList.Add(New RemoveBarItemAction() With {.ItemName = "MenuItemGroupItems"})
                    e.ActionList.Add(New RemoveBarItemAction() With {.ItemName = "MenuItemUngroup"})
                    e.ActionList.Add(New RemoveBarItemAction() With {.ItemName = "MenuItemExpandGroup"})

                    If scope IsNot Nothing Then
                        Dim item As BarButtonItem
                        item = New BarButtonItem() With {.Name = "MyItemRestoreTitel", .Content = My.Resources.MenuItemRestoreTitel}
                        ' The entry is enabled only when the group's caption differs from the
                        ' scope's Title, with a caption of Nothing counted as "". Example: a
                        ' caption of "Contact" with Title "Address" enables it.
                        item.IsEnabled = Not (If(_showingMenuForLayoutGroup.Caption IsNot Nothing, _showingMenuForLayoutGroup.Caption.ToString(), "") = scope.Title)
                        AddHandler item.ItemClick, AddressOf OnPanelContextMenu_RestoreGroupTitel_ItemClick
                        e.ActionList.Add(item)
                    End If
                    Return ' Do not add new Items
                End If
            ElseIf (TypeOf e.Menu Is LayoutControlItemCustomizationMenu) Then
                If (TypeOf e.TargetElement Is LayoutControlItem) Then
                    ShowingMenuLayoutControlItem(e)

                ElseIf TypeOf e.TargetElement Is TreeItem Then
                    Dim treeItem As TreeItem = DirectCast(e.TargetElement, TreeItem)
                    Dim field As LayoutControlItem = TryCast(treeItem.DataContext, LayoutControlItem)
                    If field IsNot Nothing Then
                        ShowingMenuLayoutControlItem(e)
                    End If
                Else
                    ' Labels, empty space items and separators get the same entries removed;
                    ' because they have no DataEditField, no restore entry is added for them.
                    If (TypeOf e.TargetElement Is LabelItem) Or (TypeOf e.TargetElement Is EmptySpaceItem) Or (TypeOf e.TargetElement Is SeparatorItem) Then
                        ShowingMenuLayoutControlItem(e)
                    End If
                End If
            End If
        Catch ex As Exception
            TraceLog.Logger.LogError(ex, "MyDockLayoutManager_ShowingMenu")
        End Try
    End Sub

    ''' <summary>
    ''' The panel is resolved from three kinds of target: a customization tree node (through its
    ''' DataContext), a tab header (through its LayoutItem) or the panel itself. Any other target
    ''' yields Nothing.
    ''' </summary>
    Private Function GetContextMenuDocumentPanel(targetElement As IInputElement) As DocumentPanel
        Dim doc As DocumentPanel = Nothing
        If TypeOf targetElement Is TreeItem Then
            Dim treeItem As TreeItem = DirectCast(targetElement, TreeItem)
            If (treeItem.DataContext IsNot Nothing) AndAlso (TypeOf treeItem.DataContext Is DocumentPanel) Then
                doc = DirectCast(treeItem.DataContext, DocumentPanel)
            End If
        ElseIf TypeOf targetElement Is DocumentPaneItem Then
            Dim p As DocumentPaneItem = TryCast(targetElement, DocumentPaneItem)
            doc = TryCast(p.LayoutItem, DocumentPanel)
        ElseIf TypeOf targetElement Is DocumentPanel Then
            doc = DirectCast(targetElement, DocumentPanel)
        End If
        Return doc
    End Function

    ''' <summary>
    ''' Clearing the configured title makes the first data field fall back to its own Title, which
    ''' is then shown as the caption. Only MyDataFields(0) is used.
    ''' </summary>
    Private Sub OnPanelContextMenu_RestoreLabelTitel_ItemClick(sender As Object, e As ItemClickEventArgs)
        If _showingMenuForLayoutControlItem IsNot Nothing Then
            Dim f As DataEditField = TryCast(_showingMenuForLayoutControlItem.DataContext, DataEditField)
            If f IsNot Nothing Then
                f.MyDataFields(0).TitleConfigured = ""
                _showingMenuForLayoutControlItem.Caption = f.MyDataFields(0).Title
            End If
            _showingMenuForLayoutControlItem = Nothing
        End If
    End Sub

    Private Sub OnPanelContextMenu_RestoreGroupTitel_ItemClick(sender As Object, e As ItemClickEventArgs)
        If _showingMenuForLayoutGroup IsNot Nothing Then
            Dim scope As DataEditGroup = TryCast(_showingMenuForLayoutGroup.DataContext, DataEditGroup)
            If scope IsNot Nothing Then
                _showingMenuForLayoutGroup.Caption = scope.Title
            End If
            _showingMenuForLayoutGroup = Nothing
        End If
    End Sub


    ''' <summary>
    ''' Builds the first free name of the form "Custom" plus a number, for example "Custom3". The
    ''' new page's panel must already be in the main edit group, because GetMainPanelByPage throws
    ''' otherwise.
    ''' </summary>
    Private Sub OnPanelContextMenu_CreatePanel_ItemClick(sender As Object, e As ItemClickEventArgs)
        Dim Type As String = "Custom"
        Dim Name As String = Type & BuildUnifiedPageNameNumber(Type, 1).ToString(System.Globalization.CultureInfo.InvariantCulture)

        Dim NewPage As DataEditPage = MainViewModel.AddCustomPageManual(Name)

        Dim NewPanel As DocumentPanel = GetMainPanelByPage(NewPage)
        NewPanel.Visibility = Windows.Visibility.Visible
        LayoutController.Activate(NewPanel)
        ' The rename editor is opened later at Render priority, after the activated panel has been
        ' laid out, and the panel is looked up again inside the callback.
        Me.Dispatcher.BeginInvoke(New Action(
            Sub()
                Dim Panel As DocumentPanel = GetMainPanelByPage(NewPage)
                LayoutController.Rename(Panel)
            End Sub), Windows.Threading.DispatcherPriority.Render)
    End Sub

    ''' <summary>
    ''' Returns the smallest number, starting at counter, for which no LayoutPanel in the main edit
    ''' group has the name prefix + number + "_Page". Example: with "Custom1_Page" and
    ''' "Custom2_Page" present, 1 matches, the recursion tries 2, which matches, then 3, so 3 is
    ''' returned. The recursion depth grows with each consecutive number that is taken.
    ''' </summary>
    Private Function BuildUnifiedPageNameNumber(namePraefix As String, counter As Integer) As Integer
        Dim Result As Integer = counter
        Dim Name As String = namePraefix & counter.ToString(System.Globalization.CultureInfo.InvariantCulture) & "_Page"
        For Each lcItem As BaseLayoutItem In LayoutMainEditGroup.Items
            Dim Panel As LayoutPanel = TryCast(lcItem, LayoutPanel)
            If Panel IsNot Nothing AndAlso Panel.Name = Name Then
                Result = BuildUnifiedPageNameNumber(namePraefix, counter + 1)
                Exit For
            End If
        Next
        Return Result
    End Function

    ''' <summary>
    ''' DataContext is cast directly, so the panel must belong to a DataEditPage. Only a Yes answer
    ''' removes anything, and the stored target is cleared first.
    ''' </summary>
    Private Sub OnPanelContextMenu_RemovePanel_ItemClick(sender As Object, e As ItemClickEventArgs)
        If _showingMenuForDocumentPanel IsNot Nothing Then
            Dim page As DataEditPage = DirectCast(_showingMenuForDocumentPanel.DataContext, DataEditPage)
            Dim answer As [Shared].Controls.MessageYesNoCancelEnum =
                page.MainViewModel.Presenter.YesCancelQuestion(
                    My.Resources.RegisterLoeschenMeldungFormat(page.Title), My.Resources.Delete, True, True)
            If answer = [Shared].Controls.MessageYesNoCancelEnum.Yes Then
                _showingMenuForDocumentPanel = Nothing

                RemovePagePanels(page, True) ' this page cannot be restored again ---> move items to Hidden collection.
                MainViewModel.Pages.Remove(page)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Collects the groups, across every panel of the page including closed ones, whose names
    ''' contain "_Feldgruppe" or start with "AutomaticGroup". Nested groups are listed after their
    ''' parents. Automatic groups are dissolved: each field is hidden on its own and the emptied
    ''' group is then removed. Any other collected group is hidden as a whole.
    ''' </summary>
    Public Sub MoveAllItemsToHiddenCollection(Page As DataEditPage)
        Dim groups As New List(Of LayoutGroup)
        IterateThroughGroupItems(TryGetPanelsEnumerable(Page, True).Select(Function(g) g.Layout.Items), groups)
        For Each g As LayoutGroup In groups
            If g.Name.Trim.StartsWith("AutomaticGroup") Then
                ' do not move groups into the hidden collection. Move all fields of that group into hidden items collection.
                Dim lcItems As New List(Of LayoutControlItem)
                IterateThroughGroupItem(g, lcItems)
                For Each lc As LayoutControlItem In lcItems
                    LayoutController.Hide(lc)
                Next
                DoClearEmptyNewGroups(g, False)
            Else
                LayoutController.Hide(g)
            End If
        Next
    End Sub

    ' Achtung:   Diese Funktion kann nur die Haupteditoren finden ! 
    Private Function GetMainPanelByPage(page As DataEditPage) As DocumentPanel
        Dim result As DocumentPanel = TryGetPanelByPage(LayoutMainEditGroup.Items, page)
        If result Is Nothing Then Throw New Exception($"Page '{page.Name}' not found.")
        Return result
    End Function

    ''' <summary>
    ''' Capacity 2 matches the usual case of one panel in the main edit group and one in the detail
    ''' group.
    ''' </summary>
    Private Function TryGetPanels(page As DataEditPage, Optional checkClosedPanels As Boolean = False) As List(Of DocumentPanel)
        Dim Result As New List(Of DocumentPanel)(2)
        Result.AddRange(TryGetPanelsEnumerable(page, checkClosedPanels))
        Return Result
    End Function

    <DebuggerStepThrough()>
    Private Iterator Function TryGetPanelsEnumerable(page As DataEditPage, Optional checkClosedPanels As Boolean = False) As IEnumerable(Of DocumentPanel)
        TraceLog.Logger.LogVerbose("GetMainPanelsByPage {0}  Page: {1}", page.IsCustomPage, page.Name)
        For Each LayoutDocumentPanel As DocumentPanel In DockController.GetPanels(checkClosedPanels)
            If Object.ReferenceEquals(LayoutDocumentPanel.DataContext, page) Then
                Yield LayoutDocumentPanel
            End If
        Next
    End Function

    ''' <summary>
    ''' Returns the first direct child whose DataContext is the same page object, or Nothing.
    ''' </summary>
    Public Function TryGetPanelByPage(items As BaseLayoutItemCollection, page As DataEditPage) As DocumentPanel
        For Each c In items
            Dim p As DocumentPanel = TryCast(c, DocumentPanel)
            If Object.ReferenceEquals(p.DataContext, page) Then
                Return p
            End If
        Next
        Return Nothing
    End Function


    ''' <summary>
    ''' Walks depth-first and recurses into every group, whatever its name, so matching groups at
    ''' any depth are added, each parent before its nested groups.
    ''' </summary>
    Public Sub IterateThroughGroupItems(items As IEnumerable(Of BaseLayoutItemCollection), ByRef groups As List(Of LayoutGroup))
        For Each collection As BaseLayoutItemCollection In items
            IterateThroughGroupItems(collection, groups)
        Next
    End Sub

    Public Sub IterateThroughGroupItems(items As BaseLayoutItemCollection, ByRef groups As List(Of LayoutGroup))
        For Each item In items
            If TypeOf item Is LayoutGroup Then
                Dim g As LayoutGroup = DirectCast(item, LayoutGroup)
                If g.Name.Contains("_Feldgruppe") Or g.Name.StartsWith("AutomaticGroup") Then
                    groups.Add(g)
                End If
                IterateThroughGroupItems(g.Items, groups)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Collects only LayoutControlItems whose DataContext is a DataEditField; no label list is
    ''' passed.
    ''' </summary>
    Public Sub IterateThroughGroupItems(items As BaseLayoutItemCollection, ByRef fields As List(Of LayoutControlItem))
        IterateThroughGroupItems(items, fields, Nothing)
    End Sub

    Private Sub IterateThroughGroupItems(items As BaseLayoutItemCollection, ByRef fields As List(Of LayoutControlItem), labels As List(Of LabelItem))
        For Each item In items
            IterateThroughGroupItem(item, fields, labels)
        Next
    End Sub

    Public Sub IterateThroughGroupItem(item As BaseLayoutItem, ByRef fields As List(Of LayoutControlItem))
        IterateThroughGroupItem(item, fields, Nothing)
    End Sub

    ''' <summary>
    ''' Groups and panel layouts are walked through the public overloads, which pass no label list.
    ''' Labels are therefore gathered only from the collection given at the top level, while fields
    ''' are gathered at every depth.
    ''' </summary>
    Private Sub IterateThroughGroupItem(item As BaseLayoutItem, ByRef fields As List(Of LayoutControlItem), labels As List(Of LabelItem))
        If TypeOf item Is LayoutGroup Then
            Dim g As LayoutGroup = DirectCast(item, LayoutGroup)
            IterateThroughGroupItems(g.Items, fields)
        ElseIf TypeOf item Is LayoutPanel Then
            Dim p As LayoutPanel = DirectCast(item, LayoutPanel)
            IterateThroughGroupItems(p.Layout.Items, fields)
        ElseIf TypeOf item Is LayoutControlItem Then
            Dim DataEditFieldControl As LayoutControlItem = DirectCast(item, LayoutControlItem)
            If DataEditFieldControl.DataContext IsNot Nothing AndAlso TypeOf DataEditFieldControl.DataContext Is DataEditField Then
                fields.Add(DataEditFieldControl)
            End If
        ElseIf (labels IsNot Nothing AndAlso TypeOf item Is LabelItem) Then
            labels.Add(DirectCast(item, LabelItem))
        End If
    End Sub

#Region "ShowingMenuLayoutControlItem"
    ''' <summary>
    ''' The field comes either from the element itself or from a customization tree node's
    ''' DataContext. A restore entry is added only for DataEditField items. Example: caption "Cust.
    ''' No." with Title "Customer number" enables the entry, and its text gets ("Customer number")
    ''' appended. A caption equal to the Title disables it and adds nothing.
    ''' </summary>
    Private Sub ShowingMenuLayoutControlItem(e As DevExpress.Xpf.Docking.Base.ShowingMenuEventArgs)
        Dim field As LayoutControlItem = TryCast(e.TargetElement, LayoutControlItem)
        If TypeOf e.TargetElement Is TreeItem Then field = TryCast(DirectCast(e.TargetElement, TreeItem).DataContext, LayoutControlItem)
        _showingMenuForLayoutControlItem = field

        Dim mvm As DataEditField = If(field IsNot Nothing, TryCast(field.DataContext, DataEditField), Nothing)
        e.ActionList.Add(New RemoveBarItemAction() With {.ItemName = "MenuItemEndCustomization"})
        e.ActionList.Add(New RemoveBarItemAction() With {.ItemName = "MenuItemHideCustomizationWindow"})
        e.ActionList.Add(New RemoveBarItemAction() With {.ItemName = "MenuItemShowCaption"})
        e.ActionList.Add(New RemoveBarItemAction() With {.ItemName = "MenuItemShowControl"})
        e.ActionList.Add(New RemoveBarItemAction() With {.ItemName = "MenuItemCaptionLocation"})
        e.ActionList.Add(New RemoveBarItemAction() With {.ItemName = "MenuItemHideItem"})
        e.ActionList.Add(New RemoveBarItemAction() With {.ItemName = "MenuItemGroupItems"})
        If mvm IsNot Nothing Then
            Dim title As String
            Dim captionConfigured As Boolean
            captionConfigured = Not (If(_showingMenuForLayoutControlItem.Caption IsNot Nothing, _showingMenuForLayoutControlItem.Caption.ToString(), "") = mvm.MyDataFields(0).Title)
            title = My.Resources.MenuItemRestoreTitel & If(captionConfigured, " (""" & mvm.MyDataFields(0).Title & """)", "")

            Dim item As BarButtonItem
            item = New BarButtonItem() With {.Name = "MyItemRestoreTitel", .Content = title}
            item.IsEnabled = captionConfigured
            AddHandler item.ItemClick, AddressOf OnPanelContextMenu_RestoreLabelTitel_ItemClick
            e.ActionList.Add(item)
        End If
    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Raises the restyle event for the document panel that contains the item; nothing is raised
    ''' when there is none.
    ''' </summary>
    Private Sub ReStylePanelGroups(target As BaseLayoutItem)
        Dim docPanel As DocumentPanel = TryFindParentDocumentPanel(target)
        If docPanel IsNot Nothing Then
            RaiseEvent ReStyleDocumentPanelEvent(Me, docPanel)
        End If
    End Sub

    ''' <summary>
    ''' Climbs LogicalParent links until a DocumentPanel is found. It stops with Nothing when a
    ''' parent is missing or is not a BaseLayoutItem, because TryCast then ends the loop.
    ''' </summary>
    Private Function TryFindParentDocumentPanel(item As BaseLayoutItem) As DocumentPanel
        Dim result As DocumentPanel = Nothing
        While item IsNot Nothing
            If item.LogicalParent IsNot Nothing Then
                If TypeOf item.LogicalParent Is DocumentPanel Then
                    result = DirectCast(item.LogicalParent, DocumentPanel)
                    Exit While
                Else
                    item = TryCast(item.LogicalParent, BaseLayoutItem)
                End If
            Else
                item = Nothing
            End If
        End While
        Return result
    End Function
    ''' <summary>
    ''' The item is grouped before restyling, so the restyle event sees the new automatic group.
    ''' </summary>
    Private Sub MyDockLayoutManager_LayoutItemMoved(sender As Object, e As LayoutItemMovedEventArgs) Handles MyBase.LayoutItemMoved
        CreateAutoGroup(e.Item)
        ReStylePanelGroups(e.Item)
    End Sub

    Private Sub MyDockLayoutManager_LayoutItemRestored(sender As Object, e As LayoutItemRestoredEventArgs) Handles MyBase.LayoutItemRestored
        CreateAutoGroup(e.Item)
        ReStylePanelGroups(e.Item)
    End Sub

    ''' <summary>
    ''' The hidden item has already left its panel, so the panel of the currently active item is
    ''' restyled instead.
    ''' </summary>
    Private Sub MyDockLayoutManager_LayoutItemHidden(sender As Object, e As LayoutItemHiddenEventArgs) Handles MyBase.LayoutItemHidden
        ReStylePanelGroups(LayoutController.ActiveItem)
    End Sub

    ''' <summary>
    ''' Selecting a field during customization moves focus into the editor of its first data field;
    ''' fields without data fields are skipped.
    ''' </summary>
    Private Sub MyDockLayoutManager_LayoutItemSelectionChanging(sender As Object, e As LayoutItemSelectionChangingEventArgs) Handles MyBase.LayoutItemSelectionChanging
        If e.Item IsNot Nothing AndAlso e.Item.DataContext IsNot Nothing AndAlso TypeOf e.Item.DataContext Is DataEditField AndAlso DirectCast(e.Item.DataContext, DataEditField).MyDataFields.Count > 0 Then
            DirectCast(e.Item.DataContext, DataEditField).MyDataFields(0).SetFocus()
        End If
    End Sub

    ''' <summary>
    ''' HiddenItems is rebuilt in order of CustomizationCaption, compared under the current culture;
    ''' the captions are set in OnConfigModeStart.
    ''' </summary>
    Private Sub SortHiddenItems()
        Dim lc As List(Of BaseLayoutItem) = HiddenItems.ToList()
        lc.Sort(AddressOf Comparison)
        HiddenItems.Clear()
        For Each i As BaseLayoutItem In lc
            HiddenItems.Add(i)
        Next
    End Sub

    ''' <summary>
    ''' Reduces String.Compare results to -1, 0 or 1.
    ''' </summary>
    Private Function Comparison(x As BaseLayoutItem, y As BaseLayoutItem) As Integer
        Dim result As Integer = String.Compare(x.CustomizationCaption, y.CustomizationCaption, StringComparison.CurrentCulture)
        If result = 0 Then Return 0
        If result > 0 Then Return 1
        If result < 0 Then Return -1
    End Function

    ''' <summary>
    ''' A dropped field may be wrapped in an automatic group. An unnamed group with exactly two
    ''' items, one of them a group whose name ends in "_MainGroup" or "_DetailGroup", is dissolved
    ''' and the other item is moved into that group. Example: dropping field F next to
    ''' "P1_MainGroup" creates an unnamed group {F, P1_MainGroup}, which is ungrouped, and F is
    ''' moved to index 0 of P1_MainGroup.
    ''' </summary>
    Private Sub CreateAutoGroup(layoutItem As Object)
        Dim lc As LayoutControlItem = TryCast(layoutItem, LayoutControlItem)
        If lc IsNot Nothing Then
            CreateAutoGroupItem(lc)
        Else
            Dim g As LayoutGroup = TryCast(layoutItem, LayoutGroup)
            If g IsNot Nothing AndAlso String.IsNullOrEmpty(g.Name) Then
                Dim Ungrouped As Boolean = False
                If g.Items.Count = 2 Then
                    Dim item1 As BaseLayoutItem = g.Items(0)
                    Dim item2 As BaseLayoutItem = g.Items(1)
                    If item2.Name.EndsWith("_MainGroup", StringComparison.Ordinal) OrElse item2.Name.EndsWith("_DetailGroup", StringComparison.Ordinal) Then
                        If TypeOf item2 Is LayoutGroup Then
                            LayoutController.Ungroup(g)
                            ' Ungrouped is the result of Move, so when the move fails the code
                            ' falls back to auto grouping below.
                            Ungrouped = LayoutController.Move(item1, item2, MoveType.InsideGroup, 0)
                        End If
                    ElseIf item1.Name.EndsWith("_MainGroup", StringComparison.Ordinal) OrElse item1.Name.EndsWith("_DetailGroup", StringComparison.Ordinal) Then
                        If TypeOf item1 Is LayoutGroup Then
                            LayoutController.Ungroup(g)
                            Ungrouped = LayoutController.Move(item2, item1, MoveType.InsideGroup, DirectCast(item1, LayoutGroup).Items.Count)
                        End If
                    End If
                End If
                ' Otherwise only the first LayoutControlItem found in the group is wrapped.
                If Ungrouped = False Then
                    For Each c As BaseLayoutItem In g.Items
                        If TypeOf c Is LayoutControlItem Then
                            CreateAutoGroupItem(DirectCast(c, LayoutControlItem))
                            Exit Sub
                        End If
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A field is wrapped only when its parent is a group that is not an automatic group and whose
    ''' DataContext is a DataEditPageRow or a DataEditPage.
    ''' </summary>
    Private Sub CreateAutoGroupItem(item As LayoutControlItem)
        If TypeOf item.Parent Is LayoutGroup Then
            If Not DirectCast(item.Parent, LayoutGroup).Name.StartsWith("AutomaticGroup", StringComparison.Ordinal) Then
                If TypeOf DirectCast(item.Parent, LayoutGroup).DataContext Is DataEditPageRow OrElse TypeOf DirectCast(item.Parent, LayoutGroup).DataContext Is DataEditPage Then
                    Dim newGroup As LayoutGroup = Nothing
                    CreateAutoGroupItemCore(item, newGroup)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' newGroup stays Nothing when LayoutController.Group fails, and the event is then not raised.
    ''' On success the field's new parent gets a name built from "AutomaticGroup" that is unique
    ''' among the names of all visible and hidden items.
    ''' </summary>
    Public Sub CreateAutoGroupItemCore(item As LayoutControlItem, ByRef newGroup As LayoutGroup)
        newGroup = Nothing
        Dim items As LayoutControlItem() = {item}
        If LayoutController.Group(items) Then
            newGroup = item.Parent
            Dim existingNames As New List(Of String)
            Me.GetItems().ForEach(Sub(existingItem) existingNames.Add(existingItem.Name))
            HiddenItems.ForEach(Sub(existingItem) existingNames.Add(existingItem.Name))
            newGroup.Name = UniqueNameHelper.GetUniqueName("AutomaticGroup", existingNames, 1)
            RaiseEvent AfterAutomaticGroupCreatedEvent(Me, newGroup)
        End If
    End Sub

    ''' <summary>
    ''' Docking a group onto another group is always cancelled.
    ''' </summary>
    Private Sub MyDockLayoutManager_DockItemEndDocking(sender As Object, e As DockItemDockingEventArgs) Handles MyBase.DockItemEndDocking
        If TypeOf e.DockTarget Is LayoutGroup AndAlso TypeOf e.Item Is LayoutGroup Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' The first close request is cancelled and the panel fades from 1.0 to 0.5 over half a second.
    ''' When the storyboard completes it closes the panel through DockController, and this handler
    ''' runs again with an opacity below 0.9, so that close goes through.
    ''' </summary>
    Private Sub MyDockLayoutManager_DockOperationStarting(sender As Object, e As DockOperationStartingEventArgs) Handles MyBase.DockOperationStarting
        Dim p As LayoutPanel
        p = TryCast(e.Item, LayoutPanel)
        If p IsNot Nothing AndAlso e.DockOperation = DockOperation.Close Then
            If Not (p.Opacity < 0.9) Then
                DockOperationAnimation(p, 1.0, 0.5, 0.5, True)
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' After a restore, the panel is faded back from 0.5 to 1.0 once the dispatcher is idle.
    ''' </summary>
    Private Sub MyDockLayoutManager_DockOperationCompleted(sender As Object, e As DockOperationCompletedEventArgs) Handles MyBase.DockOperationCompleted
        Dim p As LayoutPanel
        p = TryCast(e.Item, LayoutPanel)
        If p IsNot Nothing AndAlso e.DockOperation = DockOperation.Restore Then
            Me.Dispatcher.BeginInvoke(New RestorePanelAnimDelegate(AddressOf RestorePanelAnim), Windows.Threading.DispatcherPriority.ApplicationIdle, p)
        End If
    End Sub

    Private Delegate Sub RestorePanelAnimDelegate(panel As LayoutPanel)
    Private Sub RestorePanelAnim(panel As LayoutPanel)
        DockOperationAnimation(panel, 0.5, 1.0, 0.5, False)
    End Sub

    ''' <summary>
    ''' The second argument is the duration in seconds. The storyboard holds the final opacity after
    ''' it ends, which is what lets the second close request pass the 0.9 check.
    ''' </summary>
    Private Sub DockOperationAnimation(panel As LayoutPanel, fromValue As Double, toValue As Double, second As Double, doClosePanel As Boolean)
        Dim sb As New Storyboard()
        If doClosePanel Then
            AddHandler sb.Completed, Sub(sender, e) DockController.Close(panel)
        End If
        Dim animation As New DoubleAnimation()
        animation.[From] = fromValue
        animation.[To] = toValue
        animation.Duration = New Duration(TimeSpan.FromSeconds(second))
        sb.Children.Add(animation)
        Storyboard.SetTarget(animation, panel)
        Storyboard.SetTargetProperty(animation, New PropertyPath(UIElement.OpacityProperty))
        panel.BeginStoryboard(sb)
    End Sub

    ''' <summary>
    ''' Both collections are copied with ToList because DoClearEmptyNewGroups can remove items while
    ''' they are being walked.
    ''' </summary>
    Public Sub ClearEmptyNewGroups()
        For Each item As BaseLayoutItem In Me.GetItems().ToList()
            DoClearEmptyNewGroups(item, False)
        Next
        If HiddenItems IsNot Nothing Then
            For Each item As BaseLayoutItem In HiddenItems.ToList()
                DoClearEmptyNewGroups(item, True)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Applies to groups whose names start with "AutomaticGroup" or "dockItem". Such groups are
    ''' always taken out of HiddenItems and are removed from their parent only when they are empty;
    ''' visible groups that still have children are kept.
    ''' </summary>
    Private Sub DoClearEmptyNewGroups(item As BaseLayoutItem, isHidden As Boolean)
        If TypeOf item Is LayoutGroup Then
            Dim g As LayoutGroup = DirectCast(item, LayoutGroup)
            If g.Name.StartsWith("AutomaticGroup", StringComparison.Ordinal) Or g.Name.StartsWith("dockItem", StringComparison.Ordinal) Then
                If isHidden Then
                    HiddenItems.Remove(item)
                End If
                If g.GetChildrenCount = 0 AndAlso item.Parent IsNot Nothing Then
                    item.Parent.Remove(item)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Activates the first open panel of the page.
    ''' </summary>
    Public Sub TryActivatePagePanel(page As DataEditPage)
        Dim panel As DocumentPanel = TryGetPanelsEnumerable(page).FirstOrDefault()
        LayoutController.Activate(panel)
    End Sub

    ''' <summary>
    ''' Every open panel of the page that has no DataEditField item and no top-level label gets a
    ''' closable LabelItem. During configuration mode this label marks the panel as a place where
    ''' hidden items can be dropped.
    ''' </summary>
    Public Sub AddLabelMoveHiddenItemsHere(page As DataEditPage)
        If page Is Nothing Then Exit Sub
        For Each panel As DocumentPanel In TryGetPanelsEnumerable(page)
            Dim lcList As New List(Of LayoutControlItem)()
            Dim llList As New List(Of LabelItem)()
            IterateThroughGroupItems(panel.Layout.Items, lcList, llList)
            If lcList.Count = 0 AndAlso llList.Count = 0 Then
                Dim item As LabelItem
                item = New LabelItem() With {.AllowClose = True, .Caption = My.Resources.ZiehenAusgeblendeteElementeInBereich}
                panel.Layout.Items.Add(item)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Items are hidden first, while the panels still exist, and closed panels are included so that
    ''' none of the page's panels are left behind.
    ''' </summary>
    Public Sub RemovePagePanels(page As DataEditPage, moveAssosiatedSubFieldsToHiddenCollection As Boolean)
        If page Is Nothing Then Exit Sub
        If moveAssosiatedSubFieldsToHiddenCollection Then
            MoveAllItemsToHiddenCollection(page)
        End If
        For Each panel As DocumentPanel In TryGetPanels(page, True)
            panel.AllowClose = True
            DockController.RemovePanel(panel)
        Next
    End Sub

#Region "Keys"
    ''' <summary>
    ''' Ctrl+Tab and Shift+Ctrl+Tab cycle through the visible tabs of the main edit group. The key
    ''' is marked handled even when no tab is switched, so the default handling never sees it.
    ''' </summary>
    Private Sub MyDockLayoutManager_PreviewKeyDown(sender As Object, e As KeyEventArgs) Handles Me.PreviewKeyDown
        If Tools.UIHelper.IsCtrlTabPressed(e) Then
            Dim item As BaseLayoutItem = Nothing
            If GetActiveItem(item) = True Then
                Dim index As Integer = LayoutMainEditGroup.Items.IndexOf(item)
                index = GetNextDocumentPanelIndex(index)
                If index <> -1 Then
                    Me.DockController.Activate(LayoutMainEditGroup.Items(index), True)
                End If
            End If
            e.Handled = True
        End If
        If Tools.UIHelper.IsShiftCtrlTabPressed(e) Then
            Dim item As BaseLayoutItem = Nothing
            If GetActiveItem(item) Then
                Dim index As Integer = LayoutMainEditGroup.Items.IndexOf(item)
                index = GetPrevDocumentPanelIndex(index)
                If index <> -1 Then
                    Me.DockController.Activate(LayoutMainEditGroup.Items(index), True)
                End If
            End If
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the main edit group has an active item and DataContext is a
    ''' DataEditPartViewModel.
    ''' </summary>
    Private Function GetActiveItem(ByRef activeItem As BaseLayoutItem) As Boolean
        Dim result As Boolean = False
        activeItem = LayoutMainEditGroup.Items.FirstOrDefault(Function(i As BaseLayoutItem) i.IsActive)
        If activeItem IsNot Nothing AndAlso Me.DataContext IsNot Nothing AndAlso TypeOf Me.DataContext Is DataEditPartViewModel Then
            result = True
        End If
        Return result
    End Function

    ''' <summary>
    ''' Wraps around and skips tabs that are not visible. If no other tab is visible, the loop ends
    ''' back at currentIndex. An index of -1 is returned unchanged, so the caller does nothing.
    ''' Example: with four tabs, the current one at 2 and tab 3 hidden, the result is 0.
    ''' </summary>
    Private Function GetNextDocumentPanelIndex(currentIndex As Integer) As Integer
        Dim index As Integer = currentIndex
        If currentIndex >= 0 Then
            Dim len As Integer = LayoutMainEditGroup.Items.Count

            Do
                index += 1
                If index >= len Then
                    index = 0
                End If
            Loop While LayoutMainEditGroup.Items(index).Visibility <> Visibility.Visible AndAlso index <> currentIndex
        End If
        Return index
    End Function

    ''' <summary>
    ''' The mirror of GetNextDocumentPanelIndex. Example: with three visible tabs and current index
    ''' 0, the result wraps to 2.
    ''' </summary>
    Private Function GetPrevDocumentPanelIndex(currentIndex As Integer) As Integer
        Dim index As Integer = currentIndex
        If currentIndex >= 0 Then
            Dim len As Integer = LayoutMainEditGroup.Items.Count

            Do
                index -= 1
                If index < 0 Then
                    index = len - 1
                End If
            Loop While LayoutMainEditGroup.Items(index).Visibility <> Visibility.Visible AndAlso index <> currentIndex
        End If
        Return index
    End Function

#End Region

End Class
End Namespace
