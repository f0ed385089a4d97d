' COM-visible list of Integer values exposed as IntegerList and wrapping a List(Of Integer). COM
' callers work with positions starting at 1, which are translated to the list's zero-based ones.
' When a list is passed to the constructor, that very reference is stored, so GetRealObject, which
' COM cannot see, returns the same instance, and any change is visible to .NET and COM alike.
Imports System.Collections
Imports System.Collections.Generic
Imports System.Runtime.InteropServices
Imports OLSysIInterop71

Namespace Interop71

    <ClassInterface(ClassInterfaceType.None)>
    <Guid("fb43a35c-ba40-4648-961d-61e508fd5670")>
    <ProgId("OLSysIInterop71.IntegerList")>
    <ComDefaultInterface(GetType(_IntegerList))>
    Public Class VBIntegerList
        Implements IntegerList

        Private _realList As List(Of Integer)

        Public Sub New()
            _realList = New List(Of Integer)
        End Sub

        Public Sub New(realList As List(Of Integer))
            _realList = realList
        End Sub

        <ComVisible(False)>
        Public ReadOnly Property GetRealObject() As List(Of Integer)
            Get
                Return _realList
            End Get
        End Property

        Public Function GetEnumerator() As System.Collections.IEnumerator Implements _IntegerList.GetEnumerator
            ' Both enumerator methods return the List's enumerator, which fails if the list is
            ' modified while it is in use.
            Return GetEnumerator1()
        End Function

        Public Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return _realList.GetEnumerator()
        End Function

        Public ReadOnly Property Item(index As Integer) As Integer Implements _IntegerList.Item
            Get
                ' Position 1 maps to _realList(0); a position of 0 or beyond Count raises
                ' ArgumentOutOfRangeException.
                Return _realList(index - 1)
            End Get
        End Property

        Public Function Count() As Integer Implements _IntegerList.Count
            Return _realList.Count
        End Function

        Public Sub Add(value As Integer) Implements _IntegerList.Add
            _realList.Add(value)
        End Sub

        Public Sub Remove(index As Integer) Implements _IntegerList.Remove
            ' The same one-based shift applies here, and later entries move up, so removing
            ' position 1 makes the old position 2 the new first item.
            _realList.RemoveAt(index - 1)
        End Sub

        Public Function vntUniversal71(lFunction As Integer, ByRef vntParams As Array) As Object Implements _IntegerList.vntUniversal71
            ' Any function code returns Nothing and raises no error.
            Return Nothing
        End Function

    End Class

End Namespace
