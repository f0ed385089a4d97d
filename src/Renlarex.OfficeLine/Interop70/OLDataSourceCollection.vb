' Presents a device collection to COM as a collection of OLDataSource objects, with lookup by key,
' a count and enumeration. Items are not cached: each lookup by key builds a new OLDataSource
' around the device. Enumeration goes through a VBEnumerator typed for OLDataSource over the
' device collection's own enumerator.
Imports Renlarex.OfficeLine.Interop70
Imports Renlarex.OfficeLine.Data
Imports System.Runtime.InteropServices
Imports OLSysIInterop70

Namespace Interop70
<Guid("a8c922b4-b30f-4e0e-b7bd-351f29b0621d"), ProgId("OLSysIInterop70.OLDataSourceCollection"), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(GetType(OLSysIInterop70._OLDataSourceCollection))> _
Public Class OLDataSourceCollection
    Implements OLSysIInterop70.OLDataSourceCollection
    Implements System.Collections.IEnumerable

    Private _realDevices As GenericDeviceCollection

    Friend Sub New(ByVal realDevices As GenericDeviceCollection)
        _realDevices = realDevices
    End Sub

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public ReadOnly Property GetRealObject() As GenericDeviceCollection
        Get
            Return _realDevices
        End Get
    End Property


    ''' <summary>
    ''' This public overload is not bound to any interface and returns the same enumerator as
    ''' GetEnumerator1. GetEnumerator1 implements both the COM GetEnumerator1 and
    ''' IEnumerable.GetEnumerator.
    ''' </summary>
    Public Overloads Function GetEnumerator() As System.Collections.IEnumerator
        Return GetEnumerator1()
    End Function

    Public Overloads Function GetEnumerator1() As System.Collections.IEnumerator Implements _OLDataSourceCollection.GetEnumerator1, System.Collections.IEnumerable.GetEnumerator
        Return New VBEnumerator(Of OLDataSource)(_realDevices.GetEnumerator)
    End Function

    ''' <summary>
    ''' The key goes through HandleString before the lookup. Two reads with the same key return two
    ''' separate wrapper objects around the device.
    ''' </summary>
    Public ReadOnly Property Item(ByVal key As String) As OLSysIInterop70.OLDataSource Implements _OLDataSourceCollection.Item
        Get
            Call Renlarex.Core.Tools.COMInteropHelper.HandleString(key)
            Dim device As Renlarex.OfficeLine.Data.IGenericDevice = _realDevices.Item(key)
            Return New OLDataSource(device)
        End Get
    End Property

    Public Function nCount() As Integer Implements _OLDataSourceCollection.nCount
        Return _realDevices.Count
    End Function

    ''' <summary>
    ''' Raises error 5 for any function number; unlike the other wrappers, there is no Select Case
    ''' around it.
    ''' </summary>
    Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object Implements _OLDataSourceCollection.vntUniversal70
        Call Err.Raise(5, _
            "OLSysIInterop70._OLDataSourceCollection(vntUniversal)", _
            "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
    End Function
End Class
End Namespace
