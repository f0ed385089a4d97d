' Wraps an engine session for COM clients and creates Benutzer and Mandant wrappers from it. The
' constructor builds the devices wrapper once and keeps the window handle, which is passed to
' every Mandant created through oCreateMandant. The license wrapper is built on first read and
' cached. Dispose passes straight through to the engine session.
Option Strict On
Option Explicit On

Imports Renlarex.OfficeLine.Engine
Imports System.Runtime.InteropServices
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.Core.Tools

Namespace Interop80
<ProgId("OLSysIInterop80.Session"), ComDefaultInterface(GetType(OLSysIInterop80._Session)), Guid("31414fbf-b4d6-491b-9994-8c6ccbe81f89"), ClassInterface(ClassInterfaceType.None)>
Public Class Session
    Implements OLSysIInterop80.Session

    Private _realSession As Renlarex.OfficeLine.Engine.Session
    Private _externalLicense As License
    Private _devices As OLDataSourceCollection
    Private _hwnd As Integer

    ''' <summary>
    ''' The devices wrapper is built here from the engine's DevicesCollection, so oDevices returns
    ''' the same object on every read.
    ''' </summary>
    Friend Sub New(ByVal realSession As Renlarex.OfficeLine.Engine.Session, ByVal hwnd As Integer)
        Me._realSession = realSession
        Me._devices = New OLDataSourceCollection(Me._realSession.Devices.DevicesCollection)
        Me._hwnd = hwnd
    End Sub

#Region "Schnittstelle OLSysIInterop80.Session"

    <ComVisible(False)>
    Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Engine.Session
        Get
            Return Me._realSession
        End Get
    End Property

#Region "Eigenschaften"
    Public ReadOnly Property nCountry() As Short Implements OLSysIInterop80.Session.nCountry
        Get
            ' Always throws NotImplementedException, which COM callers receive as an error result.
            Throw New NotImplementedException("Session.nCountry entfällt.")
        End Get
    End Property

#End Region

#Region "Funktionen"
    Public Function oCreateBenutzer(sName As String) As OLSysIInterop80.Benutzer Implements OLSysIInterop80.Session.oCreateBenutzer
        COMInteropHelper.HandleString(sName)
        ' The new engine user is created with the name and this session's main device.
        Return New Benutzer(New Renlarex.OfficeLine.Engine.Benutzer(sName, Me._realSession.Devices.Main))
    End Function

    Public Function oCreateMandant(nManId As Short, Optional bExclusive As Boolean = False, Optional oSecurity As OLSysIInterop80.OLSecurity = Nothing, Optional oAccessProject As Object = Nothing) As OLSysIInterop80.Mandant Implements OLSysIInterop80.Session.oCreateMandant
        ' The access-project argument takes no part in creating the Mandant. If one is passed, its
        ' COM reference is released at once. ReleaseComObject raises ArgumentException for a
        ' non-COM object, and that exception is ignored.
        COMInteropHelper.HandleOptional(oAccessProject, Nothing)
        If oAccessProject IsNot Nothing Then
            Try
                Marshal.ReleaseComObject(oAccessProject)
            Catch ex As ArgumentException
            End Try
        End If

        Dim iMandant As Renlarex.OfficeLine.Engine.Mandant
        Dim iSecurity As Security.OLSecurity

        If oSecurity Is Nothing Then
            iSecurity = Nothing
        Else
            ' Only this assembly's OLSecurity wrapper is accepted; another implementation of the
            ' COM interface fails the DirectCast with InvalidCastException.
            iSecurity = DirectCast(oSecurity, OLSecurity).GetRealObject
        End If

        Try
            iMandant = Me._realSession.CreateMandant(nManId, bExclusive, iSecurity)
            Return New Mandant(iMandant, Me._hwnd)
        Catch ex As Renlarex.OfficeLine.Engine.MandantException
            Renlarex.OfficeLine.Engine.ApplicationEngine.ApplicationStateInfo.AppendException(ex)
            Throw
        Catch ex As Renlarex.Core.MultiUser.MultiUserException
            Renlarex.OfficeLine.Engine.ApplicationEngine.ApplicationStateInfo.AppendException(ex)
            Throw
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public ReadOnly Property oDevices() As OLSysIInterop80.OLDataSourceCollection Implements OLSysIInterop80.Session.oDevices
        Get
            Return _devices
        End Get
    End Property

    Public ReadOnly Property oLicense() As OLSysIInterop80.License Implements OLSysIInterop80.Session.oLicense
        Get
            ' The cached wrapper is dropped while the engine has no license, so a license that
            ' appears later gets a fresh wrapper. Otherwise the wrapper from the first read is
            ' reused.
            If Me._realSession.License Is Nothing Then
                Me._externalLicense = Nothing
                Return Nothing
            End If

            If Me._externalLicense Is Nothing Then
                Me._externalLicense = New License(Me._realSession.License)
            End If

            Return Me._externalLicense
        End Get
    End Property

    Public ReadOnly Property sAppName As String Implements OLSysIInterop80.Session.sAppName
        Get
            Return Me._realSession.ApplicationToken.Name
        End Get
    End Property

    Public Sub Dispose() Implements OLSysIInterop80.Session.Dispose
        Me._realSession.Dispose()
    End Sub

#End Region

#End Region

#Region "Funktionen für die Kompatibilität"

    Public Function vntUniversal80(lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop80.Session.vntUniversal80
        Select Case lFunction
            Case Else
                Err.Raise(5, "OLSysIInterop80.Session(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
                Return Nothing
        End Select
    End Function
#End Region

End Class
End Namespace
