Imports Renlarex.OfficeLine.Interop70
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.Core.MultiUser
Namespace Interop70
'The class type that is used to wrap the semaphore
<ClassInterface(ClassInterfaceType.None)> _
<ComDefaultInterface(GetType(OLSysIInterop70._Semaphore))> _
<ProgId("OLSysIInterop70.Semaphore")> <Guid("f1be10e0-8473-4f0f-bdda-f1fbc77fec9a")> _
Public Class Semaphore
    Implements OLSysIInterop70.Semaphore

    Dim _realSemaphore As Renlarex.Core.MultiUser.Semaphore

    ''' <summary>
    ''' There is no parameterless constructor, so COM cannot create this class by ProgId. Instances
    ''' come from ServerMandant.oCreateSemaphore, which wraps a semaphore acquired there.
    ''' </summary>
    Public Sub New(realSemaphore As Renlarex.Core.MultiUser.Semaphore)
        Me._realSemaphore = realSemaphore
    End Sub

    ''' <summary>
    ''' Hidden from COM; .NET callers use it to reach the wrapped semaphore.
    ''' </summary>
    <ComVisible(False)>
    Public ReadOnly Property GetRealObject() As Renlarex.Core.MultiUser.Semaphore
        Get
            Return Me._realSemaphore
        End Get
    End Property

    'The name of the semaphore
    Public ReadOnly Property sName() As String Implements OLSysIInterop70.Semaphore.sName
        Get
            Return Me._realSemaphore.Name
        End Get
    End Property

    'The lock atom
    Public ReadOnly Property sAtom() As String Implements OLSysIInterop70.Semaphore.sAtom
        Get
            Return Me._realSemaphore.Atom
        End Get
    End Property

    'Determine whether the aquisition of the semaphore failed
    Public ReadOnly Property bFailed() As Boolean Implements OLSysIInterop70.Semaphore.bFailed
        Get
            Return Me._realSemaphore.Failed
        End Get
    End Property

    'Determine whether the lock which is held by the process is still valid
    Public Function bValidate() As Boolean Implements OLSysIInterop70.Semaphore.bValidate
        Return Me._realSemaphore.Validate()
    End Function

    'Retry to take a failed semaphore
    Public Sub Retry() Implements OLSysIInterop70.Semaphore.Retry
        Me._realSemaphore.Retry()
    End Sub

    Public Function sDescription() As String Implements OLSysIInterop70.Semaphore.sDescription
        ' This stays a method because the COM interface declares it as one, and Implements must
        ' match that shape.
        Return Me._realSemaphore.LockDescription
    End Function

    'The station which has caused the semaphore to fail
    Public ReadOnly Property sLockStation() As String Implements OLSysIInterop70.Semaphore.sLockStation
        Get
            Return Me._realSemaphore.LockStation
        End Get
    End Property

    'The user which has caused the semaphore to fail
    Public ReadOnly Property sLockUser() As String Implements OLSysIInterop70.Semaphore.sLockUser
        Get
            Return Me._realSemaphore.LockUser
        End Get
    End Property

    ''' <summary>
    ''' This only forwards; the wrapper keeps no state of its own.
    ''' </summary>
    Public Sub Dispose() Implements OLSysIInterop70.Semaphore.Dispose
        Me._realSemaphore.Dispose()
    End Sub

    Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object Implements OLSysIInterop70.Semaphore.vntUniversal70
        Select Case lngFunction
            Case Else
                ' Every function code raises VB error 5; none are supported.
                Err.Raise(5, "OLSysIInterop70.Semaphore(vntUniversal)", "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
                Return Nothing
        End Select
    End Function

End Class
End Namespace
