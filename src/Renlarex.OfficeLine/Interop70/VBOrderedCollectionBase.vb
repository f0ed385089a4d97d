' Base class for COM-facing collections backed by an ordered dictionary, turning each real item
' into a TExternalItem on the way out. A subclass supplies the enumerator, the ordered dictionary
' and the key lookup. Item accepts a key or a 1-based position, enumeration goes through
' VBEnumerator, and Count and Remove act on the ordered dictionary directly.
Imports System.Runtime.InteropServices

Namespace Interop70

''' <typeparam name="TExternalItem">The type of the (COM-)external item.</typeparam>
''' <typeparam name="TRealItem">The type of the real item.</typeparam>
<ClassInterface(ClassInterfaceType.None), _
ComVisible(False)> _
Public MustInherit Class VBOrderedCollectionBase(Of TExternalItem, TRealItem)

    Protected MustOverride ReadOnly Property GetRealOrderedEnumerator() As Collections.IEnumerator
    Protected MustOverride ReadOnly Property GetRealOrderedList() As System.Collections.Specialized.IOrderedDictionary
    Default Protected MustOverride ReadOnly Property GetRealOrderedItem(ByVal key As String) As TRealItem

    Public Function GetEnumerator() As Collections.IEnumerator
        Return New VBEnumerator(Of TExternalItem)(GetRealOrderedEnumerator)
    End Function

    Public Function Count() As Integer
        Return GetRealOrderedList.Count
    End Function

    Public ReadOnly Property Item(ByVal index) As TExternalItem
        Get
            If index Is Nothing Then
                index = String.Empty
            End If

            Dim realItem As TRealItem

            If TypeOf index Is String Then
                realItem = GetRealOrderedItem(CStr(index))
            Else
                ' The IOrderedDictionary integer indexer is zero-based and returns Object, hence
                ' the subtraction and the cast; Item(1) reads entry 0.
                realItem = CType(GetRealOrderedList(CInt(index) - 1), TRealItem)
            End If


            ' A new wrapper is built on every read, through a constructor of TExternalItem that
            ' takes the real item.
            Return CType( _
                Activator.CreateInstance(GetType(TExternalItem), _
                    Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic, Nothing, _
                    New Object() {realItem}, Nothing), _
                    TExternalItem)
        End Get
    End Property

    Public Sub Remove(ByVal key As String)
        GetRealOrderedList.Remove(key)
    End Sub
End Class
End Namespace
