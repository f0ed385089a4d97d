Imports System.Runtime.InteropServices
Imports VBA
Imports Renlarex.Core.MultiUser
Imports Renlarex.Core.Tools

Namespace Interop80

    ''' <summary>
    ''' Holds several semaphores acquired through one SemaphoreContext. Only the Friend constructor
    ''' exists, so COM clients get instances from ServerMandant.oCreateSemaphoreCollection rather
    ''' than from the ProgId.
    ''' </summary>
    <Guid("f3d829ad-8d3a-4708-acfc-06cc185503b0"), ComDefaultInterface(GetType(OLSysIInterop80._SemaphoreCollection)), ClassInterface(ClassInterfaceType.None), ProgId("OLSysIInterop80.SemaphoreCollection")> _
    Public Class SemaphoreCollection

        Implements OLSysIInterop80.SemaphoreCollection

        Friend Sub New(ByVal realSemaphoreCollection As SemaphoreContext)
            MyBase.New()
            _realSemaphoreCollection = realSemaphoreCollection
        End Sub


        Private _realSemaphoreCollection As SemaphoreContext

        ''' <summary> Zugriff auf das Semaphorobjekt. </summary>
        <ComVisible(False)> _
        Public ReadOnly Property GetRealObject() As SemaphoreContext
            Get
                ' ComVisible(False) hides this from COM. Only .NET code can reach the wrapped
                ' context this way.
                Return _realSemaphoreCollection
            End Get
        End Property

        ''' <summary> Neuen Semaphore anlegen. </summary>
        ''' <param name="sName">Semaphorname.</param>
        ''' <param name="sAtom">Semaphoratomname.</param>
        ''' <param name="nMode">Semaphormodus.</param>
        Public Sub Add(ByVal sName As String, ByVal sAtom As String, ByVal nMode As OLSysIInterop80.SemaphoreEnum) Implements OLSysIInterop80.SemaphoreCollection.Add
            COMInteropHelper.HandleString(sName)
            COMInteropHelper.HandleString(sAtom)
            ' Add forwards to AquireSemaphore and returns nothing. The caller sees the outcome
            ' only through the collection-wide bFailed, sDescription, sLockStation and sLockUser.
            ' nMode is passed on unchanged.
            _realSemaphoreCollection.AquireSemaphore(sName, sAtom, nMode)
        End Sub

        ''' <summary> Aktueller Zustand der Semaphoren: Fehler. </summary>
        Public Function bFailed() As Boolean Implements OLSysIInterop80.SemaphoreCollection.bFailed
            Return _realSemaphoreCollection.Failed
        End Function

        ''' <summary> Die Lockierung noch einmal versuchen. </summary>
        Public Sub Retry() Implements OLSysIInterop80.SemaphoreCollection.Retry
            _realSemaphoreCollection.Retry()
        End Sub

        ''' <summary> LockStatus. </summary>
        Public ReadOnly Property sDescription() As String Implements OLSysIInterop80.SemaphoreCollection.sDescription
            Get
                Return _realSemaphoreCollection.LockDescription
            End Get
        End Property

        ''' <summary> Name der Workstation, die den Semaphor hält. </summary>
        Public ReadOnly Property sLockStation() As String Implements OLSysIInterop80.SemaphoreCollection.sLockStation
            Get
                Return _realSemaphoreCollection.LockStation
            End Get
        End Property

        ''' <summary> Name des Benutzers, der sich an der Workstation befindet, die den Semaphor hält. </summary>
        Public ReadOnly Property sLockUser() As String Implements OLSysIInterop80.SemaphoreCollection.sLockUser
            Get
                Return _realSemaphoreCollection.LockUser
            End Get
        End Property

        Public Sub Dispose() Implements OLSysIInterop80.SemaphoreCollection.Dispose
            ' This disposes the whole context, not a single semaphore.
            _realSemaphoreCollection.Dispose()
        End Sub

        ''' <summary> Universal Method. </summary>
        ''' <param name="lFunction">Nummer.</param>
        ''' <param name="vntParams">Parameter.</param>
        Public Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop80.SemaphoreCollection.vntUniversal80
            ' No function number is implemented. Every call raises VB runtime error 5 with the
            ' number in the message, and the Return below is never reached.
            Select Case lFunction
                Case Else
                    Err.Raise(5, "OLSysIInterop80.SemaphoreCollection(vntUniversal)",
                              "Nicht unterstützte Funktion " & lFunction.ToString & "!")
            End Select
            'return dummy
            Return Nothing
        End Function

    End Class

End Namespace
