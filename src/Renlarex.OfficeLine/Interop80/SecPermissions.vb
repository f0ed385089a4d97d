' Lets COM callers use a Renlarex.OfficeLine.Security.SecPermissions collection through
' OLSysIInterop80.SecPermissions, forwarding to the instance held in _realCollection. The
' VBCustomCollection base serves indexed reads and enumeration using the real enumerator and items
' from the three protected overrides. bAppend unwraps the element wrapper, bDelete shifts the COM
' index down by one, and lCount reads the real count. vntUniversal80 accepts no function number.
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Security

Namespace Interop80

<Guid("2f59bdab-b54d-462b-8156-190d7c6410e2"), ProgId("OLSysIInterop80.SecPermissions"), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(GetType(OLSysIInterop80._SecPermissions))> _
Partial Public Class SecPermissions

    Inherits VBCustomCollection(Of SecPermission, Renlarex.OfficeLine.Security.SecPermission)
    Implements OLSysIInterop80.SecPermissions

#Region "..:: Constructors and Termination ::.."

    ''' <summary>
    ''' Sets the inner reference pointer.
    ''' </summary>
    Friend Sub New(realCollection As Renlarex.OfficeLine.Security.SecPermissions)
        MyBase.New(True)
        ' The overrides and the forwarding methods all dereference this reference, so it must not
        ' be Nothing.
        _realCollection = realCollection
    End Sub

#End Region

#Region "..:: Properties ::.."

    ''' <summary>
    ''' Hidden from COM; .NET code uses it to unwrap the collection.
    ''' </summary>
    <ComVisible(False)> _
    Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecPermissions
        Get
            Return _realCollection
        End Get
    End Property

    Protected Overrides ReadOnly Property DoGetRealEnumerator() As System.Collections.IEnumerator
        Get
            Return _realCollection.GetEnumerator
        End Get
    End Property

    ''' <summary>
    ''' The key passes through HandleString before TryGetItem searches for it.
    ''' </summary>
    Protected Overrides ReadOnly Property DoGetRealItem(key As String) As Renlarex.OfficeLine.Security.SecPermission
        Get
            COMInteropHelper.HandleString(key)
            Return _realCollection.TryGetItem(key)
        End Get
    End Property

    ''' <summary>
    ''' The base class's integer reaches the real Item without any shift.
    ''' </summary>
    Protected Overrides ReadOnly Property DoGetRealItem(index As Integer) As Renlarex.OfficeLine.Security.SecPermission
        Get
            Return _realCollection.Item(index)
        End Get
    End Property

#End Region

#Region "..:: Methods ::.."

    ''' <summary>
    ''' Serves both the COM enumerator and IEnumerable, so VB6 and .NET loops share the base class's
    ''' enumerator.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator _
         Implements OLSysIInterop80._SecPermissions.GetEnumerator, _
                    System.Collections.IEnumerable.GetEnumerator
        Return MyBase.GetEnumerator
    End Function

    ''' <summary>
    ''' CType raises InvalidCastException unless the argument is this assembly's SecPermission
    ''' wrapper, and Nothing fails at GetRealObject. The unwrapped permission is appended, and the
    ''' real Boolean is returned.
    ''' </summary>
    Public Function bAppend(oPermission As OLSysIInterop80.SecPermission) As Boolean Implements OLSysIInterop80.SecPermissions.bAppend
        Dim appPermission = CType(oPermission, SecPermission).GetRealObject
        Return _realCollection.Append(appPermission)
    End Function

    ''' <summary>
    ''' Both branches pass the real Delete's Boolean back unchanged; a Long of 0 becomes -1 before
    ''' Delete sees it.
    ''' </summary>
    Public Function bDelete(vntIndex As Object) As Boolean Implements OLSysIInterop80.SecPermissions.bDelete
        ' A 32-bit Integer (a COM Long) or a Short (a VB6 Integer) counts as a 1-based index, so
        ' 2 deletes item 1. Any type other than these or String returns False.
        If TypeOf vntIndex Is Integer OrElse TypeOf vntIndex Is Short Then
            ' Beachte Index von 1 bei Interop-Klassen
            Return _realCollection.Delete(CInt(vntIndex) - 1)
        ElseIf TypeOf vntIndex Is String Then
            Dim strKey = CStr(vntIndex)
            COMInteropHelper.HandleString(strKey)
            Return _realCollection.Delete(strKey)
        End If
        Return False
    End Function

    ''' <summary>
    ''' The Object index is handed to the base indexer unchanged; oItem repeats this lookup under a
    ''' second COM name.
    ''' </summary>
    Public ReadOnly Property Item(index As Object) As OLSysIInterop80.SecPermission Implements OLSysIInterop80.SecPermissions.Item
        Get
            Return MyBase.Item(index)
        End Get
    End Property

    ''' <summary>
    ''' The count is taken from the real collection, not from the base class.
    ''' </summary>
    Public Function lCount() As Integer Implements OLSysIInterop80.SecPermissions.lCount
        Return _realCollection.Count()
    End Function

    Public ReadOnly Property oItem(index As Object) As OLSysIInterop80.SecPermission Implements OLSysIInterop80.SecPermissions.oItem
        Get
            Return Item(index)
        End Get
    End Property

    ''' <summary>
    ''' The Select has only Case Else, so every call raises VB error 5 naming the number, and
    ''' vntParams is left untouched.
    ''' </summary>
    Function vntUniversal80(lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop80.SecPermissions.vntUniversal80
        Select Case lFunction

            Case Else
                Err.Raise(5, "OLSysIInterop80.SecPermissions(vntUniversal)", _
                          "Nicht unterstützte Funktion " & lFunction.ToString & "!")

        End Select
        Return Nothing
    End Function

#End Region

End Class
End Namespace
