' Presents a ColumnInfoCollection to COM callers as a collection of GenericColumn wrappers.
' VBCollectionBase does the wrapping, indexing and enumeration through the overridden GetReal
' members. Both constructors leave _realCollection set, and each member then works on that one
' object. lCount bypasses the base class and reads Count directly from it.
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Data.Schema

Namespace Interop80
<System.Runtime.InteropServices.ProgId("OLSysIInterop80.GenericColumnCollection")> _
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
<System.Runtime.InteropServices.Guid("4d6961a6-dc3c-4043-9b70-f4bbf8c912d9")> _
<System.Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop80._GenericColumnCollection))> _
Partial Public Class GenericColumnCollection
    Inherits VBCollectionBase(Of GenericColumn, ColumnInfo)
    Implements OLSysIInterop80.GenericColumnCollection

    Public Sub New()
        _realCollection = New ColumnInfoCollection
    End Sub
    Public Sub New(ByVal realObject As ColumnInfoCollection)
        _realCollection = realObject
    End Sub

    ''' <summary>Gibt die zugrunde liegende Collection zurück</summary>
    Public ReadOnly Property GetRealObject() As ColumnInfoCollection
        Get
            Return _realCollection
        End Get
    End Property

#Region " Abstract implementations "
    Protected Overrides ReadOnly Property GetRealEnumerator() As System.Collections.IEnumerator
        Get
            Return _realCollection.GetEnumerator
        End Get
    End Property

    ''' <summary>
    ''' String keys go unchanged to ColumnInfoCollection.Item, so text is looked up as a key there
    ''' and, unlike ErrorCollection, is not turned into a position.
    ''' </summary>
    Protected Overrides ReadOnly Property GetRealItem(ByVal key As String) As ColumnInfo
        Get
            COMInteropHelper.HandleString(key)
            Return _realCollection.Item(key)
        End Get
    End Property

    Protected Overrides ReadOnly Property GetRealList() As System.Collections.Generic.IList(Of ColumnInfo)
        Get
            Return _realCollection
        End Get
    End Property
#End Region

#Region " Collection Methods "
    ''' <summary>
    ''' Both the IEnumerable and the COM GetEnumerator end here, so every For Each path uses
    ''' MyBase.GetEnumerator.
    ''' </summary>
    Public Function GetEnumerator1() As System.Collections.IEnumerator
        Return MyBase.GetEnumerator
    End Function
    Private Function IEnumerable_GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return Me.GetEnumerator1
    End Function

    ''' <summary>Gibt ein Element zurück</summary>
    ''' <returns>Ein Element der Auflistung</returns>
    Public Shadows ReadOnly Property Item(ByVal index As Object) As OLSysIInterop80.GenericColumn Implements OLSysIInterop80.GenericColumnCollection.Item
        Get
            ' The base Item resolves the index and builds the wrapper, which is returned typed as
            ' the COM GenericColumn interface.
            Return MyBase.Item(index)
        End Get
    End Property

    Public Function lCount() As Integer Implements OLSysIInterop80.GenericColumnCollection.lCount
        Return _realCollection.Count
    End Function

    Public Shadows Function GetEnumerator() As System.Collections.IEnumerator Implements OLSysIInterop80.GenericColumnCollection.GetEnumerator
        Return GetEnumerator1()
    End Function
#End Region

    ''' <summary>
    ''' Rejects every function number by raising error 5 with that number in the message.
    ''' </summary>
    Public Function vntUniversal80(ByVal nFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop80.GenericColumnCollection.vntUniversal80
        Err.Raise(5, "OLSysIInterop80.GenericColumnCollection(vntUniversal)", "Nicht unterstützte Funktion " & nFunction.ToString & "!")
    End Function
End Class
End Namespace
