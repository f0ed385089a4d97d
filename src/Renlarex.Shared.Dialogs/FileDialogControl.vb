Imports System.IO
Imports System.ComponentModel

''' <summary>
''' Hosts a directory tree and a file list that share one DriveCollection, shows the tree's current
''' directory in the list, and passes the list's file selection on to the host.
''' </summary>
Friend Class FileDialogControl
    Public Event FilesSelected As EventHandler(Of FilesSelectedEventArgs)

    Private _searchPattern As String = "*"
    Private _currentDir As DirectoryInfo
    Private _drives As DriveCollection

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        Me.InitializeComponent()

        ' Laufwerksliste erstellen und der Dateiliste und dem Verzeichnisbaum zuweisen
        _drives = New DriveCollection
        ' Both views get the same DriveCollection instance, so a share added in SetDirectory is
        ' known to both. The list shows no directory whose root is missing from it.
        Me.ListFiles.Drives = _drives
        Me.TreeDirectories.Drives = _drives

        ' Alle Laufwerke im Verzeichnisbaum anzeigen
        Me.TreeDirectories.ShowDrives()

    End Sub

    'Shows or sets if multiselect in listview is enabled
    Public Property AllowMultiSelect() As Boolean
        Get
            Return Me.ListFiles.MultiSelect
        End Get
        Set(value As Boolean)
            Me.ListFiles.MultiSelect = value
        End Set
    End Property

    'Shows or sets the search pattern for this browse dialog
    Public Property SearchPattern() As String
        Get
            Return _searchPattern
        End Get
        Set(value As String)

            ' Nothing or an empty string becomes "*". Every assignment refreshes the list at once,
            ' even when the pattern is unchanged.
            If String.IsNullOrEmpty(value) Then
                _searchPattern = "*"
            Else
                _searchPattern = value
            End If

            Me.RefreshFileList()

        End Set
    End Property

    'Gets all selected files
    Public ReadOnly Property SelectedFiles() As IEnumerable(Of FileInfo)
        Get
            Return Me.ListFiles.SelectedFiles
        End Get
    End Property


    'Refreshes the file list of the content browser
    Public Sub RefreshFileList()

        ' This clears the error cover left by an earlier failure. A new error raised during the
        ' refresh hides the list again through ErrorOccured.
        Me.LabelError.Text = Nothing
        Me.ListFiles.Visible = True

        ' This is Nothing while the computer root is selected, so the drive listing stays in
        ' place.
        If (_currentDir IsNot Nothing) Then
            Me.ListFiles.ShowDirectoriesAndFiles(_currentDir, _searchPattern)
        End If

    End Sub

    ''' <summary>
    ''' Sets the current directory
    ''' </summary>
    ''' <param name="newDir">New directory</param>
    Public Sub SetDirectory(newDir As DirectoryInfo)

        If (newDir Is Nothing) Then Return

        Dim path As String = newDir.FullName
        ' Only UNC paths are walked up to an existing parent. Example: for a missing
        ' \\srv\share\a\b, b is tried first, then a. A local path goes to the tree unchanged, even
        ' if it does not exist.
        If (path.StartsWith("\\")) Then

            ' Liegt das Verzeichnis im Netzwerk, zum ersten existierenden übergeordneten Verzeichnis wechseln
            Do While newDir IsNot Nothing AndAlso Not newDir.Exists
                newDir = newDir.Parent
            Loop
            If (newDir Is Nothing) Then Return

            ' Ist das Verzeichnis noch nicht bei den Laufwerken registriert, hinzufügen und den Verzeichnisbaum aktualisieren
            If (Me._drives.Contains(newDir.FullName.ToLower) = False) Then

                ' Der Verzeichnisbaum zeigt danach alle Laufwerke neu an
                Me._drives.Add(newDir)
                ' Redrawing the tree is needed so that the newly added share gets a node before
                ' SetDir looks for it.
                Me.TreeDirectories.ShowDrives()

            End If

        End If

        ' Verzeichnis im Verzeichnisbaum auswählen
        Me.TreeDirectories.SetDir(newDir)

    End Sub

    ''' <summary>
    ''' Gets the current directory
    ''' </summary>
    ''' <returns>Current directory or Nothing if no directory is selected</returns>
    ''' <remarks>
    ''' With the function of <see cref="FileDialogControl.SetDirectory"/> you can always set the current directory manually
    ''' </remarks>
    Public ReadOnly Property CurrentDir As DirectoryInfo
        Get
            Return Me._currentDir
        End Get
    End Property

    'Selects or deselects the given file
    Public Sub SelectFile(file As FileInfo)

        Me.ListFiles.SelectFile(file)

    End Sub

    'Raises the <see cref="FileDialogControl.FilesSelected" /> event
    Protected Overridable Sub OnFilesSelected(files As IEnumerable(Of FileInfo), isFinalSelection As Boolean)

        RaiseEvent FilesSelected(Me, New FilesSelectedEventArgs(files, isFinalSelection))

    End Sub

#Region " TreeDirectories "

    ' A new directory has been selected inside the directory tree
    Private Sub TreeDirectories_DirectoryChanged(sender As Object, e As DirectoryChangedEventArgs) Handles TreeDirectories.DirectoryChanged

        ' Handle root (computer) selection
        If e.IsRootSelected Then
            ' With no current directory, RefreshFileList does nothing until a directory is chosen
            ' again.
            Me._currentDir = Nothing
            Me.LabelError.Text = Nothing
            Me.ListFiles.Visible = True
            Me.ListFiles.ShowDrives()
        Else
            Me._currentDir = e.Directory
            Me.RefreshFileList()
        End If

    End Sub

    ' An error has occured when accessing the content of the selected directory
    Private Sub TreeOrList_ErrorOccured(sender As Object, e As ErrorOccuredEventArgs) Handles ListFiles.ErrorOccured, TreeDirectories.ErrorOccured

        ' Deactivate the list view and cover it with an error message
        Me.ListFiles.Visible = False
        Me.LabelError.Text = e.InnerException.Message

    End Sub

#End Region

#Region " ListFiles "

    ' A new directory has been double clicked inside the list view
    Private Sub ListFiles_DirectoryChanged(sender As Object, e As DirectoryChangedEventArgs) Handles ListFiles.DirectoryChanged

        ' The list is not refilled here. Only TreeDirectories_DirectoryChanged sets _currentDir
        ' and refreshes the list.
        Me.TreeDirectories.SetDir(e.Directory)

    End Sub

    ' One or more files has been selected by the user
    Private Sub ListFiles_FilesSelected(sender As Object, e As FilesSelectedEventArgs) Handles ListFiles.FilesSelected

        ' Forward the event to the caller of the dialog
        OnFilesSelected(e.Files, e.IsFinalSelection)

    End Sub
#End Region

End Class

''' <summary>
''' Carries the files together with a flag. IsFinalSelection is True only for a double-click on a
''' file in the list.
''' </summary>
Public Class FilesSelectedEventArgs : Inherits EventArgs

    Private _files As IEnumerable(Of FileInfo)
    Private _isFinalSelection As Boolean

    Public Sub New(files As IEnumerable(Of FileInfo), isFinalSelection As Boolean)
        _files = files
        _isFinalSelection = isFinalSelection
    End Sub

    ''' <summary>
    ''' The selected files
    ''' </summary>
    Public ReadOnly Property Files() As IEnumerable(Of FileInfo)
        Get

            Return _files

        End Get
    End Property

    ''' <summary>
    ''' Shows if the selection represents the finally selected files
    ''' </summary>
    Public ReadOnly Property IsFinalSelection() As Boolean
        Get

            Return _isFinalSelection

        End Get
    End Property

End Class
