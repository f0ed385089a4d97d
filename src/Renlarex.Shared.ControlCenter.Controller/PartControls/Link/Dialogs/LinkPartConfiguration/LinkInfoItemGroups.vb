' Keeps the links of a link part sorted into titled groups plus one untitled default group, and
' writes that grouping back to a shared Groups configuration. Callers register titled groups with
' Add and then pass the link collection to AssignLinksToGroups, which routes each link by its
' GroupTitle and drops groups left empty. Move, delete and rename calls then edit the grouping in
' memory. The default group is held apart from the sorted list and acts as the position before the
' first titled group. Update must follow AssignLinksToGroups: it gives unnamed, non-empty groups a
' new GUID name in the configuration and then stamps each link's metadata with its group's name.
Option Strict On
Imports Renlarex.Shared.RealTimeData.Common
Imports System.Collections.ObjectModel
Imports System.Linq

Namespace PartControls.Link.Dialogs.LinkPartConfiguration
Friend Class LinkInfoItemGroups

    ''' <summary>
    ''' Set by AssignLinksToGroups and read by Update, so Update needs an assignment first.
    ''' </summary>
    Private _linkInfoItems As ObservableCollection(Of LinkInfoItem)
    ''' <summary>
    ''' Titled groups keyed by title and ordered by the default string comparer; that order decides
    ''' where cross-group moves land. The default group is not stored here.
    ''' </summary>
    Private _linkInfoItemGroups As SortedList(Of String, LinkInfoItemGroup)
    ''' <summary>
    ''' Configuration groups that Update adds to and DeleteEmptyGroups prunes.
    ''' </summary>
    Private _linkGroups As Groups
    ''' <summary>
    ''' Group with empty name and title that holds links without a GroupTitle; MoveToGroup treats it
    ''' as lying before index 0.
    ''' </summary>
    Private _defaultLinkGroup As LinkInfoItemGroup

    Public Sub New(ByVal groups As Groups)

        _linkInfoItemGroups = New SortedList(Of String, LinkInfoItemGroup)
        CreateNoNameGroup()
        ' groups may be Nothing; DeleteEmptyGroups and both loops of Update check for it.
        _linkGroups = groups

    End Sub

    ''' <summary>
    ''' Keyed by Title, so a second group with the same title makes SortedList.Add throw; AddLink
    ''' relies on this registration for every non-empty title it meets.
    ''' </summary>
    Public Sub Add(ByVal linkInfoItemGroup As LinkInfoItemGroup)

        _linkInfoItemGroups.Add(linkInfoItemGroup.Title, linkInfoItemGroup)

    End Sub

    ''' <summary>
    ''' AddLink still routes by the link's own GroupTitle, so only a link with an empty or Nothing
    ''' title lands in the default group; append is passed as True.
    ''' </summary>
    Public Sub AddLinkToDefaultGroup(ByVal link As LinkInfoItem)
        AddLink(link, True)
    End Sub

    ''' <summary>
    ''' Groups registered beforehand that receive no link are removed afterwards by
    ''' AdjustEmptyGroups.
    ''' </summary>
    Public Sub AssignLinksToGroups(ByVal linkInfoItems As ObservableCollection(Of LinkInfoItem))

        _linkInfoItems = linkInfoItems

        For Each link As LinkInfoItem In _linkInfoItems
            AddLink(link)
        Next

        AdjustEmptyGroups()

    End Sub

    ''' <summary>
    ''' Removes from the configuration each Group whose title is not a key of the titled groups;
    ''' keys are gathered first so the configuration is not changed while it is enumerated.
    ''' </summary>
    Public Sub DeleteEmptyGroups()

        Dim groupsToRemove As New Collections.ObjectModel.Collection(Of String)
        If _linkGroups IsNot Nothing Then
            For Each group As Renlarex.Shared.RealTimeData.Common.Group In _linkGroups
                If Not _linkInfoItemGroups.ContainsKey(group.Title) Then
                    groupsToRemove.Add(group.KeyValue)
                End If
            Next

            For Each groupKeyToRemove As String In groupsToRemove
                _linkGroups.Remove(groupKeyToRemove)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Same pruning as AdjustEmptyGroups but removes by list key rather than by group title; keys
    ''' are gathered first because a SortedList cannot change during For Each.
    ''' </summary>
    Public Sub DeleteEmptyGroupsInternal()

        Dim keysToRemove As New Collections.ObjectModel.Collection(Of String)

        For Each linkInfoGroup As KeyValuePair(Of String, LinkInfoItemGroup) In _linkInfoItemGroups
            If linkInfoGroup.Value.IsEmpty Then
                keysToRemove.Add(linkInfoGroup.Key)
            End If
        Next
        For Each keyToRemove As String In keysToRemove
            _linkInfoItemGroups.Remove(keyToRemove)
        Next

    End Sub

    ''' <summary>
    ''' Clears the group's links before dropping it; an unknown name is ignored.
    ''' </summary>
    Public Sub DeleteGroup(ByVal groupName As String)

        If _linkInfoItemGroups.ContainsKey(groupName) Then
            Dim linkInfoGroup As LinkInfoItemGroup = _linkInfoItemGroups(groupName)
            linkInfoGroup.DeleteAllLinks()
            _linkInfoItemGroups.Remove(linkInfoGroup.Title)
        End If

    End Sub

    ''' <summary>
    ''' GetGroup gives the default group for an empty title and Nothing for an unknown one; in the
    ''' latter case the link is still removed from the default group.
    ''' </summary>
    Public Sub DeleteLink(ByVal linkToDelete As LinkInfoItem)

        Dim linkInfoGroup As LinkInfoItemGroup = GetGroup(linkToDelete.GroupTitle)
        If linkInfoGroup IsNot Nothing Then
            linkInfoGroup.RemoveLink(linkToDelete)
        Else
            _defaultLinkGroup.RemoveLink(linkToDelete)
        End If
        ' A titled group emptied by this deletion is dropped; the GroupTitle check keeps the
        ' default group, which GetGroup also returns, out of DeleteGroup.
        If linkInfoGroup IsNot Nothing AndAlso linkInfoGroup.IsEmpty AndAlso linkToDelete.GroupTitle <> "" Then
            DeleteGroup(linkToDelete.GroupTitle)
        End If

    End Sub

    ''' <summary>
    ''' Scans the groups' Title property rather than the list keys, and never sees the default group
    ''' because it is not in the list.
    ''' </summary>
    Public Function HasGroup(ByVal groupTitle As String) As Boolean

        Dim groupExists = True

        Dim linkInfoGroupsInGroup As IEnumerable(Of KeyValuePair(Of String, LinkInfoItemGroup)) = From linkInfoGroup In _linkInfoItemGroups
                                                                                                  Where linkInfoGroup.Value.Title = groupTitle
        If linkInfoGroupsInGroup.Count = 0 Then
            groupExists = False
        End If

        Return groupExists

    End Function

    ''' <summary>
    ''' An empty title yields the default group; otherwise the first titled group whose Title
    ''' matches, or Nothing when none does. The title must not be Nothing because Length is read.
    ''' </summary>
    Public Function GetGroup(ByVal groupTitle As String) As LinkInfoItemGroup

        Dim linkInfoGroup As LinkInfoItemGroup = Nothing
        If groupTitle.Length = 0 Then
            Return _defaultLinkGroup
        End If
        Dim linkInfoGroupsInGroup As IEnumerable(Of KeyValuePair(Of String, LinkInfoItemGroup)) = From g In _linkInfoItemGroups
                                                                                                  Where g.Value.Title = groupTitle


        If linkInfoGroupsInGroup.Count > 0 Then
            linkInfoGroup = linkInfoGroupsInGroup(0).Value
        End If

        Return linkInfoGroup

    End Function

    ''' <summary>
    ''' When the group's MoveLinkDown returns False, the link moves to the head of the next group. A
    ''' non-empty title must be a list key, since the indexer is used.
    ''' </summary>
    Public Sub MoveLinkDown(ByVal currentLink As LinkInfoItem)

        If currentLink.GroupTitle.Length > 0 Then
            Dim linkInfoItemGroup As LinkInfoItemGroup = _linkInfoItemGroups(currentLink.GroupTitle)
            If Not (linkInfoItemGroup.MoveLinkDown(currentLink)) Then
                MoveToGroup(currentLink, linkInfoItemGroup, True)
            End If
        Else
            If Not (_defaultLinkGroup.MoveLinkDown(currentLink)) Then
                MoveToGroup(currentLink, True)
            End If
        End If

    End Sub

    ''' <summary>
    ''' A link the group cannot move up is appended to the end of the previous group, or to the
    ''' default group when its group is the first titled one.
    ''' </summary>
    Public Sub MoveLinkUp(ByVal currentLink As LinkInfoItem)

        If currentLink.GroupTitle.Length > 0 Then
            Dim linkInfoItemGroup As LinkInfoItemGroup = _linkInfoItemGroups(currentLink.GroupTitle)
            If Not (linkInfoItemGroup.MoveLinkUp(currentLink)) Then
                MoveToGroup(currentLink, linkInfoItemGroup, False)
            End If
        Else
            If Not (_defaultLinkGroup.MoveLinkUp(currentLink)) Then
                MoveToGroup(currentLink, False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Removing and re-adding keeps the key equal to the new name and re-sorts the group into its
    ''' new place; a missing previousName or an existing currentName makes the SortedList throw.
    ''' </summary>
    Public Sub RenameGroup(ByVal previousName As String, ByVal currentName As String)

        Dim groupToRename As LinkInfoItemGroup = _linkInfoItemGroups(previousName)

        groupToRename.ChangeName(currentName)
        _linkInfoItemGroups.Remove(previousName)
        _linkInfoItemGroups.Add(currentName, groupToRename)

    End Sub

    Public Sub Update()

        For Each linkInfoGroup As KeyValuePair(Of String, LinkInfoItemGroup) In _linkInfoItemGroups

            ' Only non-empty groups get a configuration entry, and only while a configuration
            ' exists.
            If _linkGroups IsNot Nothing AndAlso linkInfoGroup.Value.Name = String.Empty And linkInfoGroup.Value.Title.Length > 0 Then
                'There is no group name assigned yet but a group title that filled. 
                'So let's create a new group.
                If linkInfoGroup.Value.IsEmpty = False Then
                    ' The same GUID string becomes the configuration Name and the group's Name, so
                    ' a later Update does not add the group again.
                    Dim newGuid As Guid = Guid.NewGuid
                    Dim groupName As String = newGuid.ToString
                    _linkGroups.Add(New Renlarex.Shared.RealTimeData.Common.Group() With {.Name = groupName, .Title = linkInfoGroup.Value.Title})
                    linkInfoGroup.Value.Name = groupName
                End If
            End If
        Next linkInfoGroup

        ' Runs after the first loop so titles of newly added configuration groups are found by
        ' GroupChanged and FindGroupNameByTitle.
        For Each linkItem In _linkInfoItems
            If linkItem.GroupTitle.Length > 0 Then
                If _linkGroups IsNot Nothing AndAlso GroupChanged(linkItem.Metadata.GroupName, linkItem.GroupTitle) Then
                    linkItem.Metadata.GroupName = FindGroupNameByTitle(linkItem.GroupTitle)
                End If
            Else
                ' Links in the default group carry no group name.
                linkItem.Metadata.GroupName = String.Empty
            End If
        Next linkItem

    End Sub

    ''' <summary>
    ''' A non-empty GroupTitle must already be a key, since the indexer throws otherwise; an empty
    ''' or Nothing title is set to empty string and the link goes to the default group.
    ''' </summary>
    Private Sub AddLink(ByVal linkInfoItem As LinkInfoItem, Optional ByVal append As Boolean = False)

        Dim linkInfoGroup As LinkInfoItemGroup = Nothing

        If linkInfoItem.GroupTitle IsNot Nothing AndAlso linkInfoItem.GroupTitle.Length > 0 Then

            linkInfoGroup = _linkInfoItemGroups(linkInfoItem.GroupTitle)
        End If

        If (linkInfoGroup IsNot Nothing) Then
            linkInfoGroup.AddLink(linkInfoItem, append)
        Else
            linkInfoItem.GroupTitle = ""
            _defaultLinkGroup.AddLink(linkInfoItem, append)
        End If

    End Sub

    ''' <summary>
    ''' Removes every titled group without links; they are gathered first because the SortedList
    ''' cannot change during For Each.
    ''' </summary>
    Private Sub AdjustEmptyGroups()

        Dim groupsToRemove As New Collection(Of LinkInfoItemGroup)

        For Each linkInfoGroup As KeyValuePair(Of String, LinkInfoItemGroup) In _linkInfoItemGroups
            If linkInfoGroup.Value.IsEmpty Then
                groupsToRemove.Add(linkInfoGroup.Value)
            End If
        Next
        For Each groupToRemove As LinkInfoItemGroup In groupsToRemove
            _linkInfoItemGroups.Remove(groupToRemove.Title)
        Next

    End Sub

    ''' <summary>
    ''' True when any configuration Group has this title; requires _linkGroups to be set.
    ''' </summary>
    Private Function ConfigGroupExists(ByVal groupTitle As String) As Boolean

        Dim groupConfigs As IEnumerable(Of Renlarex.Shared.RealTimeData.Common.Group) = From g In _linkGroups
                                                                                      Where g.Title = groupTitle

        Return groupConfigs.Count > 0

    End Function

    Private Sub CreateNoNameGroup()

        _defaultLinkGroup = New LinkInfoItemGroup()
        _defaultLinkGroup.Name = ""
        _defaultLinkGroup.Title = ""

    End Sub

    ''' <summary>
    ''' Returns the Name of the first configuration Group with this title, so at least one such
    ''' entry must exist.
    ''' </summary>
    Private Function FindGroupNameByTitle(ByVal groupTitle As String) As String
        Dim linkGroup As Renlarex.Shared.RealTimeData.Common.Group
        Dim groupConfigs As IEnumerable(Of Renlarex.Shared.RealTimeData.Common.Group) = From g In _linkGroups
                                                                                      Where g.Title = groupTitle

        linkGroup = groupConfigs(0)

        Return linkGroup.Name

    End Function

    ''' <summary>
    ''' Yields a title only when exactly one configuration Group has this name; zero or several
    ''' matches give String.Empty. The queried title is then replaced by the one read through
    ''' GetItemEx.
    ''' </summary>
    Private Function FindGroupTitleFromConfig(ByVal groupName As String) As String

        Dim linkGroup As Renlarex.Shared.RealTimeData.Common.Group
        Dim groupTitle As String = String.Empty

        Dim groupConfigs As IEnumerable(Of String) = From g In _linkGroups
                                                     Where String.Equals(g.Name, groupName)
                                                     Select g.Title

        If groupConfigs.Count = 1 Then
            groupTitle = groupConfigs(0)
            linkGroup = _linkGroups.GetItemEx(groupName)
            groupTitle = linkGroup.Title
        End If

        Return groupTitle

    End Function

    ''' <summary>
    ''' Compares the stored name with the first configuration Group carrying this title; example: an
    ''' empty metadata name against entry "A" gives True, so Update rewrites the name to "A".
    ''' </summary>
    Private Function GroupChanged(ByVal groupName As String, ByVal groupTitle As String) As Boolean

        Dim changed As Boolean = False
        Dim groupConfigs As IEnumerable(Of Renlarex.Shared.RealTimeData.Common.Group) = From g In _linkGroups
                                                                                      Where g.Title = groupTitle

        If Not groupName = groupConfigs(0).Name Then
            changed = True
        End If

        Return changed

    End Function

    ''' <summary>
    ''' Index -1 stands for the default group. Down needs a following titled group; up accepts any
    ''' index from 0, where 0 moves into the default group, while the default group itself cannot
    ''' move up.
    ''' </summary>
    Private Function IsMoveValid(ByVal currentGroupIndex As Integer, ByVal down As Boolean) As Boolean

        If down Then
            Return ((currentGroupIndex < _linkInfoItemGroups.Count - 1))
        Else
            Return ((currentGroupIndex >= 0))
        End If

    End Function

    Private Sub MoveToGroup(ByVal link As LinkInfoItem, ByVal down As Boolean)

        MoveToGroup(link, _defaultLinkGroup, down)

    End Sub

    ''' <summary>
    ''' Example with titled groups A at 0 and B at 1: moving B's link up gives index 1 and target
    ''' Values(0), so it is appended to A and takes title A; from A, index 0 sends it to the default
    ''' group. From the default group, index -1 down targets Values(0) and inserts at position 0;
    ''' with no titled groups IsMoveValid fails and nothing happens.
    ''' </summary>
    Private Sub MoveToGroup(ByVal link As LinkInfoItem, ByVal group As LinkInfoItemGroup, ByVal down As Boolean)

        Dim index As Integer = _linkInfoItemGroups.IndexOfKey(group.Title)
        Dim logicalIndex = False

        If index = -1 Then
            logicalIndex = True
        End If

        Dim newLinkGroupIndex As Integer
        If down Then
            newLinkGroupIndex = index + 1
        Else
            newLinkGroupIndex = index - 1
        End If
        Dim newLinkGroup As LinkInfoItemGroup

        If IsMoveValid(index, down) Then
            ' logicalIndex covers the default group, where -1 plus one gives the first titled
            ' group; its up case never gets here because IsMoveValid rejects -1.
            If (index >= 0 And down) Or (index > 0 And Not down) Or logicalIndex Then
                newLinkGroup = _linkInfoItemGroups.Values(newLinkGroupIndex)
            Else
                newLinkGroup = _defaultLinkGroup
            End If

            group.RemoveLink(link)
            If down Then
                newLinkGroup.InsertLink(0, link)
            Else
                newLinkGroup.AddLink(link, True)
            End If
            ' Keeps the link's title in step with its new group, so later moves and Update find it
            ' there.
            link.GroupTitle = newLinkGroup.Title

            ' An emptied titled group leaves the list; the default group, at index -1, stays even
            ' when empty.
            If group.IsEmpty And index >= 0 Then
                _linkInfoItemGroups.Remove(group.Title)
            End If
        End If

    End Sub

End Class
End Namespace
