' Wraps a List(Of Integer) for COM with 1-based Item and Remove, and Add appends at the end. The
' list is either new and empty or the one passed in, kept by reference. GetRealObject returns that
' same list to .NET code. Both enumerators walk the list from first to last.
Option Explicit On
Option Strict On

Imports System.Runtime.InteropServices
Imports OLSysIInterop80

Namespace Interop80
    <ComDefaultInterface(GetType(_IntegerList)), ClassInterface(ClassInterfaceType.None),
     ProgId("OLSysIInterop80.IntegerList"), Guid("3a814c57-a904-4d52-948f-705e93c6eedb")>
    Public Class VBIntegerList
        Implements IntegerList

        'Basis für die Implementierungen
        '--------------------------------
        Private _realList As List(Of Integer)

        ''' <summary>
        ''' Hidden from COM; the returned list is the one this object reads and writes.
        ''' </summary>
        <ComVisible(False)> Public ReadOnly Property GetRealObject() As List(Of Integer)
            Get
                Return _realList
            End Get
        End Property

        'Konstruktoren
        '-------------
        Public Sub New()
            _realList = New List(Of Integer)
        End Sub

        Public Sub New(realList As List(Of Integer))
            Me._realList = realList
        End Sub

        Public Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return Me._realList.GetEnumerator
        End Function

        Public Function GetEnumerator() As System.Collections.IEnumerator Implements _IntegerList.GetEnumerator
            ' Delegates to the IEnumerable enumerator, so COM and .NET iteration agree.
            Return Me.GetEnumerator1
        End Function

        Default Public ReadOnly Property Item(ByVal index As Integer) As Integer Implements IntegerList.Item
            Get
                ' Item(1) is element 0; an index of 0 or anything above Count throws
                ' ArgumentOutOfRangeException from List.
                Return Me._realList(index - 1)
            End Get
        End Property

        Public Function Count() As Integer Implements IntegerList.Count
            Return Me._realList.Count
        End Function

        Public Sub Add(ByVal value As Integer) Implements IntegerList.Add
            Me._realList.Add(value)
        End Sub

        Public Sub Remove(ByVal index As Integer) Implements IntegerList.Remove
            ' Remove(1) drops the first element and shifts the rest down by one.
            Me._realList.RemoveAt(index - 1)
        End Sub

        Public Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements _
            IntegerList.vntUniversal80
            ' Returns Nothing for any function number, and no error is raised.
            Return Nothing
        End Function
    End Class
End Namespace
