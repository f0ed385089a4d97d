' COM-visible list of Decimal values exposed as CurrencyList and backed by a List(Of Decimal).
' Callers use one-based positions, which are shifted to the list's zero-based ones. The
' list-taking constructor keeps the given reference, so GetRealObject, which is hidden from COM,
' returns that same instance, and changes made from .NET or from COM show up on both sides.
Imports System.Collections
Imports System.Collections.Generic
Imports System.Runtime.InteropServices
Imports OLSysIInterop71

Namespace Interop71

    <Guid("5d1bc243-77ea-4bf1-8ab8-d2806809851e")>
    <ProgId("OLSysIInterop71.CurrencyList")>
    <ClassInterface(ClassInterfaceType.None)>
    <ComDefaultInterface(GetType(_CurrencyList))>
    Public Class VBDecimalList
        Implements CurrencyList

        Private _realList As List(Of Decimal)

        Public Sub New()
            _realList = New List(Of Decimal)
        End Sub

        Public Sub New(realList As List(Of Decimal))
            _realList = realList
        End Sub

        <ComVisible(False)>
        Public ReadOnly Property GetRealObject() As List(Of Decimal)
            Get
                Return _realList
            End Get
        End Property

        Public Function GetEnumerator() As System.Collections.IEnumerator Implements _CurrencyList.GetEnumerator
            ' Both enumerators hand out the List's own enumerator, which throws if the list is
            ' changed while enumeration is in progress.
            Return GetEnumerator1()
        End Function

        Public Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return _realList.GetEnumerator()
        End Function

        Public ReadOnly Property Item(index As Integer) As Decimal Implements _CurrencyList.Item
            Get
                ' Item(1) reads _realList(0); an index of 0 or above Count throws
                ' ArgumentOutOfRangeException.
                Return _realList(index - 1)
            End Get
        End Property

        Public Function Count() As Integer Implements _CurrencyList.Count
            Return _realList.Count
        End Function

        Public Sub Add(value As Decimal) Implements _CurrencyList.Add
            _realList.Add(value)
        End Sub

        Public Sub Remove(index As Integer) Implements _CurrencyList.Remove
            ' Removal uses the same one-based shift, and later items move down by one, so after
            ' Remove(2) the former item 3 is at position 2.
            _realList.RemoveAt(index - 1)
        End Sub

        Public Function vntUniversal71(lFunction As Integer, ByRef vntParams As Array) As Object Implements _CurrencyList.vntUniversal71
            ' Returns Nothing for every function code instead of raising an error.
            Return Nothing
        End Function

    End Class

End Namespace
