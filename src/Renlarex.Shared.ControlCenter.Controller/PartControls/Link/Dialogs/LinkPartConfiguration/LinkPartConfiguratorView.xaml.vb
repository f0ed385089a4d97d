Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports System.Windows.Input
Imports System.Windows.Media
Imports Renlarex.Shared.ControlCenter.Controller.Tools
Imports Renlarex.Shared.ControlCenter.Controller.ControlCenter
Imports Renlarex.Shared.ControlCenter.Controller.Shared.LightBox

Namespace PartControls.Link.Dialogs.LinkPartConfiguration
    Partial Friend Class LinkPartConfiguratorView
        Implements ILightboxContent

        Public Sub New()
            ' The theme call runs before InitializeComponent, so whatever it places on the control
            ' is already there when the XAML content is built.
            Global.Renlarex.Shared.ControlCenter.Theme.SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)
            InitializeComponent()
            ' The metadata list is the initial source; this must match the source list that the
            ' XAML shows at start, or AddLink and the drop handler would read the wrong control.
            _selectedLinksView = MetadataLinksView
            NewGroupNameInput.Focusable = True
        End Sub

        Public Property Model() As LinkPartConfiguratorViewModel
            Get
                Return _viewModel
            End Get
            Set(value As LinkPartConfiguratorViewModel)
                ' Setting DataContext is what makes the XAML bindings resolve against the new view
                ' model.
                _viewModel = value
                DataContext = _viewModel
                ' GetDefaultView returns the view shared by every control bound directly to this
                ' collection, so the grouping set here shows in all of them.
                Dim view = CollectionViewSource.GetDefaultView(_viewModel.AvailableCCPartsList)
                If view IsNot Nothing Then
                    ' The Count checks keep a second assignment of Model from adding duplicate
                    ' group and sort descriptions to the same view.
                    If view.GroupDescriptions.Count = 0 Then view.GroupDescriptions.Add(New PropertyGroupDescription("GroupTitle"))
                    If view.SortDescriptions.Count = 0 Then
                        view.SortDescriptions.Add(New SortDescription("GroupTitle", ListSortDirection.Ascending))
                        view.SortDescriptions.Add(New SortDescription("PartTitle", ListSortDirection.Ascending))
                    End If
                End If
            End Set
        End Property

        Private Sub UserControl_Loaded(sender As Object, e As RoutedEventArgs)
            ' Grouping runs here rather than in the constructor because Model, and with it
            ' _viewModel, is only set after construction.
            GroupAndSortAvailableLinks()
            GroupAndSortSelectedLinks(False)

            ' Preselecting the first selected link lets the group and move commands, which need a
            ' SelectedItem, work right away.
            If (SelectedLinksList.Items.Count > 0) Then
                SelectedLinksList.SelectedIndex = 0
            End If

            ' ActualWidth is zero before layout, so the header margin can only be computed once
            ' the control has loaded.
            SetDialogHeaderMargin()
            LinkPartTitleInput.Focus()
        End Sub

        Private Sub SetDialogHeaderMargin()
            ' Places the title input just right of the filter tab header; for example a tab 120
            ' wide gives a left margin of 126.
            LinkPartTitleInput.Margin = New Thickness(Me.LinksFilterTab.ActualWidth + 6, 5, 0, 0)
        End Sub

        Private Sub TextBox_GotFocus(sender As Object, e As RoutedEventArgs)
            Dim textBox As TextBox = CType(sender, TextBox)
            ' Selecting all text on focus lets the user overwrite the whole value by typing.
            textBox.SelectAll()
        End Sub

