' Gives COM callers a 1-based list of strings backed by a .NET List(Of String). The parameterless
' constructor creates that list, and the other constructor takes it from the caller. Item and
' Remove subtract one from the COM index before touching the list, while Add appends after passing
' the string through COMInteropHelper.HandleString. IRealObject and GetRealObject expose the
' backing list to .NET code.
Imports System.Collections.Generic
Imports System.Runtime.InteropServices
Imports Renlarex.OfficeLine.Security
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.Core.Tools

Namespace Interop71

    <ProgId("OLSysIInterop71.StringList"), Guid("1a349f4b-8633-4ce5-9782-42f9daaf4b20")>
    <ComDefaultInterface(GetType(OLSysIInterop71._StringList)), ClassInterface(ClassInterfaceType.None)>
    Public Class VBStringList
        Implements OLSysIInterop71.StringList, IRealObject

        Public Sub New()
            MyBase.New()

            _realList = New List(Of String)()
        End Sub

        Public Sub New(ByVal realList As List(Of String))
            ' The list is kept by reference, so changes made through this wrapper and changes made
            ' through the caller's list are visible to both.
            Me._realList = realList
        End Sub

        Private _realList As List(Of String)

        <ComVisible(False)> Public Function IRealObject_GetRealObject() As Object Implements IRealObject.GetRealObject
            Return _realList
        End Function

        <ComVisible(False)> Public ReadOnly Property GetRealObject() As List(Of String)
            Get
                Return _realList
            End Get
        End Property

        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            ' Both enumerator entry points enumerate the backing list directly.
            Return GetEnumerator1()
        End Function

        Public Function GetEnumerator1() As System.Collections.IEnumerator Implements OLSysIInterop71._StringList.GetEnumerator
            Return _realList.GetEnumerator()
        End Function

        Public ReadOnly Property Item(ByVal index As Integer) As String Implements OLSysIInterop71._StringList.Item
            Get
                ' Item(1) reads element 0. Item(0), or an index above Count, makes List raise
                ' ArgumentOutOfRangeException.
                Return _realList(index - 1)
            End Get
        End Property

        Public Function Count() As Integer Implements OLSysIInterop71._StringList.Count
            Return _realList.Count
        End Function

        Public Sub Add(ByVal value As String) Implements OLSysIInterop71._StringList.Add
            COMInteropHelper.HandleString(value)
            _realList.Add(value)
        End Sub

        Public Sub Remove(ByVal index As Integer) Implements OLSysIInterop71._StringList.Remove
            ' Follows the same 1-based rule as Item: Remove(1) removes the first string and shifts
            ' the rest down by one.
            _realList.RemoveAt(index - 1)
        End Sub

        Public Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._StringList.vntUniversal71
            ' Returns Nothing for any function number, whereas the other wrappers raise an error.
            Return Nothing
        End Function
    End Class

End Namespace
