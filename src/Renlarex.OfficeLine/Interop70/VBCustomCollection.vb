Imports System.Runtime.InteropServices

Namespace Interop70

''' <summary>
''' Hilfs-Klasse zum Umwandeln einer IEnumerable-/Enumerator-Kollektion in eine VB-Kollektion.
''' </summary>
''' <typeparam name="TExternalItem">The type of the (COM-)external item.</typeparam>
''' <typeparam name="TRealItem">The type of the real item.</typeparam>
<ComVisible(False)> _
Public MustInherit Class VBCustomCollection(Of TExternalItem, TRealItem)
    ''' <summary>
    ''' When set, an item that resolves to Nothing is returned as Nothing instead of being wrapped.
    ''' </summary>
    Private _nothingAsResultAllowed As Boolean

    ''' <summary>
    ''' By default every result is wrapped, Nothing included.
    ''' </summary>
    Protected Sub New()
        Me.New(False)
    End Sub

    Protected Sub New(ByVal nothingAsResultAllowed As Boolean)
        _nothingAsResultAllowed = nothingAsResultAllowed
    End Sub

    ''' <summary>
    ''' Liefert den <see cref="Collections.IEnumerator"/> ab.
    ''' </summary>
    Protected MustOverride ReadOnly Property DoGetRealEnumerator() As Collections.IEnumerator
    ''' <summary>
    ''' Liefert ein real-Objekt ab.
    ''' </summary>
    ''' <param name="key">The key which identifies the real-object.</param>
    Protected MustOverride ReadOnly Property DoGetRealItem(ByVal key As String) As TRealItem
    ''' <summary>
    ''' Liefert ein real-Objekt ab.
    ''' </summary>
    ''' <param name="index">The index in the list of real items.</param>
    Protected MustOverride ReadOnly Property DoGetRealItem(ByVal index As Integer) As TRealItem


    Public Function GetEnumerator() As Collections.IEnumerator
        Return New VBEnumerator(Of TExternalItem)(DoGetRealEnumerator)
    End Function

    Default Public ReadOnly Property Item(ByVal index) As TExternalItem
        Get
            ' Nothing is looked up as the empty-string key, not as a position.
            If index Is Nothing Then
                index = String.Empty
            End If

            Dim realItem As TRealItem

            If TypeOf index Is String Then
                realItem = DoGetRealItem(CStr(index))
            Else
                ' The Integer overload of DoGetRealItem receives a zero-based index, so COM index
                ' 1 arrives as 0.
                realItem = DoGetRealItem(CInt(index) - 1)
            End If

            ' For a value-type TRealItem, Is Nothing is always false, so such items are always
            ' wrapped.
            If _nothingAsResultAllowed And realItem Is Nothing Then
                Return Nothing
            End If

            Return CType( _
                Activator.CreateInstance(GetType(TExternalItem), _
                    Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic, Nothing, _
                    New Object() {realItem}, Nothing), _
                    TExternalItem)
        End Get
    End Property


End Class
End Namespace