#Region "event handlers available links"

        Private Sub AvailableLinksList_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
            AddLink()
            ' The refresh makes the list pick up new Position and GroupTitle values that the view
            ' model sets on existing items.
            RefreshSelectedLinksListView()
        End Sub

        Private Sub ManagementCenterLinks_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
            Dim treeViewItem = DirectCast(sender, TreeViewItem)
            ' Only leaf nodes are links; double-clicking a branch node leaves the tree's own
            ' expand and collapse handling alone.
            Dim isLeaf = Not treeViewItem.HasItems

            If isLeaf Then
                AddLink()
                RefreshSelectedLinksListView()
                ' MouseDoubleClick bubbles up through the ancestor TreeViewItems, so marking it
                ' handled stops the parents from receiving the same click.
                e.Handled = True
            End If
        End Sub


        Private Sub ShowManagementCenterButton_Click(sender As Object, e As RoutedEventArgs)
            HandleShowManagementCenterClick()
        End Sub

        Private Sub ShowAvailableLinksListButton_Click(sender As Object, e As RoutedEventArgs)
            HandleShowAvailableLinksListClick()
        End Sub

        Public Sub NewGroupAdd()
            ' A new group is always created together with the currently selected link; with
            ' nothing selected the panel stays open and nothing happens.
            If SelectedLinksList.SelectedItem IsNot Nothing Then
                _viewModel.AddGroup(NewGroupNameInput.Text, CType(SelectedLinksList.SelectedItem, LinkInfoItem))
                HideGroupInputPanel()
                RefreshSelectedLinksListView()
            End If
        End Sub

        Private Sub MenuItemRenameGroup_Click(sender As Object, e As RoutedEventArgs)
            Dim menuItem = DirectCast(sender, MenuItem)
            Dim viewGroup As CollectionViewGroup
            ' The menu item inherits the group's CollectionViewGroup as its DataContext; the
            ' default group has an empty name and is never renamed or deleted.
            If (menuItem.DataContext IsNot Nothing) Then
                viewGroup = CType(menuItem.DataContext, CollectionViewGroup)

                If (Not String.IsNullOrEmpty(viewGroup.Name)) Then
                    EditGroupName(viewGroup.Name)
                End If
            End If
        End Sub

        Private Sub MenuItemDeleteGroup_Click(sender As Object, e As RoutedEventArgs)
            Dim menuItem = DirectCast(sender, MenuItem)
            Dim viewGroup As CollectionViewGroup
            If (menuItem.DataContext IsNot Nothing) Then
                viewGroup = CType(menuItem.DataContext, CollectionViewGroup)

                If (Not String.IsNullOrEmpty(viewGroup.Name)) Then
                    DeleteGroup(viewGroup.Name)
                End If
            End If
        End Sub

        Private Sub DeleteGroup(groupName As String)
            _viewModel.DeleteGroup(groupName)
            ' Grouping is applied again because deleting a group changes GroupTitle on the links
            ' it held.
            GroupAndSortSelectedLinks(False)
            RefreshSelectedLinksListView()
        End Sub

        Private Sub LinkListTabControl_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
            ' SelectionChanged bubbles from the lists and combo boxes inside the tabs too, so only
            ' events raised by the TabControl itself switch the source.
            If TypeOf e.Source Is TabControl Then
                Dim listView = CType(e.Source, TabControl)
                Dim currentTab = CType(listView.SelectedItem, TabItem)
                ' Each tab sets _selectedLinksView first, because AddLink, IsLinkSelected and the
                ' drop handler branch on it.
                Select Case currentTab.Name
                    Case "GroupedLinksButton"
                        _selectedLinksView = MetadataLinksView
                        HandleShowAvailableLinksListClick()
                    Case "ManagementLinksButton"
                        _selectedLinksView = ManagementCenterLinksView
                        HandleShowManagementCenterClick()
                    Case "ControlCenterLinksButton"
                        _selectedLinksView = ControlCenterLinksView
                        HandleShowControlCenterClick()
                    Case Else
                End Select
            End If
        End Sub

        Private Sub LinkConfigurationTabControl_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
            If TypeOf e.Source Is TabControl Then
                Dim listView = CType(e.Source, TabControl)
                Dim currentTab = CType(listView.SelectedItem, TabItem)
                ' Tab names are matched as literal strings, so renaming a TabItem in XAML without
                ' changing this Select silently disables its handler.
                Select Case currentTab.Name
                    Case "LinksSelectionTab"
                        HandleLinkSelectorClick()
                    Case "LinksConfigurationTab"
                        HandleLinkConfigurationClick()
                    Case "LinksFilterTab"
                        HandleLinkFilterConfigurationClick()
                    Case "LinksTrafficLightTab"
                        HandleLinkTrafficLightConfigurationClick()
                    Case Else
                End Select
            End If
        End Sub

        Private Sub GroupNameInput_LostFocus(sender As Object, e As RoutedEventArgs)
            Dim textBox = CType(sender, TextBox)
            ' Tag holds the group name as it was when editing started, which SaveGroupName needs
            ' to find the expander again.
            SaveGroupName(textBox.Tag)
        End Sub


        Private Sub GroupAndSortSelectedLinks(saveSelectedLinkInfo As Boolean)
            If (_viewModel Is Nothing) Then Exit Sub

            ' Every list bound to SelectedLinksList shares this default view, so its grouping,
            ' sort and filter apply in all four configuration tabs.
            GroupAndSortLinks(CollectionViewSource.GetDefaultView(_viewModel.SelectedLinksList), saveSelectedLinkInfo)
        End Sub


        Private Sub GroupAndSortAvailableLinks()
            If (_viewModel Is Nothing) Then Exit Sub

            Const groupTitlePropertyName = "GroupTitle"
            Const groupLinkTitle = "Title"

            Dim view = CollectionViewSource.GetDefaultView(_viewModel.AvailableLinksList)
            ' Clearing before adding keeps this idempotent across repeated Loaded events, unlike
            ' the Count check in the Model setter.
            If view.GroupDescriptions.Count > 0 Then view.GroupDescriptions.Clear()
            view.GroupDescriptions.Add(New PropertyGroupDescription(groupTitlePropertyName))
            If view.SortDescriptions.Count > 0 Then view.SortDescriptions.Clear()
            view.SortDescriptions.Add(New SortDescription(groupTitlePropertyName, ListSortDirection.Ascending))
            view.SortDescriptions.Add(New SortDescription(groupLinkTitle, ListSortDirection.Ascending))
        End Sub

        Private Sub GroupAndSortLinks(view As ICollectionView, saveSelectedLinkInfo As Boolean)
            Const groupTitlePropertyName = "GroupTitle"
            Const sortPropertyName = "Position"
            If view.GroupDescriptions.Count > 0 Then view.GroupDescriptions.Clear()
            view.GroupDescriptions.Add(New PropertyGroupDescription(groupTitlePropertyName))
            If view.SortDescriptions.Count > 0 Then view.SortDescriptions.Clear()
            view.SortDescriptions.Add(New SortDescription(groupTitlePropertyName, ListSortDirection.Ascending))
            ' Sorting by GroupTitle and then Position gives user-defined order inside each group:
            ' items (B,0), (A,2), (A,1) appear as A1, A2, B0.
            view.SortDescriptions.Add(New SortDescription(sortPropertyName, ListSortDirection.Ascending))
        End Sub

        ''' <summary>
        ''' Stores the current item of each of the four lists before a filter or regrouping change
        ''' on the shared view can clear their selections; a list with nothing selected keeps its
        ''' earlier memo.
        ''' </summary>
        Private Sub SaveSelections()
            If (Me.SelectedLinksList.SelectedIndex <> -1) Then
                _selectedSelectedLinkMemo = DirectCast(SelectedLinksList.SelectedItem, LinkInfoItem)
            End If

            If (ConfigurationLinksList.SelectedIndex <> -1) Then
                _selectedConfigurationLinkMemo = DirectCast(ConfigurationLinksList.SelectedItem, LinkInfoItem)
            End If

            If (FilterLinksList.SelectedIndex <> -1) Then
                _selectedFilterLinkMemo = DirectCast(FilterLinksList.SelectedItem, LinkInfoItem)
            End If

            If (TrafficLightLinksList.SelectedIndex <> -1) Then
                _selectedTrafficLightLinkMemo = DirectCast(TrafficLightLinksList.SelectedItem, LinkInfoItem)
            End If
        End Sub

#End Region

#Region "public methods"

        ''' <summary>
        ''' Returns True only when a source item is selected and the view model hands back a new
        ''' link; the new link then becomes the selected item so the user sees where it landed.
        ''' </summary>
        Public Function AddLink() As Boolean
            Dim success As Boolean

            If IsLinkSelected() Then
                Dim link As LinkInfoItem
                link = Nothing
                ' The active source decides both the control read and the view-model method; tree
                ' and control-center links go into the group with an empty name.
                If _selectedLinksView = MetadataLinksView Then
                    link = _viewModel.AddLink(CType(AvailableLinksList.SelectedItem, LinkInfoItem))
                ElseIf _selectedLinksView = ManagementCenterLinksView Then
                    link = _viewModel.AddTreeLink(CType(ManagementCenterLinks.SelectedItem, LinkTreeInfoItem), "")
                ElseIf _selectedLinksView = ControlCenterLinksView Then
                    link = _viewModel.AddControlCenterLink(CType(ControlCenterLinks.SelectedItem, PartInfoItem), "")
                End If
                success = link IsNot Nothing
                ' Grouping is applied before setting SelectedItem, because reapplying it
                ' afterwards could drop the selection again.
                GroupAndSortSelectedLinks(False)
                If link IsNot Nothing Then
                    SelectedLinksList.SelectedItem = link
                End If
            End If
            Return success
        End Function

        private Function IsLinkSelected() As Boolean
            Dim selectedSome = false
            ' Checks only the control that belongs to the active source, so a leftover selection
            ' in a hidden source never counts.
            If _selectedLinksView = MetadataLinksView And AvailableLinksList.SelectedItem IsNot Nothing Then
                selectedSome = True
            ElseIf _selectedLinksView = ManagementCenterLinksView And ManagementCenterLinks.SelectedItem IsNot Nothing Then
                selectedSome = True
            ElseIf _selectedLinksView = ControlCenterLinksView And ControlCenterLinks.SelectedItem IsNot Nothing Then
                selectedSome = True
            End If
            return selectedSome
        End function

        Public Sub AddGroup()
            ' The input is cleared so each new group starts from an empty name.
            NewGroupNameInput.Text = ""
            ShowGroupInputPanel()
        End Sub

        Private Sub HandleShowControlCenterClick()
            If (_viewModel Is Nothing) Then Exit Sub

            ' Exactly one source control is visible at a time; the three Show handlers differ only
            ' in which one is made Visible.
            AvailableLinksList.Visibility = System.Windows.Visibility.Collapsed
            ManagementCenterLinks.Visibility = System.Windows.Visibility.Collapsed
            ControlCenterLinks.Visibility = System.Windows.Visibility.Visible
            ' SelectedLink is also set by AvailableLinksList_SelectionChanged, so it is cleared
            ' here to drop the item left from the previous source.
            _viewModel.SelectedLink = Nothing
        End Sub

        Private Sub HandleShowManagementCenterClick()
            If (_viewModel Is Nothing) Then Exit Sub

            AvailableLinksList.Visibility = System.Windows.Visibility.Collapsed
            ControlCenterLinks.Visibility = System.Windows.Visibility.Collapsed
            ManagementCenterLinks.Visibility = System.Windows.Visibility.Visible
            _viewModel.SelectedLink = Nothing
        End Sub

        Private Sub HandleShowAvailableLinksListClick()
            If (_viewModel Is Nothing) Then Exit Sub

            AvailableLinksList.Visibility = System.Windows.Visibility.Visible
            ManagementCenterLinks.Visibility = System.Windows.Visibility.Collapsed
            ControlCenterLinks.Visibility = System.Windows.Visibility.Collapsed
            _viewModel.SelectedLink = Nothing
        End Sub


        Private Sub HandleLinkSelectorClick()
            If (_viewModel Is Nothing) Then Exit Sub


            Dim view = CollectionViewSource.GetDefaultView(_viewModel.SelectedLinksList)
            ' The selection tab shows every selected link, so any filter left by the filter or
            ' traffic-light tab is removed.
            If (view.CanFilter) Then view.Filter = Nothing
            SelectedLinksList.SelectedItem = _selectedSelectedLinkMemo
        End Sub


        Private Sub HandleLinkConfigurationClick()
            If (_viewModel Is Nothing) Then Exit Sub

            SaveSelections()
            Dim view = CollectionViewSource.GetDefaultView(_viewModel.SelectedLinksList)
            ' Clearing the filter here matters because a switch from the filter tab would
            ' otherwise leave only links with filter fields visible.
            If (view.CanFilter) Then view.Filter = Nothing
            ' SaveSelections must run before this, since regrouping and refiltering the shared
            ' view can reset the selections it records.
            GroupAndSortSelectedLinks(True)
            ConfigurationLinksList.SelectedItem = _selectedConfigurationLinkMemo
        End Sub


        Private Sub HandleLinkFilterConfigurationClick()
            If (_viewModel Is Nothing) Then Exit Sub

            SaveSelections()
            Dim view = CollectionViewSource.GetDefaultView(_viewModel.SelectedLinksList)

            ' The filter predicate is placed on the shared view, so while this tab is active every
            ' list bound to SelectedLinksList shows only links with filter fields.
            If (view.CanFilter) Then view.Filter = AddressOf IsFilterLink
            GroupAndSortSelectedLinks(True)
            FilterLinksList.SelectedItem = _selectedFilterLinkMemo
        End Sub

        Private Sub HandleLinkTrafficLightConfigurationClick()
            If (_viewModel Is Nothing) Then Exit Sub

            SaveSelections()
            Dim view = CollectionViewSource.GetDefaultView(_viewModel.SelectedLinksList)

            ' Same as the filter tab, but keeps only links that have traffic-light settings.
            If (view.CanFilter) Then view.Filter = AddressOf IsTrafficLightLink
            GroupAndSortSelectedLinks(True)
            TrafficLightLinksList.SelectedItem = _selectedTrafficLightLinkMemo
        End Sub


        ''' <summary>
        ''' Filter predicate for the shared view; it receives each raw item and assumes every item
        ''' is a LinkInfoItem.
        ''' </summary>
        Private Function IsFilterLink(link As Object) As Boolean
            Dim success = False
            Dim item As LinkInfoItem
            item = CType(link, LinkInfoItem)
            If item.HasFilterFields Then
                success = True
            End If
            Return success
        End Function


        ''' <summary>
        ''' Filter predicate for the traffic-light tab, used the same way as IsFilterLink.
        ''' </summary>
        Private Function IsTrafficLightLink(link As Object) As Boolean
            Dim success = False
            Dim item As LinkInfoItem
            item = CType(link, LinkInfoItem)
            If item.HasTrafficLightSettings Then
                success = True
            End If
            Return success
        End Function


        Public Sub HideGroupInputPanel()
            AddGroupInputPanel.Visibility = System.Windows.Visibility.Collapsed
        End Sub

        Public Sub ShowGroupInputPanel()
            AddGroupInputPanel.Visibility = System.Windows.Visibility.Visible
        End Sub

        Public Sub MoveLinkUp()
            If (SelectedLinksList.SelectedItem Is Nothing) Then Exit Sub

            ' The view model changes Position; the list order only follows after the sort is
            ' applied again and the view refreshed.
            _viewModel.MoveLinkUp(CType(SelectedLinksList.SelectedItem, LinkInfoItem))
            GroupAndSortSelectedLinks(False)
            RefreshSelectedLinksListView()
        End Sub


        Public Sub MoveLinkDown()
            If (SelectedLinksList.SelectedItem Is Nothing) Then Exit Sub

            _viewModel.MoveLinkDown(CType(SelectedLinksList.SelectedItem, LinkInfoItem))
            GroupAndSortSelectedLinks(False)
            RefreshSelectedLinksListView()
        End Sub

        Public Sub RefreshSelectedLinksListView()
            ' Refresh re-runs filter, grouping and sort on the shared view, which is needed when
            ' item properties change without the collection changing.
            Dim view = CollectionViewSource.GetDefaultView(_viewModel.SelectedLinksList)
            view.Refresh()
        End Sub

