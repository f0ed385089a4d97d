Imports System.Runtime.InteropServices
Imports Renlarex.OfficeLine.Client.Callback
Imports Renlarex.Core

Namespace Interop80
''' <summary>
''' Interop-Objekt, über das informierende Ausgaben im Client realisiert werden.
''' </summary>
<ProgId("OLSysIInterop80.ClientCallback"), Guid("9a77d340-1e78-411f-8957-26efd9b39d8d"), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(GetType(OLSysIInterop80._ClientCallback))>
Public Class ClientCallback
    Implements OLSysIInterop80.ClientCallback, IDisposable

#Region "Members"

    ''' <summary>
    ''' Wrapped callback object. Both Terminate and DoCleanup dispose it.
    ''' </summary>
    Private _realClientCallback As Renlarex.OfficeLine.Client.Callback.ClientCallback
    ''' <summary>
    ''' Guards DoCleanup so that repeated Dispose calls reach the wrapped object only once.
    ''' </summary>
    Private _disposed As Boolean

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Parameterless so COM clients can create the object through its ProgId.
    ''' </summary>
    Public Sub New()
        Me._realClientCallback = New Renlarex.OfficeLine.Client.Callback.ClientCallback
    End Sub

#End Region

#Region "public Properties"

    ''' <summary>
    ''' Liefert im COM-Umgebung Zugriff auf das eigentliche .Net-Objekt.
    ''' </summary>
    <ComVisible(False)>
    Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Client.Callback.ClientCallback
        Get
            Return Me._realClientCallback
        End Get
    End Property

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Callbackobjekt für bCreateSPTCallback (Constructor).
    ''' </summary>
    ''' <param name="callback"></param>
    ''' <remarks></remarks>
    Sub Create(ByVal callback As Object) Implements OLSysIInterop80.ClientCallback.Create
        ' The callback arrives as Object, so no type check happens in this wrapper.
        Me._realClientCallback.Create(callback)
    End Sub

    Sub Terminate() Implements OLSysIInterop80.ClientCallback.Terminate
        ' COM-side end of the lifetime. It disposes the wrapped object directly and does not go
        ' through Dispose(Boolean).
        Me._realClientCallback.Dispose()
    End Sub

    ''' <summary>
    ''' Alloziert Tabellen auf Client
    ''' </summary>
    ''' <param name="sTables">|-getrennte Tabellenliste. Beispiel: F_Fiadr|F_FiAu|F_FiPo</param>
    ''' <returns>Erfolg</returns>
    Function bAllocTables(ByVal sTables As String) As Boolean Implements OLSysIInterop80.ClientCallback.bAllocTables
        ' Strings coming from COM pass through HandleString before use. Keep this for every new
        ' string parameter.
        Call Tools.COMInteropHelper.HandleString(sTables)
        Return Me._realClientCallback.AllocTables(sTables)
    End Function

    ''' <summary>
    ''' Erstellen einer gestreamten Stored Procedure
    ''' </summary>
    ''' <param name="sName">Name der Stored Procedure</param>
    ''' <param name="sSQL">Create-Statement mit SET NOCOUNT ON. Das with encryption wird programmatisch hinzugefügt</param>
    ''' <returns>Der Name der erstellten Stored Procedure oder der Leerstring im Fehlerfall</returns>
    Function sCreateSpt(ByVal sName As String, ByVal sSQL As String, ByVal bUseExtendedTimeout As Boolean) As String Implements OLSysIInterop80.ClientCallback.sCreateSpt
        Call Tools.COMInteropHelper.HandleString(sName)
        Call Tools.COMInteropHelper.HandleString(sSQL)
        ' bUseExtendedTimeout is passed on unchanged. Which timeout it selects is up to the
        ' wrapped object.
        Return Me._realClientCallback.CreateSpt(sName, sSQL, bUseExtendedTimeout)
    End Function

#End Region

#Region "Destructor"

    'IDisposable
    Private Overloads Sub Dispose(ByVal disposing As Boolean)
        ' Cleanup runs only on the explicit Dispose path. The class has no finalizer, so an
        ' undisposed wrapper never disposes the wrapped object.
        If disposing Then
            If Not Me._disposed Then
                'HIER: handles this object
                Call DoCleanup() ' needs to run ONLY once
            End If
        End If
        ' Set even when cleanup was skipped, so every later call finds the object already
        ' disposed.
        Me._disposed = True
    End Sub

    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        ' Part of the standard dispose pattern. After explicit disposal nothing is left to
        ' finalize.
        GC.SuppressFinalize(Me)
    End Sub

    Private Sub DoCleanup()

        Me._realClientCallback.Dispose()

    End Sub

#End Region

#Region "Universal80"

    ''' <summary>Universal80 aktuellste Version</summary>
    ''' <remarks>SYS_00_Konstanten.txt</remarks>
    ''' <history>
    ''' </history>
    Public Function vntUniversal80(ByVal lFunction As Integer,
                                   ByRef vntParams As Array) As Object Implements OLSysIInterop80.ClientCallback.vntUniversal80

        '    Universal80-Methoden:
        '    Nach Universal80 auslagern:
        '    - selten genutzte Eigenschaften
        '    - Methoden (Löschmethoden .. wer gibt schon Daten frei?)

#Region "Std-Funktionen Universellmethode"


#End Region

        ' No lFunction values are handled, so every call raises error 5.
        Err.Raise(5, " OLSysIInterop80.ClientCallback(vntUniversal)",
                  "Nicht unterstützte Funktion " & lFunction.ToString & "!")

        ' Never reached, because Err.Raise throws.
        Return Nothing

    End Function

#End Region


End Class
End Namespace
