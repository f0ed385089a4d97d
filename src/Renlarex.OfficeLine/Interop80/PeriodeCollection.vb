' Presents the engine period collection to COM through VBCollectionBase, with Periode wrappers as
' items. Three overrides give the base class the engine collection's enumerator, keyed item and
' list. Item, Count and the enumerator members shadow or add to the base so that they can
' implement the COM interface. String keys are converted to PeriodenWert before they reach the
' engine collection, both in Exists and in keyed lookup.
Imports System.Runtime.InteropServices

Imports Renlarex.OfficeLine.Shared
Imports Renlarex.Core.Tools

Namespace Interop80
<ComDefaultInterface(GetType(OLSysIInterop80._PeriodeCollection)), ClassInterface(ClassInterfaceType.None), Guid("7439853e-2a28-47cf-a8d6-00796e3a799b"), ProgId("OLSysIInterop80.PeriodeCollection")>
Public Class PeriodeCollection
    Inherits VBCollectionBase(Of Periode, Renlarex.OfficeLine.Engine.Periode)
    Implements OLSysIInterop80.PeriodeCollection

    Private _realCollection As Renlarex.OfficeLine.Engine.PeriodenCollection

    Friend Sub New(ByVal realCollection As Renlarex.OfficeLine.Engine.PeriodenCollection)
        MyBase.New()
        Me._realCollection = realCollection
    End Sub

#Region "private/ protected and public overloads"

    ''' <summary>
    ''' Ermittelt element by key
    ''' </summary>
    Default Public Shadows ReadOnly Property Item(index As Object) As OLSysIInterop80.Periode Implements OLSysIInterop80.PeriodeCollection.Item
        Get
            ' Shadows the base indexer so it can serve as the COM default Item member. Resolving
            ' the index is left to the base class.
            Return MyBase.Item(index)
        End Get
    End Property

    ''' <summary>
    ''' Funktionalität entspricht MyBase.GetEnumerator()
    ''' </summary>
    Public Shadows Function GetEnumerator1() As System.Collections.IEnumerator Implements OLSysIInterop80.PeriodeCollection.GetEnumerator
        ' Named GetEnumerator1 because a public GetEnumerator also exists. It implements the COM
        ' enumerator, and both the IEnumerable implementation and the public GetEnumerator forward
        ' here, so .NET and COM enumeration share the base enumerator.
        Return MyBase.GetEnumerator()
    End Function

    ''' <summary>
    ''' Funktionalität entspricht MyBase.GetEnumerator()
    ''' </summary>
    Private Function System_Collections_IEnumerable_GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return GetEnumerator1()
    End Function

    ''' <summary>
    ''' Implementiert mit exakter Funktionalität GetEnumerator()
    ''' </summary>
    Public Shadows Function GetEnumerator() As System.Collections.IEnumerator
        Return GetEnumerator1()
    End Function

    ''' <summary>
    ''' Funktionalität entspricht MyBase.Count
    ''' </summary>
    Public Function Count() As Integer Implements OLSysIInterop80.PeriodeCollection.Count
        Return MyBase.nCount()
    End Function

    Public Overloads Function Exists(ByVal sKey As String) As Boolean Implements OLSysIInterop80.PeriodeCollection.Exists
        COMInteropHelper.HandleString(sKey)
        ' Unlike the currency and user-property collections, the string key is converted to
        ' PeriodenWert before Contains, matching the conversion in GetRealItem.
        Return Me._realCollection.Contains(CType(sKey, PeriodenWert))
    End Function

    <ComVisible(False)>
    Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Engine.PeriodenCollection
        Get
            Return Me._realCollection
        End Get
    End Property

    ''' <summary>
    ''' These overrides give the base class the engine collection's enumerator, PeriodenWert-keyed
    ''' item and list; the engine collection itself is returned as the IList.
    ''' </summary>
    Protected Overrides ReadOnly Property GetRealEnumerator() As System.Collections.IEnumerator
        Get
            Return Me._realCollection.GetEnumerator
        End Get
    End Property

    Protected Overrides ReadOnly Property GetRealItem(key As String) As Renlarex.OfficeLine.Engine.Periode
        Get
            COMInteropHelper.HandleString(key)
            Return Me._realCollection(CType(key, PeriodenWert))
        End Get
    End Property

    Protected Overrides ReadOnly Property GetRealList As IList(Of Renlarex.OfficeLine.Engine.Periode)
        Get
            Return Me._realCollection
        End Get
    End Property
#End Region

#Region "Funktionen für die Kompatibilität"

    Public Function vntUniversal80(lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop80.PeriodeCollection.vntUniversal80
        Select Case lFunction
            Case Else
                Err.Raise(5, "OLSysIInterop80._PeriodeCollection(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
                Return Nothing
        End Select
    End Function
#End Region

End Class
End Namespace
