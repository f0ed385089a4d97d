' Presents the engine currency collection to COM through VBCollectionBase, with Waehrung wrappers
' as items. Item, Count and the enumerator members shadow or add to the base so they can implement
' the COM interface. Three overrides hand the base class the engine collection's enumerator,
' string-keyed lookup and list. Exists and keyed lookup both pass the key string straight to the
' engine collection after COMInteropHelper.HandleString.
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools

Namespace Interop80
<ComDefaultInterface(GetType(OLSysIInterop80._WaehrungCollection)), ClassInterface(ClassInterfaceType.None), Guid("b8944a75-b03e-4d1e-82d1-b0ab6f64db1c"), ProgId("OLSysIInterop80.WaehrungCollection")>
Public Class WaehrungCollection
    Inherits VBCollectionBase(Of Waehrung, Renlarex.OfficeLine.Engine.Waehrung)
    Implements OLSysIInterop80.WaehrungCollection

    Private _realCollection As Renlarex.OfficeLine.Engine.WaehrungCollection

    ''' <summary>
    ''' Friend, so the collection is built only by .NET code in this assembly; with no parameterless
    ''' constructor, COM cannot create it.
    ''' </summary>
    Friend Sub New(ByVal realCollection As Renlarex.OfficeLine.Engine.WaehrungCollection)
        MyBase.New()
        Me._realCollection = realCollection
    End Sub

#Region "private/ protected and public overloads"

    ''' <summary>
    ''' Ermittelt element by key
    ''' </summary>
    Default Public Shadows ReadOnly Property Item(index As Object) As OLSysIInterop80.Waehrung Implements OLSysIInterop80.WaehrungCollection.Item
        Get
            ' Shadows the base indexer so it can be the COM default Item member; the base class
            ' resolves the index.
            Return MyBase.Item(index)
        End Get
    End Property

    ''' <summary>
    ''' Funktionalität entspricht MyBase.GetEnumerator()
    ''' </summary>
    Public Shadows Function GetEnumerator1() As System.Collections.IEnumerator Implements OLSysIInterop80.WaehrungCollection.GetEnumerator
        ' The IEnumerable implementation and the public GetEnumerator both forward to this method,
        ' so .NET For Each and COM enumeration use the same base enumerator.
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
    Public Function Count() As Integer Implements OLSysIInterop80.WaehrungCollection.Count
        Return MyBase.nCount()
    End Function

    Public Overloads Function Exists(ByVal sKey As String) As Boolean Implements OLSysIInterop80.WaehrungCollection.Exists
        COMInteropHelper.HandleString(sKey)
        ' The key is passed to the engine's Contains as a string, without the PeriodenWert
        ' conversion that PeriodeCollection applies.
        Return Me._realCollection.Contains(sKey)
    End Function

    <ComVisible(False)>
    Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Engine.WaehrungCollection
        Get
            Return Me._realCollection
        End Get
    End Property

    Protected Overrides ReadOnly Property GetRealEnumerator() As System.Collections.IEnumerator
        Get
            Return Me._realCollection.GetEnumerator
        End Get
    End Property

    ''' <summary>
    ''' Override for the base class's keyed access; the engine collection's own indexer does the
    ''' string lookup.
    ''' </summary>
    Protected Overrides ReadOnly Property GetRealItem(key As String) As Renlarex.OfficeLine.Engine.Waehrung
        Get
            COMInteropHelper.HandleString(key)
            Return Me._realCollection(key)
        End Get
    End Property

    Protected Overrides ReadOnly Property GetRealList As IList(Of Renlarex.OfficeLine.Engine.Waehrung)
        Get
            Return Me._realCollection
        End Get
    End Property
#End Region

#Region "Funktionen für die Kompatibilität"

    Public Function vntUniversal80(lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop80.WaehrungCollection.vntUniversal80
        Select Case lFunction
            Case Else
                ' Every lFunction value raises VB error 5 naming the code. The Return after
                ' Err.Raise is never reached.
                Err.Raise(5, "OLSysIInterop80.WaehrungCollection(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
                Return Nothing
        End Select
    End Function
#End Region

End Class
End Namespace
