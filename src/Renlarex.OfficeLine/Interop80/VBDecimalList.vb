' Exposes a List(Of Decimal) to COM as a currency list with 1-based Item and Remove. The list is
' created empty or taken from the caller without copying. GetRealObject returns that same list, so
' .NET code and COM clients see one set of values. Enumeration walks the list in order.
Option Explicit On
Option Strict On

Imports System.Runtime.InteropServices
Imports OLSysIInterop80

Namespace Interop80
    <ComDefaultInterface(GetType(_CurrencyList)), ClassInterface(ClassInterfaceType.None),
     ProgId("OLSysIInterop80.CurrencyList"), Guid("ca41e2b6-b47e-4169-9c49-adc2baac99bc")>
    Public Class VBDecimalList
        Implements CurrencyList

        'Basis für die Implementierungen
        '--------------------------------
        Private _realList As List(Of Decimal)

        ''' <summary>
        ''' Hidden from COM; returns the wrapped list itself.
        ''' </summary>
        <ComVisible(False)> Public ReadOnly Property GetRealObject() As List(Of Decimal)
            Get
                Return _realList
            End Get
        End Property

        'Konstruktoren
        '-------------
        Public Sub New()
            _realList = New List(Of Decimal)
        End Sub

        Public Sub New(realList As List(Of Decimal))
            Me._realList = realList
        End Sub

        Public Function GetEnumerator() As System.Collections.IEnumerator Implements _CurrencyList.GetEnumerator
            ' The COM enumerator delegates to the IEnumerable one, so both enumerate the same
            ' list.
            Return GetEnumerator1()
        End Function

        Public Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return CType(Me._realList.GetEnumerator(), System.Collections.IEnumerator)
        End Function

        Default Public ReadOnly Property Item(ByVal index As Integer) As Decimal Implements CurrencyList.Item
            Get
                ' Item(1) returns element 0; an index of 0 or one above Count makes List throw
                ' ArgumentOutOfRangeException.
                Return Me._realList(index - 1)
            End Get
        End Property

        Public Function Count() As Integer Implements CurrencyList.Count
            Return Me._realList.Count
        End Function

        Public Sub Add(ByVal value As Decimal) Implements CurrencyList.Add
            Me._realList.Add(value)
        End Sub

        Public Sub Remove(ByVal index As Integer) Implements CurrencyList.Remove
            ' Remove(2) removes element 1 and shifts the later values down, so the positions after
            ' it change.
            Me._realList.RemoveAt(index - 1)
        End Sub

        Public Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements _
            CurrencyList.vntUniversal80
            ' Returns Nothing for every function number, without raising an error.
            Return Nothing
        End Function
    End Class
End Namespace
