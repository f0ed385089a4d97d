' Wraps the engine's MandantCollection, a keyed and ordered dictionary of engine Mandant objects,
' as a COM collection of interop Mandant wrappers. VBOrderedCollectionBase does the wrapping and
' item access through the three GetRealOrdered members. Add, Exists and Clear act on
' _realCollection directly. Enumeration walks the dictionary's Values, so For Each hands out
' Mandant wrappers, not key/value pairs. The Friend constructor can only be reached from .NET code
' in the same assembly, while COM clients get the parameterless one.
Imports SMan = Renlarex.OfficeLine.Engine
Imports SInt = Renlarex.OfficeLine.Interop80
Imports Renlarex.Core.Collections
Imports Renlarex.Core.Tools

Namespace Interop80
<System.Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop80._MandantCollection))> _
<System.Runtime.InteropServices.ProgId("OLSysIInterop80.MandantCollection")> _
<System.Runtime.InteropServices.Guid("076c04fe-759f-4cd4-860d-4d3648feee03")> _
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
Partial Public Class MandantCollection
 Inherits VBOrderedCollectionBase(Of SInt.Mandant, SMan.Mandant)
  Implements OLSysIInterop80.MandantCollection


    Public Sub New()
        ' use real constructor
        _realCollection = New SMan.MandantCollection
    End Sub
    Friend Sub New(ByVal realCollection As SMan.MandantCollection)
        _realCollection = realCollection
    End Sub

#Region " Collection Methods "
    ''' <summary>Gibt ein Element zurück</summary>
    ''' <returns>Ein Element der Auflistung</returns>
    Public Shadows ReadOnly Property Item(ByVal index As Object) As OLSysIInterop80.Mandant Implements OLSysIInterop80.MandantCollection.Item
        Get
            Return MyBase.Item(index)
        End Get
    End Property
    ''' <summary>
    ''' The IEnumerable and COM GetEnumerator both route through here to the base enumerator, so the
    ''' two paths yield the same sequence.
    ''' </summary>
    Public Function GetEnumerator1() As System.Collections.IEnumerator
        Return MyBase.GetEnumerator
    End Function
    Private Function IEnumerable_GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return Me.GetEnumerator1
    End Function
    Public Shadows Function GetEnumerator() As System.Collections.IEnumerator Implements OLSysIInterop80.MandantCollection.GetEnumerator
        Return Me.GetEnumerator1
    End Function

    ''' <summary>Gibt die Anzahl der Mandanten zurück</summary>
    ''' <returns>Anzahl der Objekte</returns>
    Public Shadows Function Count() As Integer Implements OLSysIInterop80.MandantCollection.Count
        ' Shadowed so the count is exposed to COM as a function through the interface.
        Return MyBase.Count()
    End Function
    ''' <summary>fügt dem Objekt einen Mandant hinzu</summary>
    ''' <param name="oItem">Mandant hinzuzufügen</param>
    ''' <param name="sKey">Key</param>
    Public Shadows Sub Add(ByVal oItem As OLSysIInterop80.Mandant, ByVal sKey As String) Implements OLSysIInterop80.MandantCollection.Add
        ' The engine call takes the key first. oItem must be this assembly's interop Mandant,
        ' because CType unwraps it to its engine object. Any other implementation of the COM
        ' interface fails with InvalidCastException.
        _realCollection.Add(sKey, CType(oItem, SInt.Mandant).GetRealObject)
    End Sub

    ''' <summary>prüft auf die Existens eines Objekts</summary>
    ''' <param name="sKey">Key</param>
    ''' <returns>gefunden oder nicht</returns>
    Public Function Exists(ByVal sKey As String) As Boolean Implements OLSysIInterop80.MandantCollection.Exists
        COMInteropHelper.HandleString(sKey)
        ' Checks keys only, not whether the same Mandant is stored under a different key.
        Return _realCollection.ContainsKey(sKey)
    End Function

    ''' <summary>Gibt die zugrunde liegende Collection zurück</summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Overloads ReadOnly Property GetRealObject() As SMan.MandantCollection
        Get
            Return _realCollection
        End Get
    End Property
#End Region

#Region " Abstract implementations "

    Protected Overrides ReadOnly Property GetRealOrderedEnumerator() As System.Collections.IEnumerator
        Get
            ' Enumerates Values, so the order is the dictionary's own and the keys are never
            ' exposed.
            Return _realCollection.Values.GetEnumerator
        End Get
    End Property

    Protected Overrides ReadOnly Property GetRealOrderedItem(ByVal key As String) As  SMan.Mandant
        Get
            ' The key is passed unchanged to the engine collection's Item.
            Return _realCollection.Item(key)
        End Get
    End Property

    Protected Overrides ReadOnly Property GetRealOrderedList() As System.Collections.Specialized.IOrderedDictionary
        Get
            Return _realCollection
        End Get
    End Property
#End Region

    Public Sub Clear() Implements OLSysIInterop80.MandantCollection.Clear
        ' Empties the engine collection held in _realCollection, not just this wrapper's view of
        ' it.
        _realCollection.Clear()

    End Sub

    Public Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop80.MandantCollection.vntUniversal80
        ' Every function number raises error 5, so nothing is ever returned.
        Err.Raise(5, "OLSysIInterop80._PeriodeCollection(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
    End Function
End Class
End Namespace
