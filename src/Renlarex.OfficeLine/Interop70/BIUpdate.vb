' Exposes the engine's business intelligence cube maintenance to COM. Apart from oOpenTemplate,
' each member forwards to the one engine BIUpdate object held by the wrapper. Cubes are inserted,
' updated and deleted through that object, and oDS plugs a data source into it as its main device.
' oOpenTemplate calls a static engine method instead, so it needs no instance state and returns a
' new data source wrapper.
Imports Renlarex.OfficeLine.BusinessIntelligence
Imports Renlarex.OfficeLine.Client.Callback
Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Data.Devices.Global
Imports Renlarex.OfficeLine.Data.Devices.Main
Imports Renlarex.OfficeLine.Data.Entities.Main

Namespace Interop70

    <System.Runtime.InteropServices.ProgId("OLSysIInterop70.BIUpdate")>
    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)>
    <System.Runtime.InteropServices.Guid("b6b0b434-6165-4e63-a9ed-9953f1d41036")>
    <System.Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop70._BIUpdate))>
    Public Class BIUpdate
        Implements OLSysIInterop70.BIUpdate

        ''' <summary>
        ''' Created fresh by the parameterless constructor or supplied by the caller. GetRealObject
        ''' exposes it to .NET code only.
        ''' </summary>
        Private _realBIUpdate As Renlarex.OfficeLine.BusinessIntelligence.BIUpdate

        <System.Runtime.InteropServices.ComVisible(False)>
        Public ReadOnly Property GetRealObject As BusinessIntelligence.BIUpdate
            Get
                Return Me._realBIUpdate
            End Get
        End Property

        Public Sub New()
            _realBIUpdate = New Renlarex.OfficeLine.BusinessIntelligence.BIUpdate()
        End Sub

        Public Sub New(ByVal realBIUpdate As Renlarex.OfficeLine.BusinessIntelligence.BIUpdate)
            _realBIUpdate = realBIUpdate
        End Sub

        Public Function oOpenTemplate(ByRef bMessage As Boolean) As OLSysIInterop70.OLDataSource Implements OLSysIInterop70.BIUpdate.oOpenTemplate
            ' Uses DeviceBehavior.Main and does not touch _realBIUpdate.
            Return New OLDataSource(Renlarex.OfficeLine.BusinessIntelligence.BIUpdate.OpenTemplate(bMessage, Data.DeviceBehavior.Main))
        End Function

        Public Function bInsertCubes(sClasse As String, sField As String, sTable As String, sCubesIDs As String) As Boolean Implements OLSysIInterop70.BIUpdate.bInsertCubes
            ' The engine's Boolean result is returned unchanged, with no exception handling in the
            ' wrapper.
            Return Me._realBIUpdate.TryInsertCubes(sClasse, sField, sTable, sCubesIDs)
        End Function

        Public Function bUpdateCubes(lCubeID As Integer,
                                     bSelected As Boolean,
                                     sXMLMusterDimension As String,
                                     sField As String,
                                     sClasse As String) As Boolean Implements OLSysIInterop70.BIUpdate.bUpdateCubes
            Return Me._realBIUpdate.TryUpdateCubes(lCubeID, bSelected, sXMLMusterDimension, sField, sClasse)
        End Function

        ''' <summary>
        ''' Both arguments are declared ByRef on the COM interface and are forwarded as they are.
        ''' </summary>
        Public Sub DeleteCubes(ByRef sClasse As String, ByRef sField As String) Implements OLSysIInterop70.BIUpdate.DeleteCubes
            Me._realBIUpdate.DeleteCubes(sClasse, sField)
        End Sub

        Public WriteOnly Property oDS As OLSysIInterop70.OLDataSource Implements OLSysIInterop70.BIUpdate.oDS
            Set(value As OLSysIInterop70.OLDataSource)
                ' Accepts only this namespace's OLDataSource wrapper, and another implementation
                ' throws InvalidCastException. The property is write-only, so COM code cannot read
                ' the device back through it.
                Me._realBIUpdate.MainDevice = CType(value, OLDataSource).GetRealObject
            End Set
        End Property

        Public Function vntUniversal70(lngFunction As Integer, ByRef rvntParams As Array) As Object Implements OLSysIInterop70.BIUpdate.vntUniversal70
            Dim F As Integer

            F = lngFunction

            Err.Raise(5, "OLSysIInterop70._BIUpdate(vntUniversal)", "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
            vntUniversal70 = Nothing
        End Function
    End Class

End Namespace
