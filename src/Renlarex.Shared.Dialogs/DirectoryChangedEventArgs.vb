Imports System.IO


''' <summary>
''' Enthält Daten für das <see cref="SageDirectoryBrowser.DirectoryChanged"/>-Event.
''' </summary>
''' 
Public Class DirectoryChangedEventArgs
    Inherits EventArgs

    Private _dir As DirectoryInfo
    Private _isRootSelected As Boolean


    ''' <summary>
    ''' Erzeugt ein neues Objekt.
    ''' </summary>
    ''' <param name="dir">Das in der <see cref="SageDirectoryBrowser"/> ausgewählte Verzeichnis.</param>
    ''' 
    Public Sub New(dir As DirectoryInfo)
        ' A null dir is rejected, so Directory is never Nothing after this constructor.
        If dir Is Nothing Then
            Throw New ArgumentNullException("dir")
        End If

        _dir = dir
    End Sub

    ''' <summary>
    ''' Erzeugt ein neues Objekt. Wird ein Kontextmenüeintrag in der Wurzelebene der <see cref="SageDirectoryBrowser"/> selektiert, so können 
    ''' nur verfügbare Kontextmenüeinträge angezeigt werden.
    ''' </summary>
    ''' <param name="isRootSelected">True, falls die Wurzelebene selektiert ist.</param>
    ''' 
    Public Sub New(isRootSelected As Boolean)
        _isRootSelected = isRootSelected
    End Sub


    ''' <summary>
    ''' Gibt das in der <see cref="SageDirectoryBrowser"/> ausgewählte Verzeichnis zurück.
    ''' </summary>
    ''' 
    Public ReadOnly Property Directory As DirectoryInfo
        Get
            Return _dir
        End Get
    End Property

    ''' <summary>
    ''' This is False when the object was built with a directory.
    ''' </summary>
    Public ReadOnly Property IsRootSelected As Boolean
        Get
            Return _isRootSelected
        End Get
    End Property
End Class
