' Backs the dialog that edits a link part: its title, refresh interval, presentation style and the
' links it shows, arranged in named groups. The three add methods all end in AddLinkToGroup. That
' method places a new LinkInfoItem into a group and records it in the added and selected lists.
' DeleteLink sorts a removed link by whether it was added in this session. UpdateAddedLinks,
' UpdateDeletedLinks, UpdateGroups and UpdateSettings write the collected changes back into the
' LinkPart given to the constructor. LinkPartRepresentation pairs each presentation style with its
' display name for the style picker.
Imports System.Collections.ObjectModel
Imports System.Text
Imports Renlarex.Core.Data
Imports Renlarex.Core.Logging
Imports Renlarex.Core.Tools
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Dialogs.FilterConfiguration
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.RealTimeData.Common.Utilities

Namespace PartControls.Link.Dialogs.LinkPartConfiguration
    Friend Class LinkPartConfiguratorViewModel
        Inherits ViewModelBase

        ''' <summary>
        ''' The part being configured; UpdateAddedLinks and UpdateDeletedLinks change its
        ''' ConfiguredLinks collection directly.
        ''' </summary>
        Dim _part As LinkPart

        ''' <summary>
        ''' Links created during this dialog session. Each one is also put into _selectedLinksList,
        ''' so every entry here is also in the selected list.
        ''' </summary>
        Private _addedLinksList As ObservableCollection(Of LinkInfoItem)
        ''' <summary>
        ''' Assigned only through the AvailableLinksList property; no method in this class reads it.
        ''' </summary>
        Private _availableLinksList As ObservableCollection(Of LinkInfoItem)
        ''' <summary>
        ''' Links that were on the part before the dialog opened and were then removed.
        ''' UpdateDeletedLinks removes them from the part by key.
        ''' </summary>
        Private _deletedLinksList As ObservableCollection(Of LinkInfoItem)
        Private _linkInfoItemGroups As LinkInfoItemGroups
        ''' <summary>
        ''' LoadLinkPartStyles fills this with an ObservableCollection holding the list, button and
        ''' symbol styles, in that order.
        ''' </summary>
        Private _linkPartStyles As Collection(Of LinkPartRepresentation)
        Private _title As String
        Private _managementCenterTree As ObservableCollection(Of LinkTreeInfoItem)
        ''' <summary>
        ''' Held as Object so any value can be bound. Validate reports an error for RefreshInterval
        ''' unless ValidateDataType.ValidateUInt16 accepts it.
        ''' </summary>
        Private _refreshInterval As Object
        Private _selectedLink As LinkInfoItem
        ''' <summary>
        ''' Integer form of the chosen LinkPartPresentation; SelectedLinkPartStyle converts to and
        ''' from it.
        ''' </summary>
        Private _selectedLinkPartStyleValue As Integer
        Private _selectedLinksList As ObservableCollection(Of LinkInfoItem)
        Private _titleGroupedLinks As String
        Private _titleManagementCenterLinks As String
        Private _isTitleEditVisible As Boolean
        Private _availableCCPartsList As ObservableCollection(Of ControlCenter.PartInfoItem)

        ''' <summary>
        ''' Throws only when metadata is Nothing. The setters raise change notifications before
        ''' Initialize creates the lists. The link groups, management center tree and available part
        ''' lists are not created here.
        ''' </summary>
        Public Sub New(ByVal metadata As LinkPart, ByVal _host As IHost)
            If metadata Is Nothing Then
                Throw New ArgumentNullException("metadata")
            End If

            _part = metadata

            ' Title editing is switched on only when the host's runtime type name contains this
            ' text; otherwise IsTitleEditVisible keeps its default of False.
            If _host.GetType().Name.Contains("ControlCenterPresenter") Then
                IsTitleEditVisible = True
            End If

            LinkPartTitle = metadata.Title
            RefreshInterval = metadata.Refresh
            ' The enum is stored as an integer, and SelectedLinkPartStyle later finds the matching
            ' entry in _linkPartStyles by that integer.
            SelectedLinkPartStyleValue = CInt(metadata.Presentation)

            Initialize()
        End Sub

        Public Property AddedLinksList As ObservableCollection(Of LinkInfoItem)
            Get
                Return _addedLinksList
            End Get
            Set(ByVal value As ObservableCollection(Of LinkInfoItem))
                _addedLinksList = value
                OnPropertyChanged("AddedLinksList")
            End Set
        End Property

        Public Property AvailableLinksList As ObservableCollection(Of LinkInfoItem)
            Get
                Return _availableLinksList
            End Get
            Set(ByVal value As ObservableCollection(Of LinkInfoItem))
                _availableLinksList = value
                OnPropertyChanged("AvailableLinksList")
            End Set
        End Property

        ''' <summary>
        ''' Read-only because the collection is created once in Initialize; callers change its
        ''' contents only through DeleteLink.
        ''' </summary>
        Public ReadOnly Property DeletedLinksList As ObservableCollection(Of LinkInfoItem)
            Get
                Return _deletedLinksList
            End Get
        End Property

        Public Property LinkInfoItemGroups As LinkInfoItemGroups
            Get
                Return _linkInfoItemGroups
            End Get
            Set(ByVal value As LinkInfoItemGroups)
                _linkInfoItemGroups = Value
                OnPropertyChanged("LinkInfoItemGroups")
            End Set
        End Property

        Public ReadOnly Property LinkPartStyles As ObservableCollection(Of LinkPartRepresentation)
            Get
                Return _linkPartStyles
            End Get
        End Property

        Public Property LinkPartTitle As String
            Get
                Return _title
            End Get
            Set(ByVal value As String)
                _title = value
                OnPropertyChanged("LinkPartTitle")
            End Set
        End Property

        Public Property ManagementCenterTree As ObservableCollection(Of LinkTreeInfoItem)
            Get
                Return _managementCenterTree
            End Get
            Set(ByVal value As ObservableCollection(Of LinkTreeInfoItem))
                _managementCenterTree = value
                OnPropertyChanged("ManagementCenterTree")
            End Set
        End Property

        Public Property RefreshInterval As Object
            Get
                Return _refreshInterval
            End Get
            Set(ByVal value As Object)
                _refreshInterval = value
                OnPropertyChanged("RefreshInterval")
            End Set
        End Property

        Public Property SelectedLink As LinkInfoItem
            Get
                Return _selectedLink
            End Get
            Set(ByVal value As LinkInfoItem)
                _selectedLink = value
                OnPropertyChanged("SelectedLink")
            End Set
        End Property

        ''' <summary>
        ''' The getter returns Nothing when the stored integer matches none of the three loaded
        ''' styles. The setter needs a non-Nothing value, because it reads value.Style.
        ''' </summary>
        Public Property SelectedLinkPartStyle As LinkPartRepresentation
            Get
                Return FindSelectedLinkPartRepresentation(_selectedLinkPartStyleValue)
            End Get
            Set(ByVal value As LinkPartRepresentation)
                _selectedLinkPartStyleValue = CInt(value.Style)
                OnPropertyChanged("SelectedLinkPartStyle")
            End Set
        End Property

        ''' <summary>
        ''' Raises a notification only for this property, so bindings on SelectedLinkPartStyle are
        ''' not told when it changes.
        ''' </summary>
        Public Property SelectedLinkPartStyleValue As Integer
            Get
                Return _selectedLinkPartStyleValue
            End Get
            Set(ByVal value As Integer)
                _selectedLinkPartStyleValue = value
                OnPropertyChanged("SelectedLinkPartStyleValue")
            End Set
        End Property

        Public Property SelectedLinksList As ObservableCollection(Of LinkInfoItem)
            Get
                Return _selectedLinksList
            End Get
            Set(ByVal value As ObservableCollection(Of LinkInfoItem))
                _selectedLinksList = value
                OnPropertyChanged("SelectedLinksList")
            End Set
        End Property

        Public Property TitleGroupedLinks As String
            Get
                Return _titleGroupedLinks
            End Get
            Set(ByVal value As String)
                _titleGroupedLinks = value
                OnPropertyChanged("TitleGroupedLinks")
            End Set
        End Property

        Public Property TitleManagementCenterLinks As String
            Get
                Return _titleManagementCenterLinks
            End Get
            Set(ByVal value As String)
                _titleManagementCenterLinks = value
                OnPropertyChanged("TitleManagementCenterLinks")
            End Set
        End Property

        Public Property IsTitleEditVisible As Boolean
            Get
                Return _isTitleEditVisible
            End Get
            Set(ByVal value As Boolean)
                _isTitleEditVisible = value
                OnPropertyChanged("IsTitleEditVisible")
            End Set
        End Property

        Public Property AvailableCCPartsList As ObservableCollection(Of ControlCenter.PartInfoItem)
            Get
                Return _availableCCPartsList
            End Get
            Set(ByVal value As ObservableCollection(Of ControlCenter.PartInfoItem))
                _availableCCPartsList = value
                OnPropertyChanged("AvailableCCPartsList")
            End Set
        End Property

        ''' <summary>
        ''' Moves an existing link into the group named groupTitle. The link is removed before its
        ''' GroupTitle changes, because GetGroup finds the current group by the old title. Any group
        ''' left without links is then pruned.
        ''' </summary>
        Public Sub AddGroup(ByVal groupTitle As String, ByVal item As LinkInfoItem)
            Dim actualGroup = _linkInfoItemGroups.GetGroup(item.GroupTitle)
            actualGroup.RemoveLink(item)

            item.GroupTitle = groupTitle
            AddLinkToNamedGroup(item)

            _linkInfoItemGroups.DeleteEmptyGroupsInternal()
        End Sub

        ''' <summary>
        ''' Adds the item to the group named by its GroupTitle, creating the group when there is
        ''' none.
        ''' </summary>
        Private Sub AddLinkToNamedGroup(ByVal item As LinkInfoItem)
            Dim groupTitle As String = item.GroupTitle
            If _linkInfoItemGroups.HasGroup(groupTitle) Then
                Dim expectedGroup = _linkInfoItemGroups.GetGroup(groupTitle)
                expectedGroup.AddLink(item, False)
            Else
                'create new group
                Dim group = New LinkInfoItemGroup With {.Title = item.GroupTitle}
                group.AddLink(item, False)

                _linkInfoItemGroups.Add(group)
            End If
        End Sub

        ''' <summary>
        ''' Builds a fresh LinkPartLink from a Clone of the source metadata and wraps it in a new
        ''' LinkInfoItem. The new item keeps the source's Guid and InternetLinkEditable flag.
        ''' </summary>
        Public Function AddLinkToGroup(ByVal selectedLinkInfo As LinkInfoItem, ByVal groupName As String) As LinkInfoItem
            Dim linkMetadata = New LinkPartLink(selectedLinkInfo.Metadata.Clone())
            Dim selectedLink = New LinkInfoItem(linkMetadata, selectedLinkInfo.Guid, selectedLinkInfo.InternetLinkEditable)

            ' Nothing or "" sends the link to the default group with blank titles. Otherwise
            ' GroupTitle and Metadata.GroupName are both set to groupName, so the two stay equal.
            If String.IsNullOrEmpty(groupName) Then
                AddLinkToDefaultGroup(selectedLink)
            Else
                selectedLink.GroupTitle = groupName
                selectedLink.Metadata.GroupName = groupName
                AddLinkToNamedGroup(selectedLink)
            End If

            ' Recording the link in the added list is what lets UpdateAddedLinks commit it. It
            ' also lets DeleteLink drop it without marking it as deleted.
            _addedLinksList.Add(selectedLink)
            _selectedLinksList.Add(selectedLink)

            Return selectedLink
        End Function

        ''' <summary>
        ''' Passing "" means the link always goes to the default group.
        ''' </summary>
        Public Function AddLink(ByVal selectedLinkInfo As LinkInfoItem) As LinkInfoItem
            Return AddLinkToGroup(selectedLinkInfo, "")
        End Function

        ''' <summary>
        ''' Adds a link only when the tree item carries one. The link gets a new Guid and a
        ''' non-editable internet link. Returns Nothing when there is no link, or when an exception
        ''' is logged rather than rethrown.
        ''' </summary>
        Public Function AddTreeLink(ByVal selectedLinkInfo As LinkTreeInfoItem, ByVal groupName As String) As LinkInfoItem
            Try
                If selectedLinkInfo.HasLink Then
                    Return AddLinkToGroup(New LinkInfoItem(selectedLinkInfo.Link, Guid.NewGuid().ToString(), False), groupName)
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try

            Return Nothing
        End Function

        ''' <summary>
        ''' Add Control centre part to a LinkBar
        ''' </summary>
        ''' <param name="selectedPartInfo">Metadata of selected controlcentre part</param>
        Public Function AddControlCenterLink(ByVal selectedPartInfo As ControlCenter.PartInfoItem, ByVal groupName As String) As LinkInfoItem
            ' Builds a new link that opens the chosen control center part. The name comes from the
            ' part info, and every title and the description are the part title. The only call
            ' parameter is the part's KeyValue, wrapped in double quotes. Exceptions are logged
            ' and Nothing is returned.
            Try
                Dim stringBuilder = New StringBuilder(128)
                stringBuilder.Append(selectedPartInfo.PartInfo.KeyValue)

                Dim link = New LinkPartLink
                link.Name = selectedPartInfo.PartInfo.Name
                link.Title = selectedPartInfo.PartTitle
                link.TitleButton = selectedPartInfo.PartTitle
                link.TitleLink = selectedPartInfo.PartTitle
                link.TitleSymbol = selectedPartInfo.PartTitle
                link.Description = selectedPartInfo.PartTitle
                link.Refresh = -1

                link.FunctionCall = New FunctionCall
                ' OL200922 change this function call because GpOpenControlCenter was declared deprecated in OL 7.7
                link.FunctionCall.Type = FunctionCallType.eVba
                link.FunctionCall.VbaCall = "gbOpenControlCenterPart"
                link.FunctionCallParameter1 = stringBuilder.ToString().FormatDoubleQuoted()
                link.IsTitleEditable = True
                link.HasPermission = True
                link.IsTreeInfoItem = True
                link.Usage = LinkPartLinkUsageType.MANAGEMENTCENTER

                Return AddLinkToGroup(New LinkInfoItem(link, Guid.NewGuid().ToString(), False), groupName)
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try

            Return Nothing
        End Function

        ''' <summary>
        ''' Applies AdjustBetweenFilter to every filter field of every currently selected link;
        ''' links already deleted are skipped.
        ''' </summary>
        Public Sub AdjustBetweenFilter()
            For Each link As LinkInfoItem In _selectedLinksList
                For Each filterField As FilterFieldPresenter In link.Fields
                    filterField.AdjustBetweenFilter()
                Next
            Next
        End Sub

        Public Sub ChangeGroupName(ByVal previousName As String, ByVal currentName As String)
            _linkInfoItemGroups.RenameGroup(previousName, currentName)
        End Sub

        Public Sub DeactivateAllFilters(ByVal currentLink As LinkInfoItem)
            currentLink.DeactivateAllFilters()
        End Sub

        ''' <summary>
        ''' ToList takes a snapshot first, because DeleteLink removes items from _selectedLinksList
        ''' while the loop runs. If a deletion throws, the remaining links in the snapshot are
        ''' skipped, but the group itself is still deleted.
        ''' </summary>
        Public Sub DeleteGroup(groupName As String)
            Dim links = (From linkToDelete In _selectedLinksList Where linkToDelete.GroupTitle = groupName).ToList()

            Try
                For Each link As LinkInfoItem In links
                    DeleteLink(link)
                Next
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try

            _linkInfoItemGroups.DeleteGroup(groupName)
        End Sub

        ''' <summary>
        ''' A link added in this session is dropped from both lists, so it never reaches the part. A
        ''' link that was already on the part goes to the deleted list instead. Example: add A, then
        ''' delete A, and A ends up in neither the added nor the deleted list.
        ''' </summary>
        Public Sub DeleteLink(ByVal linkToDelete As LinkInfoItem)
            If _addedLinksList.Contains(linkToDelete) Then
                _addedLinksList.Remove(linkToDelete)
                _selectedLinksList.Remove(linkToDelete)
            Else
                _selectedLinksList.Remove(linkToDelete)
                _deletedLinksList.Add(linkToDelete)
            End If

            _linkInfoItemGroups.DeleteLink(linkToDelete)
        End Sub

        ''' <summary>
        ''' Each move is followed by the same DeleteEmptyGroupsInternal pruning that AddGroup uses.
        ''' </summary>
        Public Sub MoveLinkDown(ByVal link As LinkInfoItem)
            _linkInfoItemGroups.MoveLinkDown(link)
            _linkInfoItemGroups.DeleteEmptyGroupsInternal()
        End Sub

        Public Sub MoveLinkUp(ByVal link As LinkInfoItem)
            _linkInfoItemGroups.MoveLinkUp(link)
            _linkInfoItemGroups.DeleteEmptyGroupsInternal()
        End Sub

        ''' <summary>
        ''' Appends each added link's metadata with a newly generated ConfigurationId. The added
        ''' list is not cleared afterwards, so calling this twice appends every entry again with new
        ''' ids. Call it once per commit.
        ''' </summary>
        Public Sub UpdateAddedLinks()
            If _addedLinksList.Count > 0 Then
                For Each linkInfoItem In _addedLinksList
                    'Initialize the link collection if the current part has no configured links
                    If _part.ConfiguredLinks Is Nothing Then
                        _part.ConfiguredLinks = New LinkPartLinks
                    End If

                    'Set a new unique ConfigurationId
                    linkInfoItem.Metadata.ConfigurationId = Guid.NewGuid().ToString()

                    _part.ConfiguredLinks.Add(linkInfoItem.Metadata)
                Next
            End If
        End Sub

        ''' <summary>
        ''' Removes each deleted link from the part by Metadata.KeyValue. Nothing happens when the
        ''' part has no ConfiguredLinks collection.
        ''' </summary>
        Public Sub UpdateDeletedLinks()
            If _deletedLinksList.Count > 0 Then
                If Not (_part.ConfiguredLinks Is Nothing) Then
                    For Each link As LinkInfoItem In _deletedLinksList
                        _part.ConfiguredLinks.Remove(link.Metadata.KeyValue)
                    Next
                End If
            End If
        End Sub

        ''' <summary>
        ''' Update runs first and DeleteEmptyGroups second, so groups emptied during the update are
        ''' removed in the same call.
        ''' </summary>
        Public Sub UpdateGroups()
            _linkInfoItemGroups.Update()
            _linkInfoItemGroups.DeleteEmptyGroups()
        End Sub

        ''' <summary>
        ''' Each selected link writes its own settings; links in the deleted list are not updated.
        ''' </summary>
        Public Sub UpdateSettings()
            If _selectedLinksList.Count > 0 Then
                For Each link As LinkInfoItem In _selectedLinksList
                    link.UpdateSettings()
                Next
            End If
        End Sub

        ''' <summary>
        ''' Only LinkPartTitle and RefreshInterval are checked. Any other property name returns
        ''' Nothing, meaning no error. Example: an empty LinkPartTitle returns the
        ''' PleaseEnterValidValue resource text.
        ''' </summary>
        Protected Overrides Function Validate(ByVal propertyName As String) As String
            Dim hasError = False

            Select Case propertyName
                Case "LinkPartTitle"
                    hasError = String.IsNullOrEmpty(LinkPartTitle)
                Case "RefreshInterval"
                    hasError = Not ValidateDataType.ValidateUInt16(RefreshInterval)
            End Select

            If hasError Then
                Return My.Resources.PleaseEnterValidValue
            Else
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' Blanks GroupTitle and Metadata.GroupName together so they agree before the groups object
        ''' receives the link.
        ''' </summary>
        Private Sub AddLinkToDefaultGroup(ByVal selectedLink As LinkInfoItem)
            selectedLink.GroupTitle = ""
            selectedLink.Metadata.GroupName = ""

            _linkInfoItemGroups.AddLinkToDefaultGroup(selectedLink)
        End Sub

        ''' <summary>
        ''' Returns the first style whose integer value equals selectedValue, or Nothing when none
        ''' matches.
        ''' </summary>
        Private Function FindSelectedLinkPartRepresentation(ByVal selectedValue As Integer) As LinkPartRepresentation
            Return (From p In _linkPartStyles Where CInt(p.Style) = selectedValue).FirstOrDefault()
        End Function

        ''' <summary>
        ''' Fills the three link lists through their fields, which raises no change notifications.
        ''' LinkInfoItemGroups must still be assigned through its property before any grouping, add,
        ''' move or delete method is called.
        ''' </summary>
        Private Sub Initialize()
            LoadLinkPartStyles()

            _selectedLinksList = New ObservableCollection(Of LinkInfoItem)
            _addedLinksList = New ObservableCollection(Of LinkInfoItem)
            _deletedLinksList = New ObservableCollection(Of LinkInfoItem)
        End Sub

        ''' <summary>
        ''' The order of these additions is the order the style choices appear in.
        ''' </summary>
        Private Sub LoadLinkPartStyles()
            _linkPartStyles = New ObservableCollection(Of LinkPartRepresentation)
            _linkPartStyles.Add(New LinkPartRepresentation(LinkPartPresentation.LIST))
            _linkPartStyles.Add(New LinkPartRepresentation(LinkPartPresentation.BUTTON))
            _linkPartStyles.Add(New LinkPartRepresentation(LinkPartPresentation.SYMBOL))
        End Sub
    End Class

    ''' <summary>
    ''' Pairs a LinkPartPresentation with its resource display name. Setting Style recomputes Name,
    ''' so the two always stay consistent.
    ''' </summary>
    Friend Class LinkPartRepresentation
        Private _name As String
        Private _style As LinkPartPresentation

        Public Sub New(ByVal initialStyle As LinkPartPresentation)
            _style = initialStyle
            GetStyleNameFromResource()
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property

        Public Property Style As LinkPartPresentation
            Get
                Return _style
            End Get
            Set(ByVal value As LinkPartPresentation)
                _style = value
                GetStyleNameFromResource()
            End Set
        End Property

        ''' <summary>
        ''' A style that is not one of the three known values falls back to the list style name.
        ''' </summary>
        Private Sub GetStyleNameFromResource()
            Select Case _style
                Case LinkPartPresentation.BUTTON
                    _name = My.Resources.LinkButtonStyle
                Case LinkPartPresentation.LIST
                    _name = My.Resources.LinkListStyle
                Case LinkPartPresentation.SYMBOL
                    _name = My.Resources.LinkSymbolStyle
                Case Else
                    _name = My.Resources.LinkListStyle
            End Select
        End Sub
    End Class
End Namespace
