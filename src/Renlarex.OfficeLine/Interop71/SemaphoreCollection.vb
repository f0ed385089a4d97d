' Gives COM callers a group of semaphores backed by one core SemaphoreContext.
' ServerMandant.oCreateSemaphoreCollection creates the context and passes it to the Friend
' constructor. Add acquires each named semaphore into that shared context. Failed, Retry and the
' lock description, station and user properties then report on or act for the whole context, not
' for a single entry. Dispose passes through to the context.
Imports System.Runtime.CompilerServices
Imports Renlarex.OfficeLine.Interop71
Imports Renlarex.Core.MultiUser
Imports Renlarex.Core.Tools
Imports System.Runtime.InteropServices

Namespace Interop71
<ClassInterface(ClassInterfaceType.None),
    Guid("d27968f9-8c42-4970-a574-5e761218bbb8"),
    ComDefaultInterface(GetType(OLSysIInterop71._SemaphoreCollection)), ProgId("OLSysIInterop71.SemaphoreCollection")>
Public Class SemaphoreCollection
    Implements OLSysIInterop71.SemaphoreCollection

    ''' <summary>
    ''' The single shared context. Every Add call acquires into it, and every status member reads
    ''' from it.
    ''' </summary>
    Private _realSemaphoreCollection As SemaphoreContext

    Friend Sub New(realSemaphoreCollection As SemaphoreContext)
        Me._realSemaphoreCollection = realSemaphoreCollection
    End Sub

    <ComVisible(False)>
    Public ReadOnly Property GetRealObject() As Renlarex.Core.MultiUser.SemaphoreContext
        Get
            Return _realSemaphoreCollection
        End Get
    End Property


    ''' <summary>
    ''' Name and atom go through HandleString first, and the COM enum mode is passed straight to
    ''' AquireSemaphore. Nothing is returned, so callers learn of a failed acquisition only through
    ''' bFailed and the lock properties.
    ''' </summary>
    Public Sub Add(ByVal sName As String, ByVal sAtom As String, ByVal nMode As OLSysIInterop71.SemaphoreEnum) Implements OLSysIInterop71.SemaphoreCollection.Add
        COMInteropHelper.HandleString(sName)
        COMInteropHelper.HandleString(sAtom)
        _realSemaphoreCollection.AquireSemaphore(sName, sAtom, nMode)
    End Sub

    ''' <summary>
    ''' A method rather than a property, unlike Semaphore.bFailed; it is evaluated on the context at
    ''' call time.
    ''' </summary>
    Public Function bFailed() As Boolean Implements OLSysIInterop71.SemaphoreCollection.bFailed
        bFailed = _realSemaphoreCollection.Failed
    End Function

    ''' <summary>
    ''' Asks the context to retry; check bFailed again afterwards to see the result.
    ''' </summary>
    Public Sub Retry() Implements OLSysIInterop71.SemaphoreCollection.Retry
        _realSemaphoreCollection.Retry()
    End Sub

    Public ReadOnly Property sDescription() As String Implements OLSysIInterop71.SemaphoreCollection.sDescription
        Get
            sDescription = _realSemaphoreCollection.LockDescription
        End Get
    End Property

    Public ReadOnly Property sLockStation() As String Implements OLSysIInterop71.SemaphoreCollection.sLockStation
        Get
            sLockStation = _realSemaphoreCollection.LockStation
        End Get
    End Property

    Public ReadOnly Property sLockUser() As String Implements OLSysIInterop71.SemaphoreCollection.sLockUser
        Get
            sLockUser = _realSemaphoreCollection.LockUser
        End Get
    End Property

    ''' <summary>
    ''' Disposes the shared context, and later calls on this wrapper go to the disposed object.
    ''' </summary>
    Public Sub Dispose()
        _realSemaphoreCollection.Dispose()
    End Sub

    ''' <summary>
    ''' Every function number falls into Case Else, so each call raises VB error 5.
    ''' </summary>
    Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71.SemaphoreCollection.vntUniversal71
        Select Case lFunction
            Case Else
                'unbekannter Funktionsaufruf
                Err.Raise(5, "OLSysIInterop71.SemaphoreCollection(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
        End Select
    End Function
End Class
End Namespace
