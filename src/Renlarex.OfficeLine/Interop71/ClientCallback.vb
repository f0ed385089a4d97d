Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices

Namespace Interop71
''' <summary>
''' COM wrapper around the engine client callback. It can be released either through Terminate or
''' through IDisposable.
''' </summary>
<Guid("a87e9f37-04a8-412b-8146-54a174e1f198"), ProgId("OLSysIInterop71.ClientCallback"), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(GetType(OLSysIInterop71._ClientCallback))>
Public Class ClientCallback
    Implements OLSysIInterop71.ClientCallback
    Implements IDisposable

    ''' <summary>
    ''' Created together with the wrapper and never reassigned, so GetRealObject never returns
    ''' Nothing.
    ''' </summary>
    Private _realClientCallback As New Client.Callback.ClientCallback

	''' <summary>
	''' Gib das reale <see cref="Client.Callback.ClientCallback" />Objekt zurück.
	''' </summary>
	<ComVisible(False)>
    Public ReadOnly Property GetRealObject As Client.Callback.ClientCallback
        Get
            Return _realClientCallback
        End Get
    End Property

    Public Sub Create(ByVal callback As Object) Implements OLSysIInterop71._ClientCallback.Create
        ' The client's callback object is passed on as a plain Object, without a cast or string
        ' handling.
        _realClientCallback.Create(callback)
    End Sub

    Public Sub Terminate() Implements OLSysIInterop71._ClientCallback.Terminate
        ' Terminate disposes the engine callback directly without setting _disposed. A later
        ' Dispose therefore calls the engine Dispose again.
        _realClientCallback.Dispose()
    End Sub

    ''' <summary>
    ''' Erstellen einer Liste von Tabellen auf welche mit LockTable/UnlockTable/UnlockAllTables Zugriff besteht. Originale welche beim nächsten Sperren zurückgesetzt werden.
    ''' </summary>
    ''' <param name="sTables">String-Liste von freigegebenen Tabellen, durch Komma separiert</param>
    Public Function bAllocTables(ByVal sTables As String) As Boolean Implements OLSysIInterop71._ClientCallback.bAllocTables
        ' sTables is a comma-separated list of table names, handed to the engine after string
        ' handling.
        Renlarex.Core.Tools.COMInteropHelper.HandleString(sTables)

        Return _realClientCallback.AllocTables(sTables)
    End Function

    ''' <summary>
    ''' Erstellt eine Stored-Procedure-Datei im Systemverzeichnis temporär.
    ''' </summary>
    ''' <param name="sName">Name der Stored-Procedure-Datei</param>
    ''' <param name="sSQL">Inhalt der Stored-Procedure-Datei</param>
    ''' <param name="bUseExtendedTimeout">True = benutze erweitertes Timeout</param>
    ''' <returns>Dateiname auf den Top()-Pfad</returns>
    Public Function sCreateSpt(ByVal sName As String, ByVal sSQL As String, ByVal bUseExtendedTimeout As Boolean) As String Implements OLSysIInterop71._ClientCallback.sCreateSpt
        Renlarex.Core.Tools.COMInteropHelper.HandleString(sName)
        Renlarex.Core.Tools.COMInteropHelper.HandleString(sSQL)

		' Returns the file name the engine reports for the created stored-procedure file.
		Return _realClientCallback.CreateSpt(sName, sSQL, bUseExtendedTimeout)
	End Function

    ''' <summary>
    ''' Only Dispose() calls this, always with True. The flag makes repeated Dispose calls a no-op.
    ''' </summary>
    Private Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not _disposed Then
            DoCleanup()
        End If
        _disposed = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Private _disposed As Boolean
    Private Sub DoCleanup()
        _realClientCallback.Dispose()
    End Sub

    ''' <summary>
    ''' Universale Funktion für die Versionsunabhängigkeit.
    ''' </summary>
    ''' <param name="lFunction">Intern gemapptes Funktionskennzeichen</param>
    ''' <param name="vntParams">Funktionsparameter gemäss Funktionskennzeichen</param>
    ''' <returns>Rückgabe nach Funktionskennzeichen</returns>
    ''' <remarks>in Klasen siehe OLEngineX.vntUniversal71</remarks>
    <MethodImpl(MethodImplOptions.NoInlining Or MethodImplOptions.NoOptimization)>
    Public Function vntUniversal71 _
      (ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._ClientCallback.vntUniversal71
        ' No function code is handled; every call raises error 5.
        Select Case lFunction
            Case Else
                Err.Raise(5, " OLSysIInterop71.ClientCallback(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")

        End Select
        Return Nothing
    End Function

End Class
End Namespace
