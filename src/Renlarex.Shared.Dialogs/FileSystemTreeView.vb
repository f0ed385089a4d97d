Imports System.IO

''' <summary>
''' Verzeichnisbaum mit dem Computer als Wurzel, darunter die Laufwerke und Shares der zugewiesenen
''' <see cref="DriveCollection"/>. Unterverzeichnisse werden erst beim Aufklappen gelesen. Die Auswahl
''' eines Knotens meldet das Verzeichnis über <see cref="DirectoryChanged"/>.
''' </summary>
Friend Class FileSystemTreeView : Inherits TreeView
    Public Event ErrorOccured As EventHandler(Of ErrorOccuredEventArgs)
    Public Event DirectoryChanged As EventHandler(Of DirectoryChangedEventArgs)

    ''' <summary>
    ''' Text of the placeholder child that makes a not yet read node expandable.
    ''' </summary>
    Private Const DummyNodeText As String = "..."

    Private _drives As DriveCollection
    Private _rootNode As TreeNode

    Public Sub New()

        Me.HideSelection = False

        ' Bildliste für die Symbole zuweisen
        Dim imageLists As New DialogImageLists
        Me.ImageList = imageLists.SmallImages

    End Sub

    'Gets or sets a list of valid drives
    Public Property Drives() As DriveCollection
        Get
            Return _drives
        End Get
        Set(value As DriveCollection)
            _drives = value
        End Set
    End Property

    ''' <summary>
    ''' Shows the computer node with one node per drive or share and selects the computer node.
    ''' </summary>
    Public Sub ShowDrives()

        Me.BeginUpdate()
        Try
            Me.Nodes.Clear()

            If (Me.Drives Is Nothing) Then
                Throw DialogExceptionMananger.General(My.Resources.Resources.ErrorNoDrives)
            End If

            _rootNode = Me.Nodes.Add("computer", My.Resources.TextComputer, "imgComputer", "imgComputer")

            For Each drive As Drive In Me.Drives
                Dim driveNode As TreeNode = _rootNode.Nodes.Add(drive.Key.ToLower, drive.Label, drive.ImageKey, drive.ImageKey)
                driveNode.Tag = If(Not drive.IsNetworkShare, New DirectoryInfo(drive.DriveInfo.Name), drive.ShareInfo)
                ' Only a ready drive can be opened.
                If drive.IsReady Then
                    driveNode.Nodes.Add(DummyNodeText)
                End If
            Next

            _rootNode.Expand()
        Finally
            Me.EndUpdate()
        End Try

        Me.SelectedNode = _rootNode

    End Sub

    ''' <summary>
    ''' Selects the node of the given directory, opening the nodes on the way. A directory on no
    ''' known drive, or a part of the path that does not exist, selects the deepest node found.
    ''' </summary>
    Public Sub SetDir(dir As DirectoryInfo)

        If (dir Is Nothing) OrElse (_rootNode Is Nothing) Then Return

        ' The drive whose key is the longest leading part of the path holds the directory.
        Dim fullName As String = dir.FullName
        Dim node As TreeNode = Nothing
        For Each driveNode As TreeNode In _rootNode.Nodes
            Dim key As String = DirectCast(driveNode.Tag, DirectoryInfo).FullName
            If fullName.StartsWith(key, StringComparison.InvariantCultureIgnoreCase) AndAlso
               (node Is Nothing OrElse key.Length > DirectCast(node.Tag, DirectoryInfo).FullName.Length) Then
                node = driveNode
            End If
        Next

        If node Is Nothing Then Return

        Dim rest As String = fullName.Substring(DirectCast(node.Tag, DirectoryInfo).FullName.Length)
        For Each part As String In rest.Split(New Char() {Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar}, StringSplitOptions.RemoveEmptyEntries)
            node.Expand()
            Dim child As TreeNode = Nothing
            For Each candidate As TreeNode In node.Nodes
                If TypeOf candidate.Tag Is DirectoryInfo AndAlso String.Equals(DirectCast(candidate.Tag, DirectoryInfo).Name, part, StringComparison.InvariantCultureIgnoreCase) Then
                    child = candidate
                    Exit For
                End If
            Next
            If child Is Nothing Then Exit For
            node = child
        Next

        ' Selecting an already selected node raises no AfterSelect, so the directory is reported
        ' here then.
        If Me.SelectedNode Is node Then
            Me.OnDirectoryChanged(DirectCast(node.Tag, DirectoryInfo))
        Else
            Me.SelectedNode = node
        End If
        node.EnsureVisible()

    End Sub

    ''' <summary>
    ''' Replaces the placeholder of a node by its subdirectories.
    ''' </summary>
    Private Sub FillNode(node As TreeNode)

        If node.Nodes.Count <> 1 OrElse node.Nodes(0).Tag IsNot Nothing OrElse node.Nodes(0).Text <> DummyNodeText Then Return

        node.Nodes.Clear()
        Try
            Me.Cursor = Cursors.WaitCursor
            For Each directory As DirectoryInfo In DirectCast(node.Tag, DirectoryInfo).GetDirectories().OrderBy(Function(d) d.Name, StringComparer.CurrentCultureIgnoreCase)
                Dim child As TreeNode = node.Nodes.Add(directory.FullName.ToLower, directory.Name, "imgFolder", "imgFolder")
                child.Tag = directory
                child.Nodes.Add(DummyNodeText)
            Next
        Catch ex As Exception
            Me.OnErrorOccured(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Protected Overridable Sub OnErrorOccured(ex As Exception)

        RaiseEvent ErrorOccured(Me, New ErrorOccuredEventArgs(ex))

    End Sub

    Protected Overridable Sub OnDirectoryChanged(dir As DirectoryInfo)

        RaiseEvent DirectoryChanged(Me, New DirectoryChangedEventArgs(dir))

    End Sub

#Region " Overrides "

    Protected Overrides Sub OnBeforeExpand(e As TreeViewCancelEventArgs)

        MyBase.OnBeforeExpand(e)

        If e.Node IsNot _rootNode Then
            Me.FillNode(e.Node)
        End If

    End Sub

    Protected Overrides Sub OnAfterSelect(e As TreeViewEventArgs)

        MyBase.OnAfterSelect(e)

        If e.Node Is _rootNode Then
            RaiseEvent DirectoryChanged(Me, New DirectoryChangedEventArgs(True))
        ElseIf TypeOf e.Node.Tag Is DirectoryInfo Then
            Me.OnDirectoryChanged(DirectCast(e.Node.Tag, DirectoryInfo))
        End If

    End Sub

#End Region

End Class
