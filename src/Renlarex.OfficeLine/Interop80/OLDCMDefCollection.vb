' Holds OLDCMDef objects keyed by their sName, using KeyedCollection with an invariant-culture,
' case-insensitive comparer. It exposes them to COM by name or by 1-based position, and count and
' enumeration come straight from the base class.
Imports System.Collections.ObjectModel
Imports System.Globalization

Namespace Interop80
<System.Runtime.InteropServices.ProgId("OLSysIInterop80.OLDCMDefCollection")> _
<System.Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop80._OLDCMDefCollection))> _
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
<System.Runtime.InteropServices.Guid("20f39828-7563-45d5-aaa3-49d3b1386a5a")> _
Public Class OLDCMDefCollection
    Inherits KeyedCollection(Of String, OLDCMDef)
    Implements OLSysIInterop80.OLDCMDefCollection

    Public Sub New()
        ' Keys compare ignoring case in the invariant culture, so "Abc" and "ABC" are the same
        ' key, and adding both throws ArgumentException.
        MyBase.New(StringComparer.Create(CultureInfo.InvariantCulture, True))
    End Sub

    Protected Overrides Function GetKeyForItem(ByVal item As OLDCMDef) As String
        ' The key is read from the item when it is added, so sName decides which name lookup finds
        ' it.
        Return item.sName
    End Function

    Public Shadows ReadOnly Property Item(ByVal index As Object) As OLSysIInterop80.OLDCMDef Implements OLSysIInterop80.OLDCMDefCollection.Item
        Get
            ' A String index is always treated as a name, even "1", and a missing name throws
            ' KeyNotFoundException. Any other value goes through CInt and is shifted to 0-based,
            ' so 1 returns the first item and 0 is out of range.
            If TypeOf index Is String Then
                Return MyBase.Item(CStr(index))
            End If
            Return MyBase.Item(CInt(index) - 1)
        End Get
    End Property

    Public Shadows Function Count() As Integer Implements OLSysIInterop80.OLDCMDefCollection.Count
        Return MyBase.Count
    End Function

    Public Shadows Function GetEnumerator() As System.Collections.IEnumerator Implements OLSysIInterop80.OLDCMDefCollection.GetEnumerator
        Return MyBase.GetEnumerator()
    End Function

    Public Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop80.OLDCMDefCollection.vntUniversal80
        ' Returns Nothing for every function number, where the sibling collections raise error 5.
        Return Nothing
    End Function
End Class
End Namespace
