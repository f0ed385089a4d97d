' Generic base that exposes a collection backed by an IOrderedDictionary to COM as wrapper
' objects. Subclasses provide the enumerator, the ordered dictionary and the key lookup. Item
' accepts either a string key or a one-based position and wraps the result in a new TExternalItem,
' while Remove works by key.
Imports System.Collections.Specialized
Imports System.Reflection
Imports System.Runtime.InteropServices

Namespace Interop71

    <ClassInterface(ClassInterfaceType.None)>
    <ComVisible(False)>
    Public MustInherit Class VBOrderedCollectionBase(Of TExternalItem, TRealItem)

        Protected MustOverride ReadOnly Property GetRealOrderedEnumerator As IEnumerator

        Protected MustOverride ReadOnly Property GetRealOrderedList As IOrderedDictionary

        ''' <summary>
        ''' This is the key-based lookup that Item uses for string indexes; a Nothing index arrives
        ''' here as an empty string.
        ''' </summary>
        Protected Default MustOverride ReadOnly Property GetRealOrderedItem(key As String) As TRealItem

        Protected Sub New()
        End Sub

        Public Function GetEnumerator() As IEnumerator

            Return New VBEnumerator(Of TExternalItem)(GetRealOrderedEnumerator)

        End Function

        Public Function Count() As Integer

            Return GetRealOrderedList.Count

        End Function

        Public ReadOnly Property Item(index As Object) As TExternalItem
            Get
                If index Is Nothing Then
                    index = String.Empty
                End If

                Dim realItem As TRealItem
                If TypeOf index Is String Then
                    realItem = GetRealOrderedItem(CStr(index))
                Else
                    ' The integer indexer of IOrderedDictionary returns Object, hence the CType;
                    ' position 2 reads entry 1.
                    realItem = CType(GetRealOrderedList(CInt(index) - 1), TRealItem)
                End If

                ' A new wrapper is built by reflection on each read through a constructor of
                ' TExternalItem that takes the real item.
                Return DirectCast(Activator.CreateInstance(GetType(TExternalItem), (BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic), Nothing, New Object() {realItem}, Nothing), TExternalItem)

            End Get
        End Property

        Public Sub Remove(key As String)
            GetRealOrderedList.Remove(key)
        End Sub

    End Class

End Namespace
