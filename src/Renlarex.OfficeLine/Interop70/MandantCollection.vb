' Presents an engine MandantCollection to COM as an ordered, keyed collection of Mandant wrappers
' on top of VBOrderedCollectionBase. The base class reaches the engine through the three
' GetRealOrdered overrides, while Add, Exists and Clear call the engine collection directly. Each
' entry is stored under a string key given by the caller. Enumeration walks the dictionary's
' values, so callers receive the items without their keys.
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.OfficeLine.Shared
Imports System.Runtime.InteropServices

Namespace Interop70

    ''' <summary>
    ''' Wrapper class for "MandantCollection".
    ''' </summary>
    <Guid("41be593b-381c-4ccc-bdbd-6d65fbfb759f")> _
    <ProgId("OLSysIInterop70.MandantCollection")> _
    <ClassInterface(ClassInterfaceType.None)> _
    <ComDefaultInterface(GetType(OLSysIInterop70._MandantCollection))> _
    Partial Public Class MandantCollection
        Inherits VBOrderedCollectionBase(Of Mandant, Engine.Mandant)
        Implements IEnumerable
        Implements OLSysIInterop70.MandantCollection

#Region "Constructor"
        ''' <summary>
        ''' COM clients create instances through this constructor and start with an empty engine
        ''' collection.
        ''' </summary>
        Public Sub New()
            _realCollection = New Engine.MandantCollection
        End Sub

        ''' <summary>
        ''' Friend, so only code in this assembly can wrap an existing engine collection.
        ''' </summary>
        Friend Sub New(ByVal realCollection As Engine.MandantCollection)
            _realCollection = realCollection
        End Sub
#End Region

#Region "Members of Collection"
        Default Public Overloads ReadOnly Property Item(ByVal index As Object) As OLSysIInterop70.Mandant Implements OLSysIInterop70.MandantCollection.Item
            Get
                Return MyBase.Item(index)
            End Get
        End Property

        Public Function GetEnumerator1() As System.Collections.IEnumerator Implements IEnumerable.GetEnumerator
            Return MyBase.GetEnumerator
        End Function

        Public Overloads Function GetEnumerator() As System.Collections.IEnumerator
            Return MyBase.GetEnumerator
        End Function
#End Region

#Region "Members of IOrderedCollection"
        Public Overloads Function Count() As Integer Implements OLSysIInterop70.MandantCollection.Count
            Return MyBase.Count
        End Function

        Public Overloads Sub Add(ByVal oItem As OLSysIInterop70.Mandant, ByVal sKey As String) Implements OLSysIInterop70.MandantCollection.Add
            ' The engine's Add takes the key first. oItem must be the Interop70 Mandant class or
            ' CType throws InvalidCastException; its engine object, not the wrapper, is what gets
            ' stored.
            _realCollection.Add(sKey, CType(oItem, Mandant).GetRealObject)
        End Sub

        Public Overloads Function Exists(ByVal sKey As String) As Boolean Implements OLSysIInterop70.MandantCollection.Exists
            ' The key passes through HandleString before ContainsKey, and a missing key yields
            ' False instead of an error.
            HandleString(sKey)
            Return _RealCollection.ContainsKey(sKey)
        End Function
#End Region

        <ComVisible(False)> _
        Public ReadOnly Property GetRealObject() As Engine.MandantCollection
            Get
                Return _realCollection
            End Get
        End Property

#Region "VBOrderedCollectionBase Overrides"
        Protected Overrides ReadOnly Property GetRealOrderedEnumerator() As System.Collections.IEnumerator
            Get
                ' Enumerates Values, so For Each yields engine Mandant objects in the dictionary's
                ' order rather than key/value entries.
                Return _RealCollection.Values.GetEnumerator()
            End Get
        End Property

        Protected Overrides ReadOnly Property GetRealOrderedItem(ByVal key As String) As Engine.Mandant
            Get
                Return _realCollection.Item(key)
            End Get
        End Property

        ''' <summary>
        ''' The engine collection itself is the IOrderedDictionary handed to the base class.
        ''' </summary>
        Protected Overrides ReadOnly Property GetRealOrderedList() As System.Collections.Specialized.IOrderedDictionary
            Get
                Return _realCollection
            End Get
        End Property
#End Region

#Region "VBCollectionBase3 Implementation"

        Public Sub Clear() Implements OLSysIInterop70.MandantCollection.Clear
            _realCollection.Clear()
        End Sub

        Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object Implements OLSysIInterop70.MandantCollection.vntUniversal70
            Select Case lngFunction
                Case Else
                    ' Every function number raises error 5, with LTrim removing the blank that Str
                    ' puts before non-negative numbers.
                    Err.Raise(5, _
                      "OLSysIInterop70._PeriodeCollection(vntUniversal)", _
                      "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
            End Select

            Return Nothing
        End Function
#End Region

    End Class

End Namespace
