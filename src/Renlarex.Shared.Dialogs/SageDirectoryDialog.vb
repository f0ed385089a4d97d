Imports System.IO

''' <summary>
''' Dialog zur Auswahl eines Verzeichnisses, der die Laufwerke der <see cref="DriveCollection"/>
''' zeigt, auch die in eine Remote-Sitzung umgeleiteten Laufwerke des Clients.
''' </summary>
'''
Friend Class SageDirectoryDialog
    Private _directory As DirectoryInfo

    ''' <summary>
    ''' Erzeugt einen neuen Dialog.
    ''' </summary>
    ''' <param name="text">Beschreibender Text über dem Verzeichnisbaum.</param>
    ''' <param name="initialDirectory">Anfangsverzeichnis oder ein leerer Text.</param>
    '''
    Friend Sub New(text As String, initialDirectory As String)

        Me.InitializeComponent()

        Me.LabelText.Text = text
        Me.LabelText.Visible = Not String.IsNullOrEmpty(text)
        Me.ButtonOk.Text = My.Resources.ButtonOk
        Me.ButtonCancel.Text = My.Resources.ButtonCancel

        Dim drives As New DriveCollection
        Me.TreeDirectories.Drives = drives
        Me.TreeDirectories.ShowDrives()

        If Not String.IsNullOrEmpty(initialDirectory) Then
            Dim dir As New DirectoryInfo(initialDirectory)

            ' As in the file dialog, a network directory is walked up to its first existing
            ' parent, and a share not yet known is added to the drives.
            If dir.FullName.StartsWith("\\") Then
                Do While dir IsNot Nothing AndAlso Not dir.Exists
                    dir = dir.Parent
                Loop
                If dir IsNot Nothing AndAlso Not drives.Contains(dir.FullName.ToLower) Then
                    drives.Add(dir)
                    Me.TreeDirectories.ShowDrives()
                End If
            End If

            Me.TreeDirectories.SetDir(dir)
        End If

    End Sub

    ''' <summary>
    ''' Gibt das ausgewählte Verzeichnis zurück oder Nothing, solange der Computer ausgewählt ist.
    ''' </summary>
    '''
    Public ReadOnly Property Directory As DirectoryInfo
        Get
            Return _directory
        End Get
    End Property

    Private Sub TreeDirectories_DirectoryChanged(sender As Object, e As DirectoryChangedEventArgs) Handles TreeDirectories.DirectoryChanged

        _directory = If(e.IsRootSelected, Nothing, e.Directory)
        Me.LabelError.Text = Nothing
        Me.ButtonOk.Enabled = _directory IsNot Nothing

    End Sub

    Private Sub TreeDirectories_ErrorOccured(sender As Object, e As ErrorOccuredEventArgs) Handles TreeDirectories.ErrorOccured

        Me.LabelError.Text = e.InnerException.Message

    End Sub

    Private Sub ButtonOk_Click(sender As Object, e As EventArgs) Handles ButtonOk.Click

        If _directory Is Nothing Then Return
        Me.DialogResult = DialogResult.OK

    End Sub

End Class
