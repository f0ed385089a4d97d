' Wraps an existing core multi-user semaphore for COM callers and forwards every member to it
' unchanged. The core semaphore is passed in by the creator (ServerMandant.oCreateSemaphore), so
' this class never acquires or releases a lock itself. Name, atom, failure state and lock holder
' details are read live from the wrapped object on each call. Retry, bValidate and Dispose pass
' straight through. GetRealObject is hidden from COM and hands .NET code the wrapped instance.
Imports System.Runtime.CompilerServices
Imports Renlarex.OfficeLine.Interop71
Imports Renlarex.Core.MultiUser
Imports System.Runtime.InteropServices

Namespace Interop71
<ClassInterface(ClassInterfaceType.None)>
<Guid("ae42864f-8235-45dd-82aa-638c4d103f53")>
<ProgId("OLSysIInterop71.Semaphore")>
<ComDefaultInterface(GetType(OLSysIInterop71._Semaphore))>
Public Class Semaphore
    Implements OLSysIInterop71.Semaphore

    ''' <summary>
    ''' The wrapped core semaphore; all state lives there, and this field is set only by the
    ''' constructor.
    ''' </summary>
    Private _realSemaphore As Renlarex.Core.MultiUser.Semaphore

    ''' <summary>
    ''' The constructor does not check for Nothing, so a null semaphore fails only when a member is
    ''' first used.
    ''' </summary>
    Public Sub New(realSemaphore As Renlarex.Core.MultiUser.Semaphore)
        Me._realSemaphore = realSemaphore
    End Sub

    <ComVisible(False)>
    Public ReadOnly Property GetRealObject() As Renlarex.Core.MultiUser.Semaphore
        Get
            Return _realSemaphore
        End Get
    End Property

    Public ReadOnly Property sName() As String Implements OLSysIInterop71.Semaphore.sName
        Get
            sName = _realSemaphore.Name
        End Get
    End Property

    Public ReadOnly Property sAtom() As String Implements OLSysIInterop71.Semaphore.sAtom
        Get
            sAtom = _realSemaphore.Atom
        End Get
    End Property

    ''' <summary>
    ''' Read on each access, so after Retry it can report a different result.
    ''' </summary>
    Public ReadOnly Property bFailed() As Boolean Implements OLSysIInterop71.Semaphore.bFailed
        Get
            bFailed = _realSemaphore.Failed
        End Get
    End Property

    Public Function bValidate() As Boolean Implements OLSysIInterop71.Semaphore.bValidate
        bValidate = _realSemaphore.Validate()
    End Function

    Public Sub Retry() Implements OLSysIInterop71.Semaphore.Retry
        _realSemaphore.Retry()
    End Sub

    Public Function sDescription() As String Implements OLSysIInterop71.Semaphore.sDescription
        sDescription = _realSemaphore.LockDescription
    End Function

    Public ReadOnly Property sLockStation() As String Implements OLSysIInterop71.Semaphore.sLockStation
        Get
            sLockStation = _realSemaphore.LockStation
        End Get
    End Property

    Public ReadOnly Property sLockUser() As String Implements OLSysIInterop71.Semaphore.sLockUser
        Get
            sLockUser = _realSemaphore.LockUser
        End Get
    End Property

    ''' <summary>
    ''' Not part of the COM interface shown here; it releases the wrapped core semaphore, and later
    ''' member calls go to that disposed object.
    ''' </summary>
    Public Sub Dispose()
        _realSemaphore.Dispose()
    End Sub

    ''' <summary>
    ''' No function numbers are handled, so every call raises VB error 5 (invalid procedure call)
    ''' with the number in the message.
    ''' </summary>
    Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71.Semaphore.vntUniversal71
        Select Case lFunction
            Case Else
                'unbekannter Funktionsaufruf
                Err.Raise(5, "OLSysIInterop71.Semaphore(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
        End Select
    End Function

End Class
End Namespace
