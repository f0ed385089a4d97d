' Exposes a List(Of Integer) to COM with 1-based Item and Remove, an Add that appends at the end,
' and enumeration of the plain Integer values. The constructor that takes a list keeps that list
' itself, and GetRealObject returns it, so .NET code and COM clients work on the same elements.
Imports System.Runtime.InteropServices

Namespace Interop70

<ClassInterface(ClassInterfaceType.None), _
    Guid("51d2d330-8f24-44c2-8219-48db8d47d99c"), _
    ProgId("OLSysIInterop70.IntegerList"), _
    ComDefaultInterface(GetType(OLSysIInterop70._IntegerList))> _
Public Class VBIntegerList
    Implements OLSysIInterop70.IntegerList

    Private _realList As List(Of Integer)

    Public Sub New()
        _realList = New List(Of Integer)
    End Sub

    Public Sub New(ByVal realList As List(Of Integer))
        _realList = realList
    End Sub

    <ComVisible(False)> _
    Public ReadOnly Property GetRealObject() As List(Of Integer)
        Get
            Return _realList
        End Get
    End Property


    ''' <summary>
    ''' All three enumerator entry points return the list's own enumerator. Modifying the list while
    ''' it is being enumerated throws InvalidOperationException on the next step.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator
        Return GetEnumerator1()
    End Function

    Public Function GetEnumerator1() As System.Collections.IEnumerator
        Return _realList.GetEnumerator()
    End Function

    Private Function IEnumerable_GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return GetEnumerator1()
    End Function

    Public ReadOnly Property Item(ByVal index As Integer) As Integer Implements OLSysIInterop70._IntegerList.Item
        Get
            Return _realList(index - 1)
        End Get
    End Property

    Public Function Count() As Integer Implements OLSysIInterop70._IntegerList.Count
        Return _realList.Count
    End Function

    Public Sub Add(ByVal value As Integer) Implements OLSysIInterop70._IntegerList.Add
        _realList.Add(value)
    End Sub

    Public Sub Remove(ByVal index As Integer) Implements OLSysIInterop70._IntegerList.Remove
        ' Remove(2) removes element 1 and shifts the later elements down, so positions read after
        ' a removal change.
        _realList.RemoveAt(index - 1)
    End Sub


#Disable Warning BC42105  'Functions cannot return a value since not all paths return a value.
    Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object Implements OLSysIInterop70._IntegerList.vntUniversal70
    End Function
#Enable Warning BC42105  'Functions cannot return a value since not all paths return a value.
End Class
End Namespace
