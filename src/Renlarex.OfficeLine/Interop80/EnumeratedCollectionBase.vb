' Generic bases that expose a .NET collection to VBA-style callers. None of them holds items
' itself; each asks the derived class for the real enumerator, list or item, then wraps every real
' item it hands out in a new TExternalItem. Wrapping is done by reflection with the real item as
' the only constructor argument, so TExternalItem needs a public or non-public constructor that
' accepts it. Numeric indexes count from 1, and a Nothing index becomes an empty-string key.
' VBEnumerator does the wrapping during For Each, and the Item properties do it for single
' lookups.
Option Explicit On
Option Strict On

Imports System.Collections.Specialized
Imports System.Reflection
Imports System.Runtime.InteropServices

Namespace Interop80
    ''' <summary>
    ''' Hidden from COM; adapts a real enumerator by wrapping each item when it is read, while
    ''' movement is left to the inner enumerator.
    ''' </summary>
    <ComVisible(False), ClassInterface(ClassInterfaceType.None)>
    Public Class VBEnumerator(Of TExternalItem)
        Implements IEnumerator

        Private _realEnumerator As IEnumerator

        Public Sub New(realEnumerator As IEnumerator)
            _realEnumerator = realEnumerator
        End Sub

        Private ReadOnly Property IEnumerator_Current() As Object Implements IEnumerator.Current
            Get
                ' A new wrapper is built on every read of Current, so two reads at the same
                ' position give two distinct objects over the same real item. If no constructor
                ' matches, Activator throws MissingMethodException.
                Return CType(Activator.CreateInstance(GetType(TExternalItem), BindingFlags.NonPublic Or _
                                                           BindingFlags.Instance Or BindingFlags.Public, _
                                   Nothing, New Object() {Me._realEnumerator.Current}, Nothing), TExternalItem)
            End Get
        End Property

        ''' <summary>
        ''' Same reflection wrapping as the IEnumerator member, but typed, for .NET callers.
        ''' </summary>
        Public ReadOnly Property Current() As TExternalItem
            Get
                Return DirectCast(Activator.CreateInstance(GetType(TExternalItem), BindingFlags.NonPublic Or _
                                                           BindingFlags.Instance Or BindingFlags.Public, _
                                   Nothing, New Object() {Me._realEnumerator.Current}, Nothing), TExternalItem)
            End Get
        End Property

        Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
            Return _realEnumerator.MoveNext()
        End Function

        Public Sub Reset() Implements IEnumerator.Reset
            Me._realEnumerator.Reset()
        End Sub
    End Class

    <ComVisible(False)>
    Public MustInherit Class VBCustomCollection(Of TExternalItem, TRealItem)
        ''' <summary>
        ''' When True, a lookup whose real item is Nothing yields Nothing instead of a wrapper
        ''' around Nothing; the value is fixed at construction.
        ''' </summary>
        Private ReadOnly _nothingAsResultAllowed As Boolean

        Protected MustOverride ReadOnly Property DoGetRealEnumerator() As IEnumerator

        Protected MustOverride ReadOnly Property DoGetRealItem(key As String) As TRealItem

        Protected MustOverride ReadOnly Property DoGetRealItem(index As Integer) As TRealItem

        ''' <summary>
        ''' By default a missing item is still wrapped, so Nothing is passed to TExternalItem's
        ''' constructor.
        ''' </summary>
        Protected Sub New()
            Me.New(nothingAsResultAllowed:=False)
        End Sub

        Protected Sub New(nothingAsResultAllowed As Boolean)
            _nothingAsResultAllowed = nothingAsResultAllowed
        End Sub

        ''' <exclude />
        Public Function GetEnumerator() As IEnumerator
            ' DoGetRealEnumerator is read once here, and the returned VBEnumerator adapts whatever
            ' it yields.
            Return New VBEnumerator(Of TExternalItem)(DoGetRealEnumerator)
        End Function

        Default Public ReadOnly Property Item(index As Object) As TExternalItem
            Get
                ' A Nothing index becomes the empty string and so is looked up as a key, not as a
                ' position.
                If index Is Nothing Then 'Matches also stuff like a simple pointer
                    index = String.Empty
                End If
                ' Strings are keys, and anything else is converted with CInt as a 1-based
                ' position, so Item(1) asks DoGetRealItem(0) and Item("A") asks
                ' DoGetRealItem("A").
                If TypeOf index Is String Then
                    Dim result = DoGetRealItem(CStr(index))
                    If _nothingAsResultAllowed And result Is Nothing Then
                        Return Nothing
                    End If
                    Return CType(Activator.CreateInstance(GetType(TExternalItem), BindingFlags.NonPublic Or _
                            BindingFlags.Instance Or BindingFlags.Public, Nothing, New Object() {result}, Nothing), _
                        TExternalItem)
                Else
                    ' CInt throws InvalidCastException for a value it cannot convert, such as a
                    ' non-numeric object.
                    Dim result = DoGetRealItem(CInt(index) - 1)
                    If _nothingAsResultAllowed And result Is Nothing Then
                        Return Nothing
                    End If
                    Return CType(Activator.CreateInstance(GetType(TExternalItem), BindingFlags.NonPublic Or _
                              BindingFlags.Instance Or BindingFlags.Public, Nothing, New Object() {result}, Nothing), _
                    TExternalItem)
                End If
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Base for list-backed wrappers: positions go through GetRealList and keys go through
    ''' GetRealItem.
    ''' </summary>
    <ComVisible(False), ClassInterface(ClassInterfaceType.None)>
    Public MustInherit Class VBCollectionBase(Of TExternalItem, TRealItem)

        Protected MustOverride ReadOnly Property GetRealEnumerator() As IEnumerator


        Protected MustOverride ReadOnly Property GetRealList() As IList(Of TRealItem)

        Protected MustOverride ReadOnly Property GetRealItem(key As String) As TRealItem

        ''' <exclude />
        Public Function GetEnumerator() As IEnumerator
            Return New VBEnumerator(Of TExternalItem)(GetRealEnumerator)
        End Function

        Public Function nCount() As Integer
            ' The count comes from the real list, so it also reflects items added to that list
            ' directly.
            Return GetRealList.Count
        End Function

        ''' <summary>
        ''' Unlike VBCustomCollection there is no Nothing check: whatever the real lookup returns,
        ''' including Nothing, is passed to the wrapper constructor.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Object) As TExternalItem
            Get
                If index Is Nothing Then 'Matches also stuff like a simple pointer
                    index = String.Empty
                End If
                Dim real As TRealItem
                If TypeOf index Is String Then
                    real = GetRealItem(CStr(index))
                Else
                    ' Item(1) reads GetRealList(0); an index of 0 or Count + 1 falls outside the
                    ' list, and the list's indexer decides the error.
                    real = GetRealList(CInt(index) - 1)
                End If
                Return CType(Activator.CreateInstance(GetType(TExternalItem), BindingFlags.NonPublic Or _
                        BindingFlags.Instance Or BindingFlags.Public, Nothing, New Object() {real}, Nothing), _
                    TExternalItem)

            End Get
        End Property

        Public Sub RemoveAt(ByVal index As Integer)
            ' Also 1-based: RemoveAt(1) removes the first real item, and later items shift down by
            ' one.
            GetRealList.RemoveAt(index - 1)
        End Sub

    End Class

    ''' <summary>
    ''' Base for wrappers over an IOrderedDictionary, which can be read both by key and by position.
    ''' </summary>
    <ComVisible(False), ClassInterface(ClassInterfaceType.None)>
    Public MustInherit Class VBOrderedCollectionBase(Of TExternalItem, TRealItem)

        Protected MustOverride ReadOnly Property GetRealOrderedEnumerator() As IEnumerator

        Protected MustOverride ReadOnly Property GetRealOrderedList() As IOrderedDictionary

        Default Protected MustOverride ReadOnly Property GetRealOrderedItem(key As String) As TRealItem

        ''' <exclude />
        Public Function GetEnumerator() As IEnumerator
            Return New VBEnumerator(Of TExternalItem)(GetRealOrderedEnumerator)
        End Function

        Public Function Count() As Integer
            Return GetRealOrderedList.Count
        End Function

        ''' <summary>
        ''' Not Default here, unlike the other bases, because the default member is the protected
        ''' key lookup.
        ''' </summary>
        Public ReadOnly Property Item(ByVal index As Object) As TExternalItem
            Get
                If index Is Nothing Then 'Matches also stuff like a simple pointer
                    index = String.Empty
                End If
                Dim real As TRealItem
                If TypeOf index Is String Then
                    real = GetRealOrderedItem(CStr(index))
                Else
                    ' The integer indexer of IOrderedDictionary returns Object, so the entry is
                    ' cast to TRealItem; Item(2) reads position 1.
                    real = CType(GetRealOrderedList(CInt(index) - 1), TRealItem)
                End If
                Return CType(Activator.CreateInstance(GetType(TExternalItem), BindingFlags.NonPublic Or _
                        BindingFlags.Instance Or BindingFlags.Public, Nothing, New Object() {real}, Nothing), _
                        TExternalItem)

            End Get
        End Property

        Public Sub Remove(key As String)
            ' Removes by key, not by position, unlike RemoveAt in VBCollectionBase.
            GetRealOrderedList.Remove(key)
        End Sub
    End Class
End Namespace
