' Exposes an ordered, string-keyed dictionary of Boolean values to COM as a collection that can be
' read by key or by 1-based position. The dictionary is either created empty or taken from the
' caller without copying. GetRealObject hands the same instance back to .NET code, so changes on
' either side are seen by both. Enumeration yields the values only.
Option Explicit On
Option Strict On

Imports System.Runtime.InteropServices
Imports Renlarex.Core.Collections
Imports Renlarex.Core.Tools
Imports OLSysIInterop80

Namespace Interop80
    <ComDefaultInterface(GetType(_BooleanCollection)),
        ClassInterface(ClassInterfaceType.None),
        ProgId("OLSysIInterop80.BooleanCollection"),
        Guid("3edd7df0-e894-4272-a343-ce2d1c0eac54")>
    Public Class VBBooleanCollection
        Implements BooleanCollection

        'Basis für die Implementierungen
        '--------------------------------
        Private _realCollection As GenericOrderedDictionary(Of String, Boolean)

        ''' <summary>
        ''' Hidden from COM; returns the wrapped dictionary itself, not a copy.
        ''' </summary>
        <ComVisible(False)> Public ReadOnly Property GetRealObject() As GenericOrderedDictionary(Of String, Boolean)
            Get
                Return _realCollection
            End Get
        End Property

        'Konstruktoren
        '-------------
        Public Sub New()
            _realCollection = New GenericOrderedDictionary(Of String, Boolean)
        End Sub

        Public Sub New(realCollection As GenericOrderedDictionary(Of String, Boolean))
            ' Stores the reference, so the caller and this wrapper share one dictionary.
            Me._realCollection = realCollection
        End Sub

        'Methoden
        '--------

        Public Sub Add(value As Boolean, Optional key As String = Nothing) Implements BooleanCollection.Add
            ' The key defaults to Nothing when a COM caller omits it, and it goes through
            ' HandleString before being used as the dictionary key.
            COMInteropHelper.HandleString(key)
            Me._realCollection.Add(key, value)
        End Sub

        Public Function Count() As Integer Implements BooleanCollection.Count
            Return Me._realCollection.Count
        End Function

        Public Function GetEnumerator1() As System.Collections.IEnumerator Implements _
            _BooleanCollection.GetEnumerator
            ' Both enumerators return the values without keys; this one serves the COM interface,
            ' and the next one serves For Each in .NET.
            Return Me._realCollection.Values.GetEnumerator
        End Function

        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
                Return Me._realCollection.Values.GetEnumerator
        End Function

        Default Public ReadOnly Property Item(ByVal index As Object) As Boolean Implements BooleanCollection.Item
            Get
                ' Nothing becomes the empty-string key.
                If index Is Nothing Then
                    index = String.Empty
                End If
                If TypeOf index Is String Then
                    Return Me._realCollection(CStr(index))
                Else
                    ' Non-string indexes are positions counted from 1: Item(1) passes 0 to the
                    ' dictionary's Integer indexer, and Item(3) passes 2.
                    Return Me._realCollection(CInt(index) - 1)
                End If
            End Get
        End Property


        Public Sub Remove(ByVal index As Integer) Implements BooleanCollection.Remove
            ' Removes by position only, also counted from 1: Remove(1) removes the first entry.
            Me._realCollection.RemoveAt(index - 1)
        End Sub

        ' Universell
        '-----------
        Public Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object _
                Implements BooleanCollection.vntUniversal80
            ' Err.Raise always throws (error 5), so the function never returns a value.
            Err.Raise(5, "OLSysIInterop80.BooleanCollection(vntUniversal)", "Nicht unterstützte Funktion " & lFunction & "!")
        End Function
    End Class
End Namespace
