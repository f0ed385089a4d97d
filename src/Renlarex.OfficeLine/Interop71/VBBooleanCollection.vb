Imports System.Collections
Imports System.Collections.Generic
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Collections
Imports Renlarex.Core.Tools
Imports OLSysIInterop71

Namespace Interop71

    ''' <summary>
    ''' Ordered by insertion, so both a position and a key reach a value. The constructor that takes
    ''' a dictionary shares it, and GetRealObject returns the same live instance.
    ''' </summary>
    <ProgId("OLSysIInterop71.BooleanCollection")>
    <Guid("23ff927d-d618-4975-92b2-de28e580a8d0")>
    <ClassInterface(ClassInterfaceType.None)>
    <ComDefaultInterface(GetType(_BooleanCollection))>
    Public Class VBBooleanCollection
        Implements BooleanCollection

        Private _realCollection As GenericOrderedDictionary(Of String, Boolean)

        <ComVisible(False)>
        Public ReadOnly Property GetRealObject() As GenericOrderedDictionary(Of String, Boolean)
            Get
                Return Me._realCollection
            End Get
        End Property

        ''' <summary>
        ''' Creates a new, empty instance.
        ''' </summary>
        Public Sub New()
            Me._realCollection = New GenericOrderedDictionary(Of String, Boolean)
        End Sub

        ''' <summary>
        ''' Creates a new instance from a GenericOrderedDictionary of Boolean.
        ''' </summary>
        ''' <param name="realCollection">The GenericOrderedDictionary from which to create a new instance.</param>
        Public Sub New(realCollection As GenericOrderedDictionary(Of String, Boolean))
            Me._realCollection = realCollection
        End Sub

        ''' <summary>
        ''' Adds a new item to the collection.
        ''' </summary>
        ''' <param name="value">The new item.</param>
        ''' <param name="key">The key for the new item (optional).</param>
        Public Sub Add(value As Boolean, Optional key As String = Nothing) Implements _BooleanCollection.Add
            COMInteropHelper.HandleString(key)
            ' The dictionary takes the key first, while the COM method takes the value first.
            Me._realCollection.Add(key, value)
        End Sub

        ''' <summary>
        ''' Gets the number of values in the collection.
        ''' </summary>
        ''' <returns>The number of values.</returns>
        Public Function Count() As Integer Implements _BooleanCollection.Count
            Return Me._realCollection.Count
        End Function

        ''' <summary>
        ''' Gets an enumerator for the collection.
        ''' </summary>
        ''' <returns>An enumerator to enumerate through the collection.</returns>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            ' Only values are enumerated. Keys are reachable only through Item.
            Return Me._realCollection.Values.GetEnumerator()
        End Function

        Public Function GetEnumerator1() As IEnumerator Implements _BooleanCollection.GetEnumerator
            Return Me._realCollection.Values.GetEnumerator()
        End Function

        ''' <summary>
        ''' Gets the value of a string collection item from its key or its index.
        ''' </summary>
        ''' <param name="index">The desired item index. This index is either the
        ''' key (String) or the value index (Integer, starting from 1).</param>
        ''' <returns>The value corresponding to the key or value index.</returns>
        Public ReadOnly Property Item(index As Object) As Boolean Implements _BooleanCollection.Item
            Get
                ' CInt(Nothing) would give 0 and read position -1. Nothing is turned into a key
                ' lookup instead.
                If index Is Nothing Then
                    index = String.Empty
                End If
                ' A String is always a key, so "1" looks up the key "1". Any other value is a
                ' 1-based position: 1 reads position 0.
                If TypeOf index Is String Then
                    Return Me._realCollection(CStr(index))
                Else
                    Return Me._realCollection(CInt(index) - 1)
                End If
            End Get
        End Property

        ''' <summary>
        ''' Removes an item from the collection.
        ''' </summary>
        ''' <param name="index">The value index of the item to be removed.</param>
        Public Sub Remove(index As Integer) Implements _BooleanCollection.Remove
            ' Removal is by 1-based position only. There is no removal by key.
            Me._realCollection.RemoveAt(index - 1)
        End Sub

        <MethodImpl(MethodImplOptions.NoOptimization Or MethodImplOptions.NoInlining)>
        Public Function vntUniversal71(lFunction As Integer, ByRef vntParams As Array) As Object Implements _BooleanCollection.vntUniversal71

            Err.Raise(5, "OLSysIInterop71.BooleanCollection(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
            Return Nothing
        End Function

    End Class

End Namespace
