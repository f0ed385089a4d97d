' Stand-in for VBA (the COM interop assembly of the Visual Basic for Applications runtime library): the
' Collection and ErrObject interfaces with the members their callers use, under the real names. There is
' no COM runtime here, so creating the Collection co-class fails the way it does on a machine where the
' class is not registered: with a COMException carrying REGDB_E_CLASSNOTREG. Collection.Add takes its arguments
' by value, so callers under Option Strict On can pass typed variables.
Imports System.Runtime.InteropServices

Namespace VBA

    <System.Reflection.DefaultMember("Item")>
    Public Interface _Collection
        Inherits System.Collections.IEnumerable
        <DispId(0)> Function Item(ByRef Index As Object) As Object
        <DispId(1)> Sub Add(ByVal Item As Object, Optional ByVal Key As Object = Nothing, Optional ByVal Before As Object = Nothing, Optional ByVal After As Object = Nothing)
        <DispId(2)> Function Count() As Integer
        <DispId(3)> Sub Remove(ByRef Index As Object)
        <DispId(-4)> Shadows Function GetEnumerator() As System.Collections.IEnumerator
    End Interface

    <CoClass(GetType(CollectionClass))>
    Public Interface Collection
        Inherits _Collection
    End Interface

    <ClassInterface(ClassInterfaceType.None)>
    Public Class CollectionClass
        Implements Collection

        Public Sub New()
            Throw New COMException("Class VBA.Collection is not registered.", REGDB_E_CLASSNOTREG)
        End Sub

        Private Const REGDB_E_CLASSNOTREG As Integer = &H80040154

        Public Function Item(ByRef Index As Object) As Object Implements _Collection.Item
            Throw Unreachable()
        End Function

        Public Sub Add(ByVal Item As Object, Optional ByVal Key As Object = Nothing, Optional ByVal Before As Object = Nothing, Optional ByVal After As Object = Nothing) Implements _Collection.Add
            Throw Unreachable()
        End Sub

        Public Function Count() As Integer Implements _Collection.Count
            Throw Unreachable()
        End Function

        Public Sub Remove(ByRef Index As Object) Implements _Collection.Remove
            Throw Unreachable()
        End Sub

        Public Function GetEnumerator() As System.Collections.IEnumerator Implements _Collection.GetEnumerator, System.Collections.IEnumerable.GetEnumerator
            Throw Unreachable()
        End Function

        Private Shared Function Unreachable() As Exception
            Return New InvalidOperationException("No VBA.Collection exists without the COM runtime.")
        End Function
    End Class

    Public Interface ErrObject
        ReadOnly Property Number As Integer
        ReadOnly Property Source As String
        ReadOnly Property Description As String
    End Interface

End Namespace
