' Wraps a List(Of String) for COM callers, exposing 1-based Item and Remove, plus Add, Count and
' enumeration, all working on the one list held in _realList. Both GetRealObject members hand that
' same list to .NET code, so changes made on either side are seen by the other.
Imports System.Collections.Generic
Imports System.Runtime.InteropServices
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.OfficeLine.Security
Imports Renlarex.OfficeLine.Interop
Imports Renlarex.Core.Tools
Namespace Interop80

    <ProgId("OLSysIInterop80.StringList")>
    <Guid("d76d6503-28e8-488c-80ec-fa1a33f6aa3f")> _
    <ComDefaultInterface(GetType(OLSysIInterop80._StringList))> _
    <ClassInterface(ClassInterfaceType.None)> _
    Public Class VBStringList
        Implements OLSysIInterop80.StringList
        Implements IRealObject

        Public Sub New()
            _realList = New List(Of String)()
        End Sub

        ''' <summary>
        ''' Keeps the caller's list itself rather than a copy, so Add and Remove here change that
        ''' list.
        ''' </summary>
        Public Sub New(realList As List(Of String))
            _realList = realList
        End Sub

        <ComVisible(False)>
        Public Function GetRealObject1() As Object Implements IRealObject.GetRealObject
            Return _realList
        End Function

        <ComVisible(False)>
        Public ReadOnly Property GetRealObject() As List(Of String)
            Get
                Return _realList
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator1()
        End Function

        Public Function GetEnumerator1() As IEnumerator Implements OLSysIInterop80._StringList.GetEnumerator
            Return DirectCast(_realList.GetEnumerator(), IEnumerator)
        End Function

        Public ReadOnly Property Item(index As Integer) As String Implements OLSysIInterop80.StringList.Item
            Get
                ' COM positions are 1-based: Item(1) reads _realList(0), and Item(0) or
                ' Item(Count+1) throws ArgumentOutOfRangeException.
                Return _realList(index - 1)
            End Get
        End Property

        Public Function Count() As Integer Implements OLSysIInterop80.StringList.Count
            Return _realList.Count
        End Function

        Public Sub Add(value As String) Implements OLSysIInterop80.StringList.Add
            COMInteropHelper.HandleString(value)
            _realList.Add(value)
        End Sub

        Public Sub Remove(index As Integer) Implements OLSysIInterop80.StringList.Remove
            ' Uses the same 1-based shift as Item: Remove(2) deletes the second string, at real
            ' index 1, and later strings move down one position.
            _realList.RemoveAt(index - 1)
        End Sub

        Public Function vntUniversal80(lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop80.StringList.vntUniversal80
            ' Returns Nothing for every function number without raising an error.
            Return Nothing
        End Function

        Private _realList As List(Of String)

    End Class

End Namespace
