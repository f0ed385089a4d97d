Imports System.IO
Imports System.Collections.ObjectModel
Imports System.Text.RegularExpressions

''' <summary>
''' Dialog zum Öffnen oder Speichern von Dateien, der die Laufwerke der <see cref="DriveCollection"/>
''' zeigt, auch die in eine Remote-Sitzung umgeleiteten Laufwerke des Clients.
''' </summary>
'''
Friend Class SageFileDialog
    Private _dialogType As DialogType
    Private _defaultExtension As String
    Private _patterns As New List(Of String)
    Private _files As New List(Of FileInfo)

    ''' <summary>
    ''' Erzeugt einen neuen Dialog.
    ''' </summary>
    ''' <param name="dialogType">Öffnen oder Speichern.</param>
    ''' <param name="filter">Filter in der Form "Text (*.txt)|*.txt|Alle Dateien (*.*)|*.*".</param>
    ''' <param name="filterIndex">Einsbasierter Index des ersten angezeigten Filters.</param>
    ''' <param name="initialFolder">Anfangsverzeichnis oder Nothing.</param>
    ''' <param name="initialFileName">Vorgeschlagener Dateiname.</param>
    ''' <param name="defaultExtension">Erweiterung, die beim Speichern an einen Namen ohne Erweiterung angehängt wird.</param>
    ''' <param name="multiSelect">True, wenn mehrere Dateien gewählt werden können.</param>
    '''
    Friend Sub New(dialogType As DialogType, filter As String, filterIndex As Short, initialFolder As DirectoryInfo, initialFileName As String, defaultExtension As String, multiSelect As Boolean)

        If dialogType = DialogType.Invalid Then
            Throw DialogExceptionMananger.ArgumentOutOfRange("dialogType", dialogType, Nothing)
        End If

        Me.InitializeComponent()

        _dialogType = dialogType
        _defaultExtension = defaultExtension

        Me.LabelFileName.Text = My.Resources.LabelFileName
        Me.LabelFileType.Text = My.Resources.LabelFileType
        Me.ButtonOk.Text = If(dialogType = DialogType.FileSave, My.Resources.ButtonSave, My.Resources.ButtonOpen)
        Me.ButtonCancel.Text = My.Resources.ButtonCancel

        Me.FileControl.AllowMultiSelect = multiSelect

        ' Der Filter besteht aus Paaren von Beschreibung und Suchmuster.
        If Not String.IsNullOrEmpty(filter) Then
            Dim parts As String() = filter.Split("|"c)
            For i As Integer = 0 To parts.Length - 2 Step 2
                Me.ComboFileType.Items.Add(parts(i))
                _patterns.Add(parts(i + 1))
            Next
        End If
        If _patterns.Count = 0 Then
            Me.ComboFileType.Items.Add("*.*")
            _patterns.Add("*")
        End If

        ' Like the FilterIndex of the framework's file dialogs the index is one-based; 0 or a
        ' value out of range selects the nearest filter.
        Me.ComboFileType.SelectedIndex = Math.Min(Math.Max(CInt(filterIndex), 1), _patterns.Count) - 1

        Me.FileControl.SetDirectory(initialFolder)

        If Not String.IsNullOrEmpty(initialFileName) Then
            Me.TextFileName.Text = initialFileName
            If Me.FileControl.CurrentDir IsNot Nothing Then
                Me.FileControl.SelectFile(New FileInfo(Path.Combine(Me.FileControl.CurrentDir.FullName, initialFileName)))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Gibt die gewählten Dateien zurück. Die Liste ist leer, solange der Dialog nicht mit OK
    ''' geschlossen wurde.
    ''' </summary>
    '''
    Public ReadOnly Property Files As ReadOnlyCollection(Of FileInfo)
        Get
            Return _files.AsReadOnly()
        End Get
    End Property

    ''' <summary>
    ''' The names typed in the name box, relative to the current directory. Several names are
    ''' written in quotes: "a.txt" "b.txt".
    ''' </summary>
    Private Function GetEnteredFiles() As List(Of FileInfo)

        Dim result As New List(Of FileInfo)
        Dim text As String = Me.TextFileName.Text.Trim()
        If text.Length = 0 Then Return result

        Dim names As New List(Of String)
        If text.Contains("""") Then
            For Each m As Match In Regex.Matches(text, """([^""]+)""")
                names.Add(m.Groups(1).Value)
            Next
        Else
            names.Add(text)
        End If

        For Each name As String In names
            Dim fullName As String
            If Path.IsPathRooted(name) Then
                fullName = name
            ElseIf Me.FileControl.CurrentDir IsNot Nothing Then
                fullName = Path.Combine(Me.FileControl.CurrentDir.FullName, name)
            Else
                Continue For
            End If

            If _dialogType = DialogType.FileSave AndAlso Not String.IsNullOrEmpty(_defaultExtension) AndAlso
               String.IsNullOrEmpty(Path.GetExtension(fullName)) Then
                fullName &= "." & _defaultExtension.TrimStart("."c)
            End If

            result.Add(New FileInfo(fullName))
        Next

        Return result

    End Function

    Private Sub ButtonOk_Click(sender As Object, e As EventArgs) Handles ButtonOk.Click

        Dim files As List(Of FileInfo) = Me.GetEnteredFiles()

        ' A name that is a directory opens it instead of closing the dialog.
        If files.Count = 1 AndAlso Directory.Exists(files(0).FullName) Then
            Me.FileControl.SetDirectory(New DirectoryInfo(files(0).FullName))
            Me.TextFileName.Text = String.Empty
            Return
        End If

        If files.Count = 0 Then Return

        ' Only existing files can be opened; the dialog then stays open.
        If _dialogType = DialogType.FileOpen AndAlso files.Any(Function(f) Not f.Exists) Then Return

        _files = files
        Me.DialogResult = DialogResult.OK

    End Sub

    Private Sub ComboFileType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboFileType.SelectedIndexChanged

        If Me.ComboFileType.SelectedIndex >= 0 Then
            Me.FileControl.SearchPattern = _patterns(Me.ComboFileType.SelectedIndex)
        End If

    End Sub

    Private Sub FileControl_FilesSelected(sender As Object, e As FilesSelectedEventArgs) Handles FileControl.FilesSelected

        Dim files As List(Of FileInfo) = If(e.Files Is Nothing, New List(Of FileInfo), e.Files.ToList())

        If files.Count = 1 Then
            Me.TextFileName.Text = files(0).Name
        ElseIf files.Count > 1 Then
            Me.TextFileName.Text = String.Join(" ", files.Select(Function(f) """" & f.Name & """"))
        End If

        ' A double-click on a file completes the selection.
        If e.IsFinalSelection AndAlso files.Count > 0 Then
            Me.ButtonOk.PerformClick()
        End If

    End Sub

End Class
