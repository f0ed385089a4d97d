Imports System.Runtime.InteropServices
Imports System.Collections.Generic


''' <summary>
''' Einige Funktionen zum Umgang mit COM-Objekten.
''' </summary>
''' 
Public NotInheritable Class COMHelper
    ''' <summary>
    ''' -1 selects the session of the calling process.
    ''' </summary>
    Private Const WTS_CURRENT_SESSION As Integer = -1
    ' Current computer
    Private Shared ReadOnly WTS_CURRENT_COMPUTER As IntPtr = IntPtr.Zero


    ''' <summary>
    ''' These members are passed to the API by position, so their order must not change.
    ''' WTSClientName is member 10.
    ''' </summary>
    Private Enum WTS_INFO_CLASS
        WTSInitialProgram

        WTSApplicationName
        WTSWorkingDirectory
        WTSOEMId
        WTSSessionId
        WTSUserName
        WTSWinStationName
        WTSDomainName
        WTSConnectState
        WTSClientBuildNumber
        WTSClientName
        WTSClientDirectory
        WTSClientProductId
        WTSClientHardwareId
        WTSClientAddress
        WTSClientDisplay
        WTSClientProtocolType
    End Enum


    Private Sub New()
        ' COMHelper wird nie instanziiert
    End Sub


    Private Declare Auto Function WTSQuerySessionInformation Lib "wtsapi32.dll" Alias "WTSQuerySessionInformation" (serverHandle As IntPtr, sessionID As Integer, infoClass As WTS_INFO_CLASS, ByRef buffer As IntPtr, ByRef count As UInteger) As Boolean

    Private Declare Sub WTSFreeMemory Lib "wtsapi32.dll" Alias "WTSFreeMemory" (memory As IntPtr)


    ''' <summary>
    ''' Gibt den Client-Namen der aktuellen Session zurück. Der Name kann vom Computername in der Netzwerkumgebung abweichen, z.B. wenn versucht wird,
    ''' von Linux mit dem Werkzeug rdesktop mehrere Sitzungen von einem Gerät aus bereitzustellen. In diesem Fall ist der Name der Sitzung Bestandteil
    ''' des Clientnamens.
    ''' </summary>
    ''' <returns>Der Client-Name.</returns>
    ''' 
    Public Shared Function GetClientNameInRemoteSession() As String
        Dim pBuf As IntPtr = Nothing
        Dim cnt As Integer
        Dim res As String = Nothing

        Try
            ' On failure or an exception the result is Nothing. The API allocates the buffer,
            ' and it is released here only after the string has been copied out of it.
            If WTSQuerySessionInformation(WTS_CURRENT_COMPUTER, WTS_CURRENT_SESSION, WTS_INFO_CLASS.WTSClientName, pBuf, cnt) Then
                res = Marshal.PtrToStringAuto(pBuf)
                WTSFreeMemory(pBuf)
            End If
        Catch ex As Exception
            TraceLog.ErrorFormat(TraceLog.Logger, "Fehler beim Ermitteln des Client-Namens der Remote-Sitzung. {0}", ex.ToString())
        End Try

        Return res
    End Function

    ''' <summary>
    ''' Gibt die in den Remote-Desktop umgeleiteten lokalen Laufwerke zurück.
    ''' </summary>
    ''' 
    Public Shared Function GetNetworkDrives() As IEnumerable(Of String)
        Dim Drive As String, networkDrives As Object
        Dim zaehler As Integer
        Dim wshnet As Object
        Dim redirectedDrives As New List(Of String)

        Try
            ' This is a late-bound COM call, so the file cannot use Option Strict On.
            wshnet = CreateObject("WScript.Network")
            networkDrives = wshnet.EnumNetworkDrives

            For zaehler = 0 To (networkDrives.Count - 1)
                Drive = networkDrives(zaehler)

                ' Only redirected client drives are kept, matched by the "\\tsclient\" prefix
                ' regardless of case. On any error the list so far is returned, which may be
                ' empty.
                If Drive.ToLower.StartsWith("\\tsclient\") Then
                    redirectedDrives.Add(Drive)
                End If
            Next
        Catch ex As Exception
            TraceLog.ErrorFormat(TraceLog.Logger, "Fehler beim Ermitteln der in die Remote-Sitzung umgeleiteten lokalen Laufwerke. {0}", ex.ToString())
        Finally
            networkDrives = Nothing
            wshnet = Nothing
        End Try

        Return redirectedDrives
    End Function
End Class