#End Region

#Region "private methods"


        Private Sub EditGroupName(groupName As String)
            Dim groupNameInput As TextBox
            Dim groupNameLabel As TextBlock

            Dim expander = FindExpander(groupName)


            ' Label and input are looked up by name inside the group's expander template rather
            ' than held in fields, since one pair exists per group.
            groupNameLabel = UIHelper.FindVisualChildByName(Of TextBlock)(expander, "GroupNameLabel")
            groupNameInput = UIHelper.FindVisualChildByName(Of TextBox)(expander, "GroupNameInput")
            groupNameInput.Text = groupNameLabel.Text
            ' The original name is kept in Tag because the label text is compared and the expander
            ' searched by this name when the edit ends.
            groupNameInput.Tag = groupNameLabel.Text
            groupNameLabel.Visibility = System.Windows.Visibility.Collapsed
            groupNameInput.Visibility = System.Windows.Visibility.Visible
            ' Focus matters: losing it later is one of the two ways the rename is committed, the
            ' other being Enter.
            groupNameInput.Focus()
        End Sub


        Private Function FindExpander(groupName As String) As Expander
            Dim listExpander As Expander
            ' Every group expander shares the name myExpander and carries its group name in Tag;
            ' the first expander whose Tag equals groupName is returned.
            Dim allExpander = UIHelper.FindAllVisualChildsByName(Of Expander)(Me, "myExpander")
            Dim searchResults = From e In allExpander Where Object.Equals(e.Tag, groupName)
            listExpander = searchResults(0)
            Return listExpander
        End Function


        Private Sub SaveGroupName(oldGroupName As String)
            Dim expander = FindExpander(oldGroupName)
            Dim groupNameInput As TextBox
            Dim groupNameLabel As TextBlock
            If expander IsNot Nothing Then
                groupNameLabel = UIHelper.FindVisualChildByName(Of TextBlock)(expander, "GroupNameLabel")
                groupNameInput = UIHelper.FindVisualChildByName(Of TextBox)(expander, "GroupNameInput")
                If groupNameLabel IsNot Nothing AndAlso groupNameInput IsNot Nothing Then
                    ' Both names are trimmed, so a rename that only adds or removes spaces around
                    ' the name is not sent to the view model.
                    Dim oldName = groupNameLabel.Text.Trim
                    Dim newName = groupNameInput.Text.Trim
                    If Not String.Equals(oldName, newName) Then
                        _viewModel.ChangeGroupName(oldName, newName)
                        GroupAndSortSelectedLinks(False)
                        RefreshSelectedLinksListView()
                    End If
                    ' The label comes back whether or not the name changed, which ends edit mode
                    ' in both cases.
                    groupNameLabel.Visibility = System.Windows.Visibility.Visible
                    groupNameInput.Visibility = System.Windows.Visibility.Collapsed
                End If
            End If
        End Sub

        Private Sub AvailableLinksList_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
            Dim link As LinkInfoItem
            link = CType(AvailableLinksList.SelectedItem, LinkInfoItem)
            ' Keeps the view model's SelectedLink in step with the metadata source list; Nothing
            ' is passed through when the selection is cleared.
            _viewModel.SelectedLink = link
        End Sub


        Public Sub ResetAllFilters()
            Dim oLink As LinkInfoItem
            oLink = CType(SelectedLinksList.SelectedItem, LinkInfoItem)
            ' Works on whichever selected link is current, which may be Nothing.
            _viewModel.DeactivateAllFilters(oLink)
        End Sub

        Public Sub SelectConfigurationTab()
            Dim selectedTab = CType(Me.LinkConfigurationTabControl.SelectedItem, TabItem)
            ' Tabs are told apart by Tag here, while the SelectionChanged handler uses Name;
            ' changing the selected tab raises that handler, which applies the matching filter.
            If Not Object.Equals(selectedTab.Tag, "ConfigurationTab") Then
                Me.LinkConfigurationTabControl.SelectedItem = LinksConfigurationTab
            End If
        End Sub

        Public Sub SelectFilterTab()
            Dim selectedTab = CType(Me.LinkConfigurationTabControl.SelectedItem, TabItem)
            If Not Object.Equals(selectedTab.Tag, "FilterTab") Then
                Me.LinkConfigurationTabControl.SelectedItem = LinksFilterTab
            End If
        End Sub

        Public Sub SelectTrafficLightTab()
            Dim selectedTab = CType(Me.LinkConfigurationTabControl.SelectedItem, TabItem)
            If Not Object.Equals(selectedTab.Tag, "TrafficLightTab") Then
                Me.LinkConfigurationTabControl.SelectedItem = LinksTrafficLightTab
            End If
        End Sub


        Private Sub ContextMenu_Opened(sender As Object, e As RoutedEventArgs)
            Dim cm As ContextMenu = CType(e.Source, ContextMenu)
            ' Each menu item is checked as the menu opens, since its DataContext, the group, is
            ' only known at that point.
            For Each miCurItem As MenuItem In cm.Items
                AdjustGroupMenuItemState(miCurItem)
            Next
        End Sub


        Private Sub AdjustGroupMenuItemState(currentMenuItem As MenuItem)
            If (currentMenuItem.DataContext IsNot Nothing) Then
                Dim viewGroup = CType(currentMenuItem.DataContext, CollectionViewGroup)
                If (IsDefaultGroup(viewGroup)) Then
                    ' Items for the default group are disabled; this handler only ever disables,
                    ' it does not set IsEnabled back to True.
                    currentMenuItem.IsEnabled = False
                End If
            End If
        End Sub


        Private Function IsDefaultGroup(viewGroup As CollectionViewGroup) As Boolean
            ' The default group holds links without a group title, so its name is empty or
            ' Nothing.
            Return (String.IsNullOrEmpty(viewGroup.Name))
        End Function

        Private Sub GroupNameInput_KeyDown(sender As Object, e As KeyEventArgs)
            If (e.Key = Key.Enter) Then
                ' Handled stops Enter from reaching the dialog, where it could trigger other key
                ' handling.
                e.Handled = True
                Dim textBox = CType(sender, TextBox)
                SaveGroupName(textBox.Tag)
            End If
        End Sub

        Private Sub NewGroupNameInput_KeyDown(sender As Object, e As KeyEventArgs)
            Select Case e.Key
                Case Key.Enter
                    ' Enter confirms and Escape cancels; both are marked handled so the dialog's
                    ' own key handling does not also react.
                    e.Handled = True
                    NewGroupAdd()
                Case Key.Escape
                    e.Handled = True
                    HideGroupInputPanel()
            End Select
        End Sub

