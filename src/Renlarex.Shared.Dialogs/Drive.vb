' Wraps either a local or mapped drive (DriveInfo) or a UNC network share (DirectoryInfo), and
' computes once the icon key, display label and size a drive list needs. Which of DriveInfo and
' ShareInfo is set depends on the constructor used, and IsNetworkShare, Key and IsReady branch on
' that. A mapped network drive gets its UNC target from a WMI query in GetUNCPath. A share opened
' from a remote session can be labelled as the client's drive letter.
Imports System.Management
Imports System.IO


''' <summary>
''' Kapselt ein Laufwerk bzw. ein Netzwerk-Share.
''' </summary>
''' 
Public Class Drive
    Private _driveInfo As DriveInfo
    Private _shareInfo As DirectoryInfo
    Private _imageKey As String
    Private _label As String
    ''' <summary>
    ''' Total size in bytes, read once at construction; it is 0 for shares and for drives that were
    ''' not ready at that moment.
    ''' </summary>
    Private _size As Long


    Public Sub New(driveInfo As DriveInfo)
        If driveInfo Is Nothing Then
            Throw DialogExceptionMananger.ArgumentNull("driveInfo")
        End If

        _driveInfo = driveInfo
        _shareInfo = Nothing
        _imageKey = GetImageName(_driveInfo.DriveType)
        ' GetDriveLabel reads through the DriveInfo property, so _driveInfo has to be assigned
        ' before this call.
        _label = GetDriveLabel()

        If _driveInfo.IsReady Then
            _size = _driveInfo.TotalSize
        End If
    End Sub

    Public Sub New(shareInfo As DirectoryInfo)
        Me.New(shareInfo, Nothing)
    End Sub

    Public Sub New(shareInfo As DirectoryInfo, clientComputerName As String)
        If shareInfo Is Nothing Then
            Throw DialogExceptionMananger.ArgumentNull("shareInfo")
        End If

        ' Only UNC paths are accepted, for example \\srv\data.
        If Not shareInfo.FullName.StartsWith("\\") Then
            Throw DialogExceptionMananger.Argument(String.Format(My.Resources.ErrorNotANetworkShare, shareInfo.FullName), "shareInfo")
        End If

        ' A client name is allowed only for paths redirected through \\tsclient\, and that prefix
        ' is compared without regard to case.
        If Not String.IsNullOrEmpty(clientComputerName) _
            AndAlso Not shareInfo.FullName.ToLower.StartsWith("\\tsclient\") Then
            Throw DialogExceptionMananger.Argument(String.Format(My.Resources.ErrorInvalidComputerName, shareInfo.FullName))
        End If

        _driveInfo = Nothing
        _shareInfo = shareInfo
        _imageKey = GetImageName(DriveType.Network)
        _label = GetShareLabel(clientComputerName)
        _size = 0
    End Sub

    Private Function GetDriveLabel() As String
        Dim uncPath As String = Nothing

        If DriveInfo.IsReady Then
            If DriveInfo.DriveType = DriveType.Network Then
                uncPath = GetUNCPath(DriveInfo.Name)
            Else
                uncPath = DriveInfo.VolumeLabel
            End If
        End If

        If Not String.IsNullOrEmpty(uncPath) Then
            Return String.Format("{0} ({1})", DriveInfo.Name, uncPath)
        Else
            Return DriveInfo.Name
        End If
    End Function

    Private Function GetShareLabel(clientComputerName As String) As String
        If String.IsNullOrEmpty(clientComputerName) Then
            ' Example: \\srv\data splits at its last backslash into "data (\\srv)".
            Dim index As Integer = ShareInfo.FullName.LastIndexOf("\")
            Return String.Format("{0} ({1})", ShareInfo.FullName.Substring(index + 1), ShareInfo.FullName.Substring(0, index))
        Else
            ' Takes the last character of the path as a drive letter: \\tsclient\C gives "C:\ ("
            ' followed by the TextOn resource and the client name.
            Return String.Format("{0}:\ ({1} {2})", ShareInfo.FullName.Substring(ShareInfo.FullName.Length - 1), My.Resources.TextOn, clientComputerName)
        End If
    End Function

    Public ReadOnly Property IsNetworkShare As Boolean
        Get
            Return (_shareInfo IsNot Nothing)
        End Get
    End Property

    Public ReadOnly Property ImageKey As String
        Get
            Return _imageKey
        End Get
    End Property

    Public ReadOnly Property Label As String
        Get
            Return _label
        End Get
    End Property

    Public ReadOnly Property Size As Long
        Get
            Return _size
        End Get
    End Property

    Public ReadOnly Property DriveInfo As DriveInfo
        Get
            Return _driveInfo
        End Get
    End Property

    Public ReadOnly Property ShareInfo As DirectoryInfo
        Get
            Return _shareInfo
        End Get
    End Property

    Public ReadOnly Property Key As String
        Get
            ' Shares are keyed by their full path and drives by their root name such as C:\;
            ' DriveCollection uses this value as its key.
            If IsNetworkShare Then
                Return ShareInfo.FullName
            Else
                Return DriveInfo.Name
            End If
        End Get
    End Property

    Public ReadOnly Property IsReady As Boolean
        Get
            If IsNetworkShare Then
                ' Shares report ready without any access to the network.
                Return True
            Else
                Return DriveInfo.IsReady
            End If
        End Get
    End Property

    Public Shared Function GetImageName(driveType As DriveType) As String
        Select Case driveType
            Case DriveType.Unknown
                Return "imgUnknown"

            Case DriveType.NoRootDirectory
                Return "imgUnknown"

            Case DriveType.Removable
                Return "imgRemovable"

            Case DriveType.Fixed
                Return "imgFixed"

            Case DriveType.Network
                Return "imgNetworkShare"

            Case DriveType.CDRom
                Return "imgCD"

            Case DriveType.Ram
                Return "imgRAM"

            Case Else
                Return "imgUnknown"
        End Select
    End Function

    ''' <summary>
    ''' Returns the input unchanged if it is already UNC. Otherwise it returns the provider path of
    ''' a mapped network drive, or Nothing for any other drive or on any failure.
    ''' </summary>
    Public Shared Function GetUNCPath(drive As String) As String
        If drive.StartsWith("\\") Then
            Return drive
        End If

        ' The WMI device ID has no trailing separator, so Z:\ becomes Z:.
        drive = Directory.GetDirectoryRoot(drive).Replace(Path.DirectorySeparatorChar, String.Empty)

        Try
            Using share As New ManagementObject(String.Format("Win32_LogicalDisk='{0}'", drive))

                ' In Win32_LogicalDisk, DriveType 4 marks a network drive, whose ProviderName
                ' holds the UNC path.
                If Convert.ToUInt32(share("DriveType")) = 4 Then   'Netzwerkshare
                    Return Convert.ToString(share("ProviderName"))
                Else
                    Return Nothing
                End If
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
End Class
