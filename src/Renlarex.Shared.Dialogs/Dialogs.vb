Imports System.IO


''' <summary>
''' Stellt Hilfsfunktionen für den Dialogzugriff zur Verfügung.
''' </summary>
''' 
Public NotInheritable Class Dialogs
    Private Sub New()
    End Sub


    ''' <summary>
    ''' Initialisiert den <see cref="OpenFileDialog"/> und gibt die ausgewählte Datei oder Nothing, wenn der Dialog abgebrochen wurde, zurück.
    ''' </summary>
    ''' <param name="owner">Besitzer-Fenster.</param>
    ''' <param name="title"><see cref="Title"/> des Dialogs.</param>
    ''' <param name="filter"><see cref="Filter"/> des Dialogs.</param>
    ''' <param name="filterIndex"><see cref="FilterIndex"/> des Dialogs.</param>
    ''' <param name="initialFolder"><see cref="InitialDirectory"/> des Dialogs.</param>
    ''' <param name="initialFileName"><see cref="FileName"/> des Dialogs.</param>
    ''' <returns>Die ausgewählte Datei oder Nothing, wenn der Dialog abgebrochen wurde.</returns>
    '''
    Public Shared Function GetFileForOpening(
        owner As IWin32Window, title As String,
        filter As String, filterIndex As Short,
        initialFolder As DirectoryInfo, initialFileName As String) As FileInfo

        ' Every method in this class shows a modal dialog and returns Nothing on cancel. A
        ' title that is Nothing or empty is replaced by a resource default.
        Dim res As FileInfo = Nothing

        If String.IsNullOrEmpty(title) Then
            title = My.Resources.DefaultFileOpenTitle
        End If

        ' The only difference from GetFilesForOpening is the last argument, False here. No
        ' default extension is passed when opening.
        Using fileDlg As New SageFileDialog(DialogType.FileOpen, filter, filterIndex, initialFolder, initialFileName, String.Empty, False)
            ' The title is set after construction and before ShowDialog.
            fileDlg.Text = title
            If fileDlg.ShowDialog(owner) = DialogResult.OK Then
                ' OK is taken to mean at least one file was chosen. The result is read inside
                ' the Using block, before the dialog is disposed.
                res = fileDlg.Files(0)
            End If
        End Using

        Return res
    End Function

    ''' <summary>
    ''' Initialisiert den <see cref="OpenFileDialog"/> und gibt die ausgewählten Dateien oder Nothing, wenn der Dialog abgebrochen wurde, zurück.
    ''' </summary>
    ''' <param name="owner">Besitzer-Fenster.</param>
    ''' <param name="title"><see cref="Title"/> des Dialogs.</param>
    ''' <param name="filter"><see cref="Filter"/> des Dialogs.</param>
    ''' <param name="filterIndex"><see cref="FilterIndex"/> des Dialogs.</param>
    ''' <param name="initialFolder"><see cref="InitialDirectory"/> des Dialogs.</param>
    ''' <param name="initialFileName"><see cref="FileName"/> des Dialogs.</param>
    ''' <returns>Die ausgewählten Dateien oder Nothing, wenn der Dialog abgebrochen wurde.</returns>
    ''' 
    Public Shared Function GetFilesForOpening(
        owner As IWin32Window, title As String,
        filter As String, filterIndex As Short,
        initialFolder As DirectoryInfo, initialFileName As String) As IEnumerable(Of FileInfo)

        ' On cancel this returns Nothing, not an empty sequence, so callers must check for
        ' Nothing.
        Dim files As IEnumerable(Of FileInfo) = Nothing

        If String.IsNullOrEmpty(title) Then
            title = My.Resources.DefaultFileOpenMultiSelectTitle
        End If

        Using fileDlg As New SageFileDialog(DialogType.FileOpen, filter, filterIndex, initialFolder, initialFileName, String.Empty, True)
            fileDlg.Text = title
            If fileDlg.ShowDialog(owner) = DialogResult.OK Then
                ' The dialog's own Files collection is returned as it is.
                files = fileDlg.Files
            End If
        End Using

        Return files
    End Function

    ''' <summary>
    ''' Initialisiert den <see cref="SaveFileDialog"/> und gibt den gespeicherten Pfad oder Nothing, wenn der Dialog abgebrochen wurde, zurück.
    ''' </summary>
    ''' <param name="title"><see cref="Title"/> des Dialogs.</param>
    ''' <param name="filter"><see cref="Filter"/> des Dialogs.</param>
    ''' <param name="filterIndex"><see cref="FilterIndex"/> des Dialogs.</param>
    ''' <param name="initialFolder"><see cref="InitialDirectory"/> des Dialogs.</param>
    ''' <param name="initialFileName"><see cref="FileName"/> des Dialogs.</param>
    ''' <param name="defaultExtension"><see cref="DefaultExt"/> des Dialogs.</param>
    ''' <returns>Der gespeicherte Pfad oder Nothing, wenn der Dialog abgebrochen wurde.</returns>
    ''' 
    Public Shared Function GetFileForSaving(
        owner As IWin32Window, title As String,
        filter As String, filterIndex As Short,
        initialFolder As DirectoryInfo,
        initialFileName As String, defaultExtension As String) As FileInfo

        Dim res As FileInfo = Nothing

        If String.IsNullOrEmpty(title) Then
            title = My.Resources.DefaultFileSaveTitle
        End If

        ' Unlike the open methods, this one passes the default extension through.
        Using fileDlg As New SageFileDialog(DialogType.FileSave, filter, filterIndex, initialFolder, initialFileName, defaultExtension, False)
            fileDlg.Text = title
            If fileDlg.ShowDialog(owner) = DialogResult.OK Then
                res = fileDlg.Files(0)
            End If
        End Using

        Return res
    End Function

    ''' <summary>
    ''' Initialisiert den <see cref="FolderNameEditor"/> und gibt das ausgewählte Verzeichnis oder Nothing, wenn der Dialog abgebrochen wurde, zurück.
    ''' </summary>
    ''' <param name="owner">Besitzer-Fenster.</param>
    ''' <param name="title"><see cref="Title"/> des Dialogs.</param>
    ''' <param name="text">Beschreibter Text des Dialogs.</param>
    ''' <param name="initialDirectory">Initialverzeichnis des Dialogs.</param>
    ''' <returns>Das ausgewählte Verzeichnis oder Nothing, wenn der Dialog abgebrochen wurde.</returns>
    ''' 
    Public Shared Function GetDirectory(owner As IWin32Window, title As String, text As String, initialDirectory As String) As DirectoryInfo
        Dim res As DirectoryInfo = Nothing

        If String.IsNullOrEmpty(title) Then
            title = My.Resources.DefaultGetDirectoryTitle
        End If

        Using dirDlg As New SageDirectoryDialog(text, initialDirectory)
            dirDlg.Text = title
            If dirDlg.ShowDialog(owner) = DialogResult.OK Then
                ' The directory is read before Using disposes the dialog.
                res = dirDlg.Directory
            End If
        End Using

        Return res
    End Function
End Class
