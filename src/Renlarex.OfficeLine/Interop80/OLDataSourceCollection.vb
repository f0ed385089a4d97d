' Shows a GenericDeviceCollection to COM clients as a collection of OLDataSource objects. Item and
' enumeration both wrap devices in OLDataSource on demand. The COM GetEnumerator and
' IEnumerable.GetEnumerator both route to GetEnumerator1, so For Each behaves the same from COM
' and from .NET.
Imports Renlarex.Core
Imports Renlarex.OfficeLine.Data.Devices.Main
Imports Renlarex.OfficeLine.Data

Namespace Interop80

    <System.Runtime.InteropServices.Guid("7a2c57b3-0a89-4b0d-90ed-d547ba003c7a"), System.Runtime.InteropServices.ProgId("OLSysIInterop80.OLDataSourceCollection")> _
     <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None), System.Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop80._OLDataSourceCollection))> _
     Public Class OLDataSourceCollection
        Implements OLSysIInterop80.OLDataSourceCollection

        ''' <summary>
        ''' Assigned only in the constructor, and every member reads through this reference.
        ''' </summary>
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

        Public Function GetEnumerator() As System.Collections.IEnumerator Implements OLSysIInterop80._OLDataSourceCollection.GetEnumerator
            Return GetEnumerator1()
        End Function

        Public Function GetEnumerator1() As System.Collections.IEnumerator
            ' Wraps the device enumerator in VBEnumerator(Of OLDataSource), and each call starts a
            ' new pass over the devices.
            Return New VBEnumerator(Of OLDataSource)(_realDevices.GetEnumerator())
        End Function

        Private Function System_Collections_IEnumerable_GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return GetEnumerator1()
        End Function

        Public ReadOnly Property Item(ByVal key As String) As OLSysIInterop80.OLDataSource Implements OLSysIInterop80._OLDataSourceCollection.Item
            Get
                Call Tools.COMInteropHelper.HandleString(key)
                ' A new OLDataSource is built on every access, so two lookups with the same key
                ' give different wrapper objects. Callers must not compare them by reference.
                Return New OLDataSource(_realDevices.Item(key))
            End Get
        End Property

        ''' <summary>
        ''' Returns the device count directly, with nothing cached.
        ''' </summary>
        Public Function nCount() As Integer Implements OLSysIInterop80._OLDataSourceCollection.nCount
            Return _realDevices.Count
        End Function

        Public Function vntUniversal80( _
                    ByVal lFunction As Integer, _
                    ByRef vntParams As System.Array) As Object Implements OLSysIInterop80._OLDataSourceCollection.vntUniversal80

            ' Only Case Else exists, so any lFunction raises error 5, naming the collection
            ' interface.
            Select Case lFunction
                Case Else
                    '************************************
                    ' Unknown Function Call:
                    '************************************
                    Err.Raise(5, "OLSysIInterop80._OLDataSourceCollection(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString() & "!")
            End Select
            Return Nothing
        End Function

    End Class
End Namespace
