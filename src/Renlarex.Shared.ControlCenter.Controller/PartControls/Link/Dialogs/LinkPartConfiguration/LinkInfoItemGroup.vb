Imports System.Linq
Imports Renlarex.Core.Logging

Namespace PartControls.Link.Dialogs.LinkPartConfiguration
''' <summary>
''' represents a group of links
''' </summary>
''' <remarks></remarks>
Friend Class LinkInfoItemGroup
    ''' <summary>
    ''' List order is what SetLinkPositions turns into Position values.
    ''' </summary>
    Private _links As List(Of LinkInfoItem)
    Private _name As String
    Private _title As String


    Public Sub New()
        _links = New List(Of LinkInfoItem)()
        _name = String.Empty
        _title = String.Empty
    End Sub

    ''' <summary>
    ''' gets or sets machine name for the current link group
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(value As String)
            _name = value
        End Set
    End Property

    ''' <summary>
    ''' gets or sets title for the current link group
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Title() As String
        Get
            Return _title
        End Get
        Set(value As String)
            _title = value
        End Set
    End Property

    ''' <summary>
    ''' add link to current link group
    ''' </summary>
    ''' <param name="linkInfo">link item for insert</param>
    ''' <param name="append">indication whether the link shell be insert at postion or appended at the end </param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function AddLink(linkInfo As LinkInfoItem, Optional append As Boolean = False) As Integer
        ' GroupTitle is copied when the link is added. A later change to Title reaches the links
        ' only through ChangeName.
        linkInfo.GroupTitle = _title

        If append Then
            linkInfo.Position = _links.Count()
        End If

        _links.Add(linkInfo)
        ' The added link is last in the list, so its Position becomes Count-1 whatever append was.
        SetLinkPositions()
    End Function

    ''' <summary>
    ''' change name of current link group
    ''' </summary>
    ''' <param name="newGroupName">new groupName</param>
    ''' <remarks></remarks>
    Public Sub ChangeName(newGroupName As String)
        For Each link As LinkInfoItem In _links
            link.GroupTitle = newGroupName
        Next

        Title = newGroupName
        ' Renaming also clears the machine name.
        _name = String.Empty
    End Sub

    ''' <summary>
    ''' removes all links from a group
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DeleteAllLinks()
        ' Removed links keep their last Position and GroupTitle.
        _links.Clear()
    End Sub

    ''' <summary>
    ''' inserts a new link on a specified position
    ''' </summary>
    ''' <param name="position">the position of the new link element</param>
    ''' <param name="linkInfo">link item to insert</param>
    ''' <returns>false in any case</returns>
    ''' <remarks></remarks>
    Public Function InsertLink(position As Integer, linkInfo As LinkInfoItem) As Boolean
        ' position must be 0 to Count, or List.Insert throws ArgumentOutOfRangeException. Unlike
        ' AddLink, this does not set GroupTitle.
        _links.Insert(position, linkInfo)
        SetLinkPositions()
    End Function

    ''' <summary>
    ''' gets indication whether group contains any link elements
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsEmpty() As Boolean
        Return _links.Count() = 0
    End Function

    ''' <summary>
    ''' move link down in the hierarchy of link elements
    ''' </summary>
    ''' <param name="currentLink">link to move down</param>
    ''' <returns>True if the link was moved,otherwise false</returns>
    ''' <remarks></remarks>
    Public Function MoveLinkDown(currentLink As LinkInfoItem) As Boolean
        Dim success As Boolean = False
        Dim currentPosition As Integer = currentLink.Position
        Dim newPosition As Integer = currentPosition + 1
        ' The last link cannot move down. With three links, only positions 0 and 1 can.
        If newPosition <= _links.Count - 1 Then
            Try
                ' The neighbour is found by Position value, not list index. The move swaps the
                ' two Position values and the two list entries.
                Dim targetLink = From link In _links
                                 Where link.Position = newPosition
                                 Select link

                If targetLink IsNot Nothing Then
                    SwapLinks(currentLink, targetLink(0))
                    success = True
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End If

        Return success
    End Function

    ''' <summary>
    ''' Swaps the Position values and the list entries of two links.
    ''' </summary>
    Private Sub SwapLinks(currentLink As LinkInfoItem, neighbour As LinkInfoItem)
        Dim currentIndex As Integer = _links.IndexOf(currentLink)
        Dim neighbourIndex As Integer = _links.IndexOf(neighbour)
        Dim currentPosition As Integer = currentLink.Position
        currentLink.Position = neighbour.Position
        neighbour.Position = currentPosition
        _links(currentIndex) = neighbour
        _links(neighbourIndex) = currentLink
    End Sub

    ''' <summary>
    ''' move link up in the hierarchy of link elements
    ''' </summary>
    ''' <param name="currentLink"></param>
    ''' <returns>True if the link was moved,otherwise false</returns>
    ''' <remarks></remarks>
    Public Function MoveLinkUp(currentLink As LinkInfoItem) As Boolean
        Dim success As Boolean = False
        Dim currentPosition As Integer = currentLink.Position
        Dim newPosition As Integer = currentPosition - 1
        ' The link at position 0 cannot move up.
        If newPosition >= 0 Then
            Try
                ' The neighbour is matched by Position value, so this relies on positions being 0
                ' to Count-1.
                Dim targetLink = From link In _links
                                 Where link.Position = newPosition
                                 Select link

                If targetLink(0) IsNot Nothing Then
                    SwapLinks(currentLink, targetLink(0))
                    success = True
                End If
            Catch ex As Exception
                ' Any exception is logged, and the move is reported as False.
                TraceLog.Logger.LogError(ex)
            End Try
        End If

        Return success
    End Function

    ''' <summary>
    ''' removes a link element from the group
    ''' </summary>
    ''' <param name="link">the link element</param>
    ''' <returns>false in any case</returns>
    ''' <remarks></remarks>
    Public Function RemoveLink(link As LinkInfoItem) As Boolean
        ' A link that is not in the group leaves the list unchanged, but positions are still
        ' renumbered.
        _links.Remove(link)
        SetLinkPositions()
    End Function

    ''' <summary>
    ''' executes a sort of all link in a group by an user hierarchy
    ''' This means that the link element gets new positions
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetLinkPositions()
        ' Renumbers 0 to Count-1 from list order. For example, removing the middle one of three
        ' links gives the others 0 and 1. MoveLinkUp and MoveLinkDown also swap list entries,
        ' so their order is kept.
        For position As Integer = 0 To _links.Count - 1
            _links(position).Position = position
        Next
    End Sub
End Class
End Namespace
