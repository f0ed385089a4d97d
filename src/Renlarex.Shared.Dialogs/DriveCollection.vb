' Fills itself on construction with the machine's drives and, when a remote client name is found,
' with the client's redirected \\tsclient\ shares, leaving out anything listed by
' SOOEHelpers.GetDrivesToExclude. Items are keyed by Drive.Key, and keys are compared ignoring
' case.
Imports System.Collections.ObjectModel
Imports System.IO


''' <summary>
''' Stellt eine Auflistung aller Laufwerke / Shares dar.
''' </summary>
''' 
Public Class DriveCollection
    Inherits KeyedCollection(Of String, Drive)


    Public Sub New()
        MyBase.New(StringComparer.InvariantCultureIgnoreCase)

        Dim drives As IEnumerable(Of DriveInfo)
        Dim shares As IEnumerable(Of String)
        Dim currentDrive As DriveInfo
        Dim share As String
        Dim clientComputerName As String
        ' Entries are checked against lowercased drive names and share paths using default string
        ' equality, so they only match if written in lowercase, for example "c:\".
        Dim drivesToExclude As IEnumerable(Of String) = SOOEHelpers.GetDrivesToExclude()

        If drivesToExclude Is Nothing Then
            drivesToExclude = {}
        End If

        drives = DriveInfo.GetDrives
        For Each currentDrive In drives
            If Not drivesToExclude.Contains(currentDrive.Name.ToLower) Then
                ' Add throws on a key that is already present, ignoring case, which would abort
                ' construction.
                Add(currentDrive)
            End If
        Next

        shares = COMHelper.GetNetworkDrives()
        clientComputerName = COMHelper.GetClientNameInRemoteSession

        ' Redirected shares are added only when a client name was found; if there are no shares,
        ' the constructor ends early.
        If Not String.IsNullOrEmpty(clientComputerName) Then
            If shares Is Nothing OrElse shares.Count = 0 Then
                Exit Sub
            End If

            For Each share In shares
                If Not drivesToExclude.Contains(share.ToLower) Then
                    ' The Drive constructor throws for a path outside \\tsclient\;
                    ' GetNetworkDrives only returns such paths.
                    Add(New DirectoryInfo(share), clientComputerName)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Gibt den Key für ein Element zurück.
    ''' </summary>
    ''' 
    Protected Overrides Function GetKeyForItem(item As Drive) As String
        Return item.Key
    End Function

    ''' <summary>
    ''' Fügt ein neues Laufwerk hinzu.
    ''' </summary>
    ''' 
    Public Overloads Sub Add(driveInfo As DriveInfo)
        MyBase.Add(New Drive(driveInfo))
    End Sub

    ''' <summary>
    ''' Fügt ein neues Share hinzu.
    ''' </summary>
    ''' 
    Public Overloads Sub Add(shareInfo As DirectoryInfo)
        MyBase.Add(New Drive(shareInfo))
    End Sub

    ''' <summary>
    ''' Fügt ein neues Share hinzu.
    ''' </summary>
    ''' 
    Public Overloads Sub Add(shareInfo As DirectoryInfo, clientComputerName As String)
        MyBase.Add(New Drive(shareInfo, clientComputerName))
    End Sub
End Class
