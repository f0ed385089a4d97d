' Lets a COM client register a callback object with the engine's ClientCallback and forward table
' allocation and sCreateSpt requests to it. The engine object is created with the wrapper. It is
' released by Terminate from COM or by Dispose from .NET, and both paths dispose the same engine
' instance. Strings from COM go through HandleString before they are forwarded.
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Client.Callback
Imports Renlarex.OfficeLine.Data.Devices.Main
Imports Renlarex.OfficeLine.Data.Devices.Application

Namespace Interop70

    <System.Runtime.InteropServices.ProgId("OLSysIInterop70.ClientCallback")>
    <System.Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop70._ClientCallback))>
    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)>
    <System.Runtime.InteropServices.Guid("f257f33c-f968-4166-a387-59354e1913d5")>
    Public Class ClientCallback
        Implements OLSysIInterop70.ClientCallback
        Implements IDisposable

        Private _realClientCallback As Renlarex.OfficeLine.Client.Callback.ClientCallback
        ''' <summary>
        ''' Set by the first Dispose(True) so that DoCleanup runs once. Terminate does not touch it.
        ''' </summary>
        Private _disposed As Boolean

        Public Sub New()
            _realClientCallback = New Renlarex.OfficeLine.Client.Callback.ClientCallback()
        End Sub

        <System.Runtime.InteropServices.ComVisible(False)>
        Public ReadOnly Property GetRealObject As Renlarex.OfficeLine.Client.Callback.ClientCallback
            Get
                Return Me._realClientCallback
            End Get
        End Property

        Public Sub Create(callback As Object) Implements OLSysIInterop70.ClientCallback.Create
            Me._realClientCallback.Create(callback)
        End Sub

        ''' <summary>
        ''' Disposes the engine callback directly, without going through Dispose(Boolean).
        ''' </summary>
        Public Sub Terminate() Implements OLSysIInterop70.ClientCallback.Terminate

            Me._realClientCallback.Dispose()
        End Sub

        Public Function bAllocTables(sTables As String) As Boolean Implements OLSysIInterop70.ClientCallback.bAllocTables

            COMInteropHelper.HandleString(sTables)

            Return Me._realClientCallback.AllocTables(sTables)
        End Function

        Public Function sCreateSpt(sName As String, sSQL As String, bUseExtendedTimeout As Boolean) As String Implements OLSysIInterop70.ClientCallback.sCreateSpt

            COMInteropHelper.HandleString(sName)
            COMInteropHelper.HandleString(sSQL)

            ' bUseExtendedTimeout is forwarded unchanged, and the returned string comes straight
            ' from the engine.
            Return Me._realClientCallback.CreateSpt(sName, sSQL, bUseExtendedTimeout)
        End Function

        Private Sub Dispose(disposing As Boolean)

            ' Cleanup runs only for an explicit Dispose and only the first time. The flag is set
            ' either way, so repeated Dispose calls do nothing.
            If disposing AndAlso Not Me._disposed Then

                Me.DoCleanup()
            End If

            Me._disposed = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose

            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        Private Sub DoCleanup()

            Me._realClientCallback.Dispose()
        End Sub

        Public Function vntUniversal70(lngFunction As Integer, ByRef rvntParams As Array) As Object Implements OLSysIInterop70.ClientCallback.vntUniversal70
            Dim F As Integer

            F = lngFunction

            ' Rejects every function number with run-time error 5, as the other wrappers do.
            Err.Raise(5, " OLSysIInterop70.ClientCallback(vntUniversal)", "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
            vntUniversal70 = Nothing
        End Function
    End Class

End Namespace
