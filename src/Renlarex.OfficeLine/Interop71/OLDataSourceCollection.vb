' COM collection of data sources over an engine GenericDeviceCollection. Lookup and enumeration
' wrap devices in OLDataSource objects. Item builds a new OLDataSource on each call, so two
' lookups of the same key return different wrapper objects. The COM GetEnumerator and the
' IEnumerable one share a single implementation.
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Engine

Namespace Interop71
    <Guid("e16815cf-cf10-4825-9a1f-b0ea9557451b")>
<ProgId("OLSysIInterop71.OLDataSourceCollection")>
<ClassInterface(ClassInterfaceType.None)>
<ComDefaultInterface(GetType(OLSysIInterop71._OLDataSourceCollection))> Public Class OLDataSourceCollection
        Implements OLSysIInterop71.OLDataSourceCollection

        Private _realDevices As GenericDeviceCollection

        Friend Sub New(ByVal realDevices As GenericDeviceCollection)
            _realDevices = realDevices
        End Sub

        <ComVisible(False)>
        ReadOnly Property [GetRealObject] As GenericDeviceCollection
            Get
                Return _realDevices
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements OLSysIInterop71._OLDataSourceCollection.GetEnumerator
            ' Delegates so that the COM interface and IEnumerable both get the same enumerator.
            Return GetEnumerator1()
        End Function
        Public Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            ' The device enumerator is wrapped in VBEnumerator(Of OLDataSource), which is what the
            ' collection hands to its callers.
            Return New VBEnumerator(Of OLDataSource)(_realDevices.GetEnumerator())
        End Function

        Public ReadOnly Property Item(ByVal key As String) As OLSysIInterop71.OLDataSource Implements OLSysIInterop71._OLDataSourceCollection.Item
            Get
                COMInteropHelper.HandleString(key)
                ' What happens for an unknown key is decided by the device collection's Item; this
                ' property adds only key handling and wrapping.
                Return New OLDataSource(_realDevices.Item(key))
            End Get
        End Property

        Public Function nCount() As Integer Implements OLSysIInterop71._OLDataSourceCollection.nCount

            ' The count comes directly from the device collection, with nothing cached.
            Return _realDevices.Count
        End Function

        Public Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._OLDataSourceCollection.vntUniversal71
            ' Only Case Else exists, so every function code raises error 5.
            Select Case lFunction
                Case Else : Err.Raise(5, "OLSysIInterop71._OLDataSourceCollection(vntUniversal)", "Nicht unterstützte Funktion " + lFunction.ToString() + "!")
            End Select
        End Function
    End Class
End Namespace
