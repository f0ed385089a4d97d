' Generic bases and an enumerator that expose a .NET collection of real items to COM as wrapper
' objects. Subclasses supply the underlying enumerator, list and key lookup, and the bases
' translate string keys and one-based positions. Every read builds a new wrapper by reflection
' through a constructor of TExternalItem that takes the real item, public or not, so that
' constructor must exist and wrappers are never reused between reads. VBCustomCollection can
' optionally return Nothing for a missing item instead of wrapping it.
Imports System.Reflection
Imports System.Runtime.InteropServices

Namespace Interop71

    <ClassInterface(ClassInterfaceType.None)>
    <ComVisible(False)>
    Public MustInherit Class VBCollectionBase(Of TExternalItem, TRealItem)

        Protected MustOverride ReadOnly Property GetRealEnumerator As IEnumerator

        Protected MustOverride ReadOnly Property GetRealList As IList(Of TRealItem)

        Protected MustOverride ReadOnly Property GetRealItem(key As String) As TRealItem

        Protected Sub New()
        End Sub

        Public Function GetEnumerator() As IEnumerator
            Return New VBEnumerator(Of TExternalItem)(GetRealEnumerator)
        End Function

        Public Function nCount() As Integer
            Return GetRealList.Count
        End Function

        Default Public ReadOnly Property Item(index As Object) As TExternalItem
            Get
                ' A Nothing index becomes an empty string, so it is looked up as a key rather than
                ' as a position.
                If index Is Nothing Then
                    index = String.Empty
                End If
                Dim realItem As TRealItem
                If TypeOf index Is String Then
                    realItem = GetRealItem(CStr(index))
                Else
                    ' Non-string indexes are one-based: index 1 is converted with CInt and reads
                    ' GetRealList(0).
                    realItem = GetRealList(CInt(index) - 1)
                End If
                ' If TExternalItem has no constructor that accepts the real item, CreateInstance
                ' throws here.
                Return DirectCast(Activator.CreateInstance(GetType(TExternalItem), (BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic), Nothing, New Object() {realItem}, Nothing), TExternalItem)
            End Get
        End Property

        Public Sub RemoveAt(index As Integer)
            ' The caller's one-based index is shifted, so RemoveAt(1) removes element 0.
            GetRealList.RemoveAt(index - 1)
        End Sub

    End Class

    <ComVisible(False)>
    Public MustInherit Class VBCustomCollection(Of TExternalItem, TRealItem)

        ''' <summary>
        ''' When True, a Nothing real item is returned as Nothing instead of being passed to the
        ''' wrapper constructor.
        ''' </summary>
        Private _nothingAsResultAllowed As Boolean

        Protected MustOverride ReadOnly Property DoGetRealEnumerator As IEnumerator

        Protected MustOverride ReadOnly Property DoGetRealItem(key As String) As TRealItem

        Protected MustOverride ReadOnly Property DoGetRealItem(index As Integer) As TRealItem

        Protected Sub New()
            ' The parameterless constructor leaves the Nothing result switched off.
            Me.New(False)
        End Sub

        Protected Sub New(nothingAsResultAllowed As Boolean)
            _nothingAsResultAllowed = nothingAsResultAllowed
        End Sub

        Public Function GetEnumerator() As IEnumerator
            Return New VBEnumerator(Of TExternalItem)(DoGetRealEnumerator)
        End Function

        Default Public ReadOnly Property Item(index As Object) As TExternalItem
            Get
                If index Is Nothing Then
                    index = String.Empty
                End If
                Dim realItem As TRealItem
                If TypeOf index Is String Then
                    realItem = DoGetRealItem(CStr(index))
                Else
                    ' The integer overload of DoGetRealItem receives a zero-based position, so
                    ' item 3 is requested as 2.
                    realItem = DoGetRealItem(CInt(index) - 1)
                End If
                ' A Nothing result is returned only when the option was set at construction and
                ' the lookup actually produced Nothing.
                If _nothingAsResultAllowed And realItem Is Nothing Then
                    Return Nothing
                End If
                Return DirectCast(Activator.CreateInstance(GetType(TExternalItem), (BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic), Nothing, New Object() {realItem}, Nothing), TExternalItem)
            End Get
        End Property

    End Class

    <ComVisible(False)>
    <ClassInterface(ClassInterfaceType.None)>
    Public Class VBEnumerator(Of TExternalItem)
        Implements IEnumerator

        Private _realEnumerator As IEnumerator

        Public Sub New(realEnumerator As IEnumerator)
            _realEnumerator = realEnumerator
        End Sub

        Private ReadOnly Property CurrentClassicItem As Object Implements IEnumerator.Current
            Get
                ' This is the Current used by non-generic For Each, including COM enumeration.
                ' Like the typed Current below, it wraps the real item anew on each read.
                Return DirectCast(Activator.CreateInstance(GetType(TExternalItem), (BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic), Nothing, New Object() {_realEnumerator.Current}, Nothing), TExternalItem)
            End Get
        End Property

        Public ReadOnly Property Current As TExternalItem
            Get
                Return DirectCast(Activator.CreateInstance(GetType(TExternalItem), (BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic), Nothing, New Object() {_realEnumerator.Current}, Nothing), TExternalItem)
            End Get
        End Property

        Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
            ' MoveNext and Reset forward directly to the real enumerator, so position and reset
            ' behaviour are those of the wrapped enumerator.
            Return _realEnumerator.MoveNext()
        End Function

        Public Sub Reset() Implements IEnumerator.Reset
            _realEnumerator.Reset()
        End Sub

    End Class

End Namespace
