' Lets COM callers use a Renlarex.OfficeLine.Security.SecGroups collection through
' OLSysIInterop80.SecGroups, forwarding to the instance in _realCollection. Lookups and
' enumeration run through the VBCustomCollection base and its three protected overrides. Unlike
' the other collection wrappers, appending takes a group name and returns a SecGroup wrapper, not
' a Boolean. SecGroup.oGroups creates and caches an instance of this class for each group's child
' list.
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Security

Namespace Interop80

<Guid("9258bab5-0de7-49f5-911e-35b03da45806"), ProgId("OLSysIInterop80.SecGroups"), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(GetType(OLSysIInterop80._SecGroups))> _
Partial Public Class SecGroups

    Inherits VBCustomCollection(Of SecGroup, Renlarex.OfficeLine.Security.SecGroup)
    Implements OLSysIInterop80.SecGroups

#Region "..:: Constructors and Termination ::.."

    ''' <summary>
    ''' Sets the inner reference pointer.
    ''' </summary>
    Friend Sub New(realCollection As Renlarex.OfficeLine.Security.SecGroups)
        MyBase.New(True)
        ' Every forwarding member dereferences this field, so a Nothing here fails on first use.
        _realCollection = realCollection
    End Sub

#End Region

#Region "..:: Properties ::.."

    ''' <summary>
    ''' Hidden from COM; .NET code uses it to get back the real collection.
    ''' </summary>
    <ComVisible(False)> _
    Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecGroups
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
    ''' The key goes through HandleString before TryGetItem.
    ''' </summary>
    Protected Overrides ReadOnly Property DoGetRealItem(key As String) As Renlarex.OfficeLine.Security.SecGroup
        Get
            COMInteropHelper.HandleString(key)
            Return _realCollection.TryGetItem(key)
        End Get
    End Property

    Protected Overrides ReadOnly Property DoGetRealItem(index As Integer) As Renlarex.OfficeLine.Security.SecGroup
        Get
            Return _realCollection.Item(index)
        End Get
    End Property

#End Region

#Region "..:: Methods ::.."

    ''' <summary>
    ''' One method implements both the COM and the IEnumerable enumerator, so both return the base
    ''' class's enumerator.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator _
        Implements OLSysIInterop80._SecGroups.GetEnumerator, _
                    System.Collections.IEnumerable.GetEnumerator
        Return MyBase.GetEnumerator
    End Function

    ''' <summary>
    ''' The name passes through HandleString before the real Append gets it. A Nothing result is
    ''' passed back as Nothing. Any other result gets a new SecGroup wrapper, built fresh on each
    ''' call and not cached.
    ''' </summary>
    Public Function oAppend(sGroup As String) As OLSysIInterop80.SecGroup Implements OLSysIInterop80.SecGroups.oAppend
        COMInteropHelper.HandleString(sGroup)
        Dim realResult = _realCollection.Append(sGroup)
        If realResult Is Nothing Then _
            Return Nothing
        Return New SecGroup(realResult)
    End Function

    ''' <summary>
    ''' Both branches return the real Delete's Boolean unchanged. A Long of 0 reaches Delete as -1.
    ''' </summary>
    Public Function bDelete(vntIndex As Object) As Boolean Implements OLSysIInterop80.SecGroups.bDelete
        ' A 32-bit Integer or a Short (a VB6 Integer) counts as a 1-based index, so 3 deletes
        ' item 2. Any type other than these or String returns False.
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

    Public ReadOnly Property Item(index As Object) As OLSysIInterop80.SecGroup Implements OLSysIInterop80.SecGroups.Item
        Get
            Return MyBase.Item(index)
        End Get
    End Property

    ''' <summary>
    ''' Reads the count from the real collection, bypassing the base class.
    ''' </summary>
    Public Function lCount() As Integer Implements OLSysIInterop80.SecGroups.lCount
        Return _realCollection.Count()
    End Function

    ''' <summary>
    ''' A second COM name for Item, with the same lookup.
    ''' </summary>
    Public ReadOnly Property oItem(index As Object) As OLSysIInterop80.SecGroup Implements OLSysIInterop80.SecGroups.oItem
        Get
            Return Item(index)
        End Get
    End Property

    ''' <summary>
    ''' With only Case Else in the Select, every lFunction raises VB error 5 and vntParams stays
    ''' untouched.
    ''' </summary>
    Function vntUniversal80(lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop80.SecGroups.vntUniversal80
        Select Case lFunction

            Case Else
                Err.Raise(5, "OLSysIInterop80.SecGroups(vntUniversal)", _
                          "Nicht unterstützte Funktion " & lFunction.ToString & "!")

        End Select
        Return Nothing
    End Function

#End Region

End Class
End Namespace