#End Region

#Region "drag&drop events"
        ''' <summary>
        ''' Mouse-down position in root coordinates, used to tell a click from the start of a drag.
        ''' </summary>
        Private _startPoint As Point
        Private _IsDragging As Boolean = False

        Private Sub ListView_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
            ' GetPosition(Nothing) measures against the root element, the same reference
            ' AvailableLinksList_MouseMove uses.
            _startPoint = e.GetPosition(Nothing)
        End Sub

        Private Sub AvailableLinksList_MouseMove(sender As Object, e As MouseEventArgs)
            If e.LeftButton = MouseButtonState.Pressed OrElse e.RightButton = MouseButtonState.Pressed AndAlso Not _IsDragging Then
                Dim mpos = e.GetPosition(Nothing)

                ' A drag starts only after the pointer moves beyond the system drag threshold on
                ' either axis; with a threshold of 4, going from (10,10) to (15,11) starts it
                ' because 5 > 4.
                If Math.Abs(mpos.X - _startPoint.X) > SystemParameters.MinimumHorizontalDragDistance OrElse
                   Math.Abs(mpos.Y - _startPoint.Y) > SystemParameters.MinimumVerticalDragDistance Then

                    StartDrag(sender, e)
                End If
            End If
        End Sub

        Private Sub StartDrag(sender As Object, e As MouseEventArgs)
            _IsDragging = True
            ' The hit test uses coordinates relative to the sender, because InputHitTest expects
            ' the element's own coordinate space.
            Dim clickedObject = CType((CType(sender, UIElement)).InputHitTest(e.GetPosition(CType(sender, UIElement))), DependencyObject)
            If clickedObject IsNot Nothing Then
                If TypeOf clickedObject Is TextBlock Then
                    ' A TextBlock hit drags its DataContext, the bound item, which is the type the
                    ' drop handler reads back from the payload.
                    DragDrop.DoDragDrop(Parent, DirectCast(clickedObject, TextBlock).DataContext, DragDropEffects.All)

                ElseIf TypeOf clickedObject Is Microsoft.Windows.Themes.ScrollChrome Then
                Else
                    ' Falls back to the element itself when it has no DataContext, so the payload
                    ' may not be a link item at all.
                    Dim dragData As Object = clickedObject
                    Dim hitElement = TryCast(clickedObject, FrameworkElement)
                    If hitElement IsNot Nothing AndAlso hitElement.DataContext IsNot Nothing Then dragData = hitElement.DataContext
                    DragDrop.DoDragDrop(Parent, dragData, DragDropEffects.All)
                End If
            End If
            ' DoDragDrop blocks until the drop finishes, so the flag is reset only after the whole
            ' operation.
            _IsDragging = False
        End Sub


        Private Sub SelectedLinksList_Drop(sender As Object, e As DragEventArgs)
            Dim addLink As LinkInfoItem
            Dim dropGroup As CollectionViewGroup
            Dim groupName As String
            addLink = Nothing
            ' Finds the group under the drop point; dropping outside any group header gives
            ' Nothing and so an empty group name.
            dropGroup = CType(GetObjectAtPoint(Of GroupItem)(CType(sender, System.Windows.Controls.ItemsControl), e.GetPosition(CType(sender, UIElement))), CollectionViewGroup)
            groupName = CStr(If(dropGroup IsNot Nothing, dropGroup.Name, ""))
            ' The payload type requested depends on the active source tab; GetData returns Nothing
            ' when the data holds no object of that type.
            If _selectedLinksView = MetadataLinksView Then
                addLink = _viewModel.AddLinkToGroup(CType(e.Data.GetData(GetType(LinkInfoItem)), LinkInfoItem), groupName)
            ElseIf _selectedLinksView = ManagementCenterLinksView Then
                addLink = _viewModel.AddTreeLink(CType(e.Data.GetData(GetType(LinkTreeInfoItem)), LinkTreeInfoItem), groupName)
            ElseIf _selectedLinksView = ControlCenterLinksView Then
                addLink = _viewModel.AddControlCenterLink(CType(e.Data.GetData(GetType(PartInfoItem)), PartInfoItem), groupName)
            End If
            ' The new link is selected only after grouping is applied, the same order AddLink
            ' uses.
            GroupAndSortSelectedLinks(False)
            If (addLink IsNot Nothing) Then
                SelectedLinksList.SelectedItem = addLink
            End If
        End Sub


        ''' <summary>
        ''' Maps a point to the data item whose container of the given type lies under it; with
        ''' GroupItem as container type this yields the CollectionViewGroup.
        ''' </summary>
        Public Shared Function GetObjectAtPoint(Of ItemContainer As DependencyObject)(
                control As System.Windows.Controls.ItemsControl, p As Point) As Object
            Dim Container As ItemContainer = GetContainerAtPoint(Of ItemContainer)(control, p)
            If Container Is Nothing Then Return Nothing
            Return control.ItemContainerGenerator.ItemFromContainer(Container)
        End Function


        Public Shared Function GetContainerAtPoint(Of ItemContainer _
                                                  As DependencyObject)(
                control As ItemsControl, p As Point) As ItemContainer
            Dim result As HitTestResult = VisualTreeHelper.HitTest(control, p)
            Dim obj As DependencyObject = result.VisualHit
            ' Walks up the visual tree from the hit element until a container of the wanted type
            ' or the root is reached; the TryCast below gives Nothing at the root.
            While VisualTreeHelper.GetParent(obj) IsNot Nothing _
                                             AndAlso Not TypeOf obj Is ItemContainer
                obj = VisualTreeHelper.GetParent(obj)
            End While
            Return TryCast(obj, ItemContainer)
        End Function

#End Region

#Region "ILightboxContent Handling"
        ''' <summary>
        ''' Holds one of the three source constants below and is compared with them by value.
        ''' </summary>
        Private _selectedLinksView As String
        ''' <summary>
        ''' One memo per configuration list, so each tab gets back its own last selection when it is
        ''' shown again.
        ''' </summary>
        Private _selectedSelectedLinkMemo As LinkInfoItem
        Private _selectedConfigurationLinkMemo As LinkInfoItem
        Private _selectedFilterLinkMemo As LinkInfoItem
        Private _selectedTrafficLightLinkMemo As LinkInfoItem

        Public ReadOnly Property Content() As UIElement Implements ILightboxContent.Content
            Get
                ' The lightbox hosts this control itself as its content.
                Return Me
            End Get
        End Property

        Private _selectedLinkIndexMemo As Integer
        Private _viewModel As LinkPartConfiguratorViewModel
        ''' <summary>
        ''' These strings serve only as tags for _selectedLinksView; their text is not matched
        ''' against any control name.
        ''' </summary>
        Const MetadataLinksView As String = "MetadataLinksView"

        Const ManagementCenterLinksView As String = "ManagementCenterLinksView"
        Const ControlCenterLinksView As String = "ControlCenterLinksView"
        ''' <summary>
        ''' Declared to satisfy ILightboxContent.
        ''' </summary>
        Public Event CloseLightboxEvent(sender As Object, e As EventArgs) Implements ILightboxContent.CloseLightboxEvent
        Public Event CloseLightboxIfValidEvent(sender As Object, e As EventArgs) Implements ILightboxContent.CloseLightboxIfValidEvent

        Public Function CanClose() As Boolean Implements ILightboxContent.CanClose
            ' The dialog never blocks closing.
            Return True
        End Function

#End Region


    End Class
End Namespace
