Imports Renlarex.OfficeLine.Interop70
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.Core.MultiUser

Namespace Interop70

<Guid("ef335bcc-5f75-4d41-8ed3-9f0392057bc1")> _
<ClassInterface(ClassInterfaceType.None)> _
<ComDefaultInterface(GetType(OLSysIInterop70._SemaphoreCollection))> _
<ProgId("OLSysIInterop70.SemaphoreCollection")> _
Public Class SemaphoreCollection
    Implements OLSysIInterop70.SemaphoreCollection

    Dim _realSemaphoreCollection As Renlarex.Core.MultiUser.SemaphoreContext

    ''' <summary>
    ''' The constructor is Friend, so COM clients obtain instances only from
    ''' ServerMandant.oCreateSemaphoreCollection, never by ProgId.
    ''' </summary>
    Friend Sub New(realSemaphoreCollection As Renlarex.Core.MultiUser.SemaphoreContext)
        Me._realSemaphoreCollection = realSemaphoreCollection
    End Sub

    ''' <summary>
    ''' Hidden from COM; .NET callers use it to reach the wrapped context.
    ''' </summary>
    <ComVisible(False)>
    Public ReadOnly Property GetRealObject() As Core.MultiUser.SemaphoreContext
        Get
            Return Me._realSemaphoreCollection
        End Get
    End Property

    'Add new semaphore to collection
    '   strName ist part of semapore name
    '   strAtom is an alternative part of the semaphore name
    '   So we are quiet ignorant regarding which name must be unique.
    Public Sub Add(sName As String, sAtom As String, nMode As OLSysIInterop70.SemaphoreEnum) Implements OLSysIInterop70.SemaphoreCollection.Add
        COMInteropHelper.HandleString(sName)
        COMInteropHelper.HandleString(sAtom)
        ' Nothing is returned for the added semaphore. A failed acquisition shows only through
        ' bFailed and the lock properties, which describe the whole context.
        Me._realSemaphoreCollection.AquireSemaphore(sName, sAtom, nMode)
    End Sub

    'Determine whether the aquisition of the semaphore failed
    Public Function bFailed() As Boolean Implements OLSysIInterop70.SemaphoreCollection.bFailed
        ' This reports the wrapped context as a whole, not one semaphore added to it.
        Return Me._realSemaphoreCollection.Failed
    End Function

    'Retry to take a failed semaphore
    Public Sub Retry() Implements OLSysIInterop70.SemaphoreCollection.Retry
        Me._realSemaphoreCollection.Retry()
    End Sub

    'Returns a semaphore description
    Public ReadOnly Property sDescription() As String Implements OLSysIInterop70.SemaphoreCollection.sDescription
        Get
            Return Me._realSemaphoreCollection.LockDescription
        End Get
    End Property

    'The station which has caused the semaphore to fail
    Public ReadOnly Property sLockStation() As String Implements OLSysIInterop70.SemaphoreCollection.sLockStation
        Get
            Return Me._realSemaphoreCollection.LockStation
        End Get
    End Property

    'The user which has caused the semaphore to fail
    Public ReadOnly Property sLockUser() As String Implements OLSysIInterop70.SemaphoreCollection.sLockUser
        Get
            Return Me._realSemaphoreCollection.LockUser
        End Get
    End Property

    ''' <summary>
    ''' This only forwards to the context; the wrapper holds nothing else.
    ''' </summary>
    Public Sub Dispose() Implements OLSysIInterop70.SemaphoreCollection.Dispose
        Me._realSemaphoreCollection.Dispose()
    End Sub

    Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object Implements OLSysIInterop70.SemaphoreCollection.vntUniversal70
        Select Case lngFunction
            Case Else
                ' Every function code raises VB error 5; none are supported.
                Err.Raise(5, "OLSysIInterop70.SemaphoreCollection(vntUniversal)", "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
                Return Nothing
        End Select
    End Function
End Class
End Namespace
