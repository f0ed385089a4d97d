' Exposes one multi-user lock to COM clients by wrapping a Renlarex.Core.MultiUser.Semaphore and
' forwarding each property and method to it without added logic. ServerMandant.oCreateSemaphore
' builds the instance from the semaphore it acquires through the multi-user context, and the
' wrapper keeps that one object for its lifetime. GetRealObject is hidden from COM, so .NET
' callers in the same program can reach the underlying semaphore directly. Dispose forwards to the
' wrapped semaphore, and later calls still go to that disposed object.
Imports System.Runtime.InteropServices
Imports VBA
Imports Renlarex.Core.Tools
Imports Renlarex.Core.MultiUser

Namespace Interop80

    <ProgId("OLSysIInterop80.Semaphore"), Guid("e4f5353e-2fb4-46cd-9c54-09fedc17549d"), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(GetType(OLSysIInterop80._Semaphore))> _
    Public Class Semaphore

        Implements OLSysIInterop80.Semaphore

        ''' <summary>
        ''' There is no parameterless constructor, so COM clients cannot create this class by its
        ''' ProgId; they obtain it from ServerMandant.oCreateSemaphore.
        ''' </summary>
        Public Sub New(ByVal realSemaphore As Renlarex.Core.MultiUser.Semaphore)
            MyBase.New()
            _realSemaphore = realSemaphore
        End Sub

        ''' <summary>
        ''' Assigned only in the constructor, so every member reads from the same wrapped semaphore.
        ''' </summary>
        Private _realSemaphore As Renlarex.Core.MultiUser.Semaphore

        ''' <summary> Zugriff auf das Semaphorobjekt. </summary>
        <ComVisible(False)> _
        Public ReadOnly Property GetRealObject() As Renlarex.Core.MultiUser.Semaphore
            Get
                Return _realSemaphore
            End Get
        End Property

        ''' <summary> Semaphorname. </summary>
        Public ReadOnly Property sName() As String Implements OLSysIInterop80.Semaphore.sName
            Get
                Return _realSemaphore.Name
            End Get
        End Property

        ''' <summary> Semaphoratom. </summary>
        Public ReadOnly Property sAtom() As String Implements OLSysIInterop80.Semaphore.sAtom
            Get
                Return _realSemaphore.Atom
            End Get
        End Property

        ''' <summary> Semaphorzustand. </summary>
        Public ReadOnly Property bFailed() As Boolean Implements OLSysIInterop80.Semaphore.bFailed
            Get
                ' Reports the wrapped semaphore's Failed flag as it stands at call time; Retry
                ' below is the way to attempt the lock again.
                Return _realSemaphore.Failed
            End Get
        End Property

        ''' <summary> Validiert den Lock. </summary>
        Public Function bValidate() As Boolean Implements OLSysIInterop80.Semaphore.bValidate
            Return _realSemaphore.Validate
        End Function

        ''' <summary> Die Lockierung noch einmal versuchen. </summary>
        Public Sub Retry() Implements OLSysIInterop80.Semaphore.Retry
            _realSemaphore.Retry()
        End Sub

        ''' <summary> Lock Zustandsmeldung. </summary>
        Public Function sDescription() As String Implements OLSysIInterop80.Semaphore.sDescription
            Return _realSemaphore.LockDescription
        End Function

        ''' <summary> Name der Workstation, die den Semaphor hält. </summary>
        Public ReadOnly Property sLockStation() As String Implements OLSysIInterop80.Semaphore.sLockStation
            Get
                Return _realSemaphore.LockStation
            End Get
        End Property

        ''' <summary> Name des Benutzers, der sich an der Workstation befindet, die den Semaphor hält. </summary>
        Public ReadOnly Property sLockUser() As String Implements OLSysIInterop80.Semaphore.sLockUser
            Get
                Return _realSemaphore.LockUser
            End Get
        End Property

        Public Sub Dispose() Implements OLSysIInterop80.Semaphore.Dispose
            _realSemaphore.Dispose()
        End Sub

        ''' <summary> Universal Method. </summary>
        ''' <param name="lFunction">Nummer.</param>
        ''' <param name="vntParams">Parameter.</param>
        Public Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop80.Semaphore.vntUniversal80
            Select Case lFunction
                Case Else
                    ' Select Case holds only Case Else, so every function number raises error 5
                    ' with the number in its message; Err.Raise throws, so the Return below is
                    ' never reached.
                    Err.Raise(5, "OLSysIInterop80.Semaphore(vntUniversal)",
                              "Nicht unterstützte Funktion " & lFunction.ToString & "!")
            End Select
            'return dummy
            Return Nothing
        End Function

    End Class

End Namespace
