Imports System.Runtime.InteropServices

Namespace Interop70

''' <summary>
''' Hilfs-Klasse zum Umhüllen von <see cref="Collections.Generic"/> Collections,
''' die ein Mapping von String-Schlüssel auf .NET-Komplexe-Typen stattfindet. 
''' Der .NET-Komple-Typ wird in einen COM-kompatiblen Complex-Typen umgesetzt.
''' </summary>
''' <typeparam name="TExternalItem">The type of the (COM-)external item.</typeparam>
''' <typeparam name="TRealItem">The type of the real item.</typeparam>
<ComVisible(False), _
ClassInterface(ClassInterfaceType.None)> _
Public MustInherit Class VBCollectionBase(Of TExternalItem, TRealItem)

    Protected MustOverride ReadOnly Property GetRealEnumerator() As System.Collections.IEnumerator
    Protected MustOverride ReadOnly Property GetRealItem(ByVal key As String) As TRealItem
    Protected MustOverride ReadOnly Property GetRealList() As Collections.Generic.IList(Of TRealItem)

    Public Function GetEnumerator() As System.Collections.IEnumerator
        Return New VBEnumerator(Of TExternalItem)(GetRealEnumerator)
    End Function

    Public Function nCount() As Integer
        Return GetRealList.Count
    End Function

    ''' <summary>
    ''' Every call wraps the real item in a new TExternalItem. That type needs a constructor, public
    ''' or not, that takes one TRealItem.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index) As TExternalItem
        Get
            ' Nothing is looked up as the empty-string key, not as a position.
            If index Is Nothing Then
                index = String.Empty
            End If

            Dim realItem As TRealItem

            If TypeOf index Is String Then
                realItem = GetRealItem(CStr(index))
            Else
                ' COM positions are one-based, so index 1 reads GetRealList(0).
                realItem = GetRealList(CInt(index) - 1)
            End If


            ' Reading the same index twice yields two distinct wrapper objects.
            Return CType( _
                Activator.CreateInstance(GetType(TExternalItem), _
                    Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic, Nothing, _
                    New Object() {realItem}, Nothing), _
                    TExternalItem)
        End Get
    End Property

    Public Sub RemoveAt(ByVal index As Integer)
        ' One-based, like Item.
        GetRealList.RemoveAt(index - 1)
    End Sub
End Class
End Namespace
