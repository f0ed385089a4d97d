Imports System.IO
Imports System.ComponentModel

''' <summary>
''' Details view with name, date and size columns, showing either the drives or one directory. Each
''' item's Tag holds the object that double-click and selection handling dispatch on.
''' </summary>
Friend Class FileSystemListView : Inherits ListView
    Public Event ErrorOccured As EventHandler(Of ErrorOccuredEventArgs)
    Public Event DirectoryChanged As EventHandler(Of DirectoryChangedEventArgs)
    Public Event FilesSelected As EventHandler(Of FilesSelectedEventArgs)

    Private _sorter As New ColumnSorter
    Private _drives As DriveCollection
    ''' <summary>
    ''' This is Nothing until the first selection change or file double-click. Each of those builds
    ''' a new list, so a list handed out earlier is never changed afterwards.
    ''' </summary>
    Private _selectedFiles As List(Of FileInfo)

    Public Sub New()

        ' Spalten zur Listenansicht hinzufügen
        Me.Columns.Add("colName", My.Resources.Resources.ColumnName, 200)
        Me.Columns.Add("colDate", My.Resources.Resources.ColumnChangeDate, 120)
        Me.Columns.Add("colSize", My.Resources.Resources.ColumnSize, 100)
        Me.Columns("colDate").TextAlign = HorizontalAlignment.Right
        Me.Columns("colSize").TextAlign = HorizontalAlignment.Right

        ' Sortierpfeil in der Namensspalte anzeigen
        Me.Columns("colName").ImageKey = "imgArrowUp"

        Me.HideSelection = False
        Me.FullRowSelect = True
        Me.ListViewItemSorter = _sorter
        Me.ShowGroups = False

        ' Bildliste für die Symbole zuweisen
        Dim imageLists As New DialogImageLists
        Me.SmallImageList = imageLists.SmallImages

        ' Detailansicht
        Me.View = View.Details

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

    'Gets the selected files
    Public ReadOnly Property SelectedFiles As IEnumerable(Of FileInfo)
        Get
            Return _selectedFiles
        End Get
    End Property

    ''' <summary>
    ''' Display all available drives
    ''' </summary>
    Public Sub ShowDrives()

        Me.Items.Clear()

        If (Me.Drives Is Nothing) Then
            ' Items were already cleared before this throw, so the list is left empty.
            Throw DialogExceptionMananger.General(My.Resources.Resources.ErrorNoDrives)
        End If

        ' Add a list items for each drive
        For Each drive As Drive In Me.Drives
            Dim listItem As ListViewItem = Me.Items.Add(drive.Key.ToLower, drive.Label, drive.ImageKey)
            listItem.Tag = If(Not drive.IsNetworkShare, CType(drive.DriveInfo, Object), CType(drive.ShareInfo, Object))
            ' Leave date empty and only show size if it is known
            If (drive.Size > 0) Then
                listItem.SubItems.Add(String.Empty) ' Date
                listItem.SubItems.Add(drive.Size.ToString("#,##0"))
            End If
        Next

        Me.Sort()

    End Sub

    Public Sub ShowDirectoriesAndFiles(dir As DirectoryInfo, fileSearchPattern As String)

        Me.Items.Clear()
        If (dir Is Nothing) Then Return

        ' Stellen Sie sicher, dass dieses Verzeichnis in der Listenansicht angezeigt werden darf
        If Not Me.Drives.Contains(Path.GetPathRoot(dir.FullName)) Then Return

        Try

            ' An exception from enumeration goes to ErrorOccured instead of propagating. Items
            ' added before it stay in the list, and the cursor is reset in Finally.
            Me.Cursor = Cursors.WaitCursor

            '---- Zeigen alle gültigen Verzeichnisse
            For Each directory As DirectoryInfo In dir.GetDirectories

                Dim listItem As ListViewItem = Me.Items.Add(directory.FullName.ToLower, directory.Name, "imgFolder")
                listItem.SubItems.Add(directory.LastWriteTime.ToString("dd.MM.yyyy HH.mm.ss"))
                listItem.Tag = directory

            Next

            '---- Zeigen Sie alle gültigen Dateien
            Dim files As IEnumerable(Of FileInfo)

            ' SelectMany is lazy, so GetFiles for each pattern runs inside the For Each below and
            ' therefore still inside this Try. Example: "*.txt;*.csv" runs two GetFiles calls, and
            ' their results are listed in that order.
            If (fileSearchPattern Is Nothing) Then
                files = dir.GetFiles()
            ElseIf Not fileSearchPattern.Contains(";") Then
                files = dir.GetFiles(fileSearchPattern)
            Else
                ' Workaround: Mehrere Muster, getrennt durch Semikolons
                files = fileSearchPattern.Split(";"c).SelectMany(Function(x) dir.GetFiles(x))
            End If

            If files IsNot Nothing Then
                For Each file As FileInfo In files
                    ' See: http://support.microsoft.com/?id=303610
                    Dim listItem As ListViewItem = Me.Items.Add(file.FullName, file.Name, "imgDocument")
                    listItem.SubItems.Add(file.LastWriteTime.ToString("dd.MM.yyyy HH.mm.ss"))
                    listItem.SubItems.Add(file.Length.ToString("#,##0"))
                    listItem.Tag = file
                Next
            End If

            Me.Sort()

        Catch ex As Exception
            Me.OnErrorOccured(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    'Selects or deselects the given file
    Public Overloads Sub SelectFile(file As FileInfo)

        ' Lookup is by the lowercased full path. An unknown file leaves the selection as it is,
        ' but focus still moves to the list.
        If Me.Items.ContainsKey(file.FullName.ToLower) Then
            Me.Items(file.FullName.ToLower).Selected = True
        End If

        Me.Select()

    End Sub

    Protected Overridable Sub OnErrorOccured(ex As Exception)

        RaiseEvent ErrorOccured(Me, New ErrorOccuredEventArgs(ex))

    End Sub

    Protected Overridable Sub OnDirectoryChanged(dir As DirectoryInfo)

        RaiseEvent DirectoryChanged(Me, New DirectoryChangedEventArgs(dir))

    End Sub

    Protected Overridable Sub OnFilesSelected(files As IEnumerable(Of FileInfo), isFinalSelection As Boolean)

        RaiseEvent FilesSelected(Me, New FilesSelectedEventArgs(files, isFinalSelection))

    End Sub

#Region " Overrides "

    ' Zeigen Sie das Verzeichnis oder die Datei an, die doppelt angeklickt wird
    Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)

        MyBase.OnMouseDoubleClick(e)

        Dim hitInfo As ListViewHitTestInfo = Me.HitTest(e.Location)

        ' A double-click on an empty area of the list does nothing.
        If hitInfo Is Nothing OrElse hitInfo.Item Is Nothing Then Return

        ' Drive items navigate to the drive's root and directory items navigate into the
        ' directory. Anything else reports the currently selected files.
        If TypeOf hitInfo.Item.Tag Is DriveInfo Then

            ' Auf ein Laufwerk wechseln
            Me.OnDirectoryChanged(New DirectoryInfo(DirectCast(hitInfo.Item.Tag, DriveInfo).Name))

        ElseIf TypeOf hitInfo.Item.Tag Is DirectoryInfo Then

            ' Ein Verzeichnis wechseln
            Me.OnDirectoryChanged(DirectCast(hitInfo.Item.Tag, DirectoryInfo))

        Else

            ' Ausgewählte Dateien sammeln und als endgültige Auswahl melden, da der Doppelklick die Auswahl abschließt
            _selectedFiles = New List(Of FileInfo)
            For Each item As ListViewItem In Me.SelectedItems
                If TypeOf item.Tag Is FileInfo Then
                    _selectedFiles.Add(CType(item.Tag, FileInfo))
                End If
            Next
            ' The host treats this as the final choice.
            Me.OnFilesSelected(_selectedFiles, True)
        End If

    End Sub

    ' Das ausgewählte Element wurde geändert
    Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)

        MyBase.OnSelectedIndexChanged(e)

        ' Eine geänderte Auswahl ist nie endgültig
        _selectedFiles = New List(Of FileInfo)
        ' An empty selection is still reported, as an empty list, so the host can clear what it
        ' holds.
        If (Me.SelectedItems.Count = 0) Then
            Me.OnFilesSelected(_selectedFiles, False)
            Return
        End If

        ' Nur Dateien übernehmen (keine Verzeichnisse)
        For Each item As ListViewItem In Me.SelectedItems
            ' Directories are skipped. If only directories are selected, no event is raised and
            ' SelectedFiles is an empty list.
            If TypeOf item.Tag Is FileInfo Then
                _selectedFiles.Add(CType(item.Tag, FileInfo))
            End If
        Next
        If _selectedFiles.Count > 0 Then
            Me.OnFilesSelected(_selectedFiles, False)
        End If

    End Sub


    Protected Overrides Sub OnColumnClick(e As ColumnClickEventArgs)

        MyBase.OnColumnClick(e)

        ' Determine whether the column is the same as the last column clicked.
        If (e.Column = _sorter.SortColumn) Then

            ' Reverse the current sort direction for this column.
            If (_sorter.SortOrder = SortOrder.Ascending) Then
                _sorter.SortOrder = SortOrder.Descending
                Me.Columns(e.Column).ImageKey = "imgArrowDown"
            Else
                _sorter.SortOrder = SortOrder.Ascending
                Me.Columns(e.Column).ImageKey = "imgArrowUp"
            End If

        Else

            ' Set the column number that is to be sorted; default to ascending.
            Me.Columns(_sorter.SortColumn).ImageKey = Nothing
            ' Get the current alignment of that column. 
            Me.Columns(_sorter.SortColumn).TextAlign = Me.Columns(_sorter.SortColumn).TextAlign
            _sorter.SortColumn = e.Column
            _sorter.SortOrder = SortOrder.Ascending
            Me.Columns(e.Column).ImageKey = "imgArrowUp"

        End If

        ' Sorting runs through _sorter, which now holds the new column and order.
        Me.Sort()

    End Sub

#End Region

End Class
