' Lets COM callers work with a Renlarex.OfficeLine.Security.SecClients collection through the
' OLSysIInterop80.SecClients interface, forwarding calls to the instance held in _realCollection.
' Enumeration and indexed reads go through the VBCustomCollection base, which gets the real
' enumerator and items from the DoGetRealEnumerator and DoGetRealItem overrides. Append, delete,
' count and the user and group checks call the real collection directly. The constructor must set
' _realCollection before any other member runs, because each forwarding member dereferences it.
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Security

Namespace Interop80

<Guid("ff7a4c5b-60a9-4646-8ad8-fae15b696977"), ProgId("OLSysIInterop80.SecClients"), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(GetType(OLSysIInterop80._SecClients))> _
Partial Public Class SecClients

    Inherits VBCustomCollection(Of SecClient, Renlarex.OfficeLine.Security.SecClient)
    Implements OLSysIInterop80.SecClients

#Region "..:: Constructors and Termination ::.."

    ''' <summary>
    ''' Sets the inner reference pointer.
    ''' </summary>
    Friend Sub New(realCollection As Renlarex.OfficeLine.Security.SecClients)
        MyBase.New(True)
        ' The forwarding members read this field without checking it, so a Nothing passed here
        ' fails with a NullReferenceException on first use, not in the constructor.
        _realCollection = realCollection
    End Sub
#End Region

#Region "..:: Properties ::.."

    ''' <summary>
    ''' Hidden from COM, so only .NET code can unwrap the collection, the same way bAppend unwraps
    ''' an element through that element's GetRealObject.
    ''' </summary>
    <ComVisible(False)> _
    Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecClients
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
    ''' The key reaches TryGetItem exactly as it came from COM.
    ''' </summary>
    Protected Overrides ReadOnly Property DoGetRealItem(key As String) As Renlarex.OfficeLine.Security.SecClient
        Get
            Return _realCollection.TryGetItem(key)
        End Get
    End Property

    ''' <summary>
    ''' The integer from the base class goes to the real Item unchanged; no 1-based shift happens
    ''' here.
    ''' </summary>
    Protected Overrides ReadOnly Property DoGetRealItem(index As Integer) As Renlarex.OfficeLine.Security.SecClient
        Get
            Return _realCollection.Item(index)
        End Get
    End Property

#End Region

#Region "..:: Methods ::.."

    ''' <summary>
    ''' One method serves both the COM interface and IEnumerable, so a VB6 For Each and a .NET For
    ''' Each get the same enumerator from the base class.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator _
         Implements OLSysIInterop80._SecClients.GetEnumerator, _
                    System.Collections.IEnumerable.GetEnumerator
        Return MyBase.GetEnumerator
    End Function

    ''' <summary>
    ''' CType to the concrete SecClient wrapper raises InvalidCastException for any object that
    ''' implements the COM interface but is not this assembly's wrapper. A Nothing argument fails at
    ''' GetRealObject. The unwrapped object is appended, and the real Append's Boolean is returned
    ''' unchanged.
    ''' </summary>
    Public Function bAppend(oClient As OLSysIInterop80.SecClient) As Boolean Implements OLSysIInterop80.SecClients.bAppend
        Dim appClient = CType(oClient, SecClient).GetRealObject
        Return _realCollection.Append(appClient)
    End Function

    Public Function bDelete(vntIndex As Object) As Boolean Implements OLSysIInterop80.SecClients.bDelete
        ' A 32-bit Integer (a COM Long) or a Short (a VB6 Integer) is taken as an index, and it
        ' moves from 1-based to 0-based, so 1 deletes item 0. A Double or any type other than
        ' these or String returns False.
        If TypeOf vntIndex Is Integer OrElse TypeOf vntIndex Is Short Then
            ' Beachte Index von 1 bei Interop-Klassen
            Return _realCollection.Delete(CInt(vntIndex) - 1)
        ElseIf TypeOf vntIndex Is String Then
            Dim strKey = CStr(vntIndex)
            ' The key passes through HandleString before the real collection deletes by it.
            COMInteropHelper.HandleString(strKey)
            Return _realCollection.Delete(strKey)
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns what the base indexer gives for the Object index; oItem is this same lookup under a
    ''' second COM name.
    ''' </summary>
    Public ReadOnly Property Item(index As Object) As OLSysIInterop80.SecClient Implements OLSysIInterop80.SecClients.Item
        Get
            Return MyBase.Item(index)
        End Get
    End Property

    ''' <summary>
    ''' Reads the count straight from the real collection, not through the base class.
    ''' </summary>
    Public Function lCount() As Integer Implements OLSysIInterop80.SecClients.lCount
        Return _realCollection.Count()
    End Function

    Public Function nValidate(nManId As Short, nRight As OLSysIInterop80.SecRightsEnum, sUser As String) As OLSysIInterop80.SecClientEnum Implements OLSysIInterop80.SecClients.nValidate
        ' The user name passes through HandleString before ValidateUser sees it, while nManId goes
        ' through unchanged.
        COMInteropHelper.HandleString(sUser)
        ' The enum casts keep the numeric value. SecRightsEnum must therefore match UserRights, and
        ' the returned value must match SecClientEnum.
        Return CType(_realCollection.ValidateUser(nManId, CType(nRight, Security.UserRights), sUser),  _
                     OLSysIInterop80.SecClientEnum)
    End Function

    ''' <summary>
    ''' Works like nValidate, but calls ValidateGroup with a group name in place of a user name.
    ''' </summary>
    Public Function nValidateGroup(nManId As Short, nRight As OLSysIInterop80.SecRightsEnum, sGroup As String) As OLSysIInterop80.SecClientEnum Implements OLSysIInterop80.SecClients.nValidateGroup
        COMInteropHelper.HandleString(sGroup)
        Return CType(_realCollection.ValidateGroup(nManId, CType(nRight, Security.UserRights), sGroup),  _
                     OLSysIInterop80.SecClientEnum)
    End Function

    Public ReadOnly Property oItem(index As Object) As OLSysIInterop80.SecClient Implements OLSysIInterop80.SecClients.oItem
        Get
            Return Item(index)
        End Get
    End Property

    ''' <summary>
    ''' No function number is supported. The Select holds only Case Else, so every call raises VB
    ''' error 5 with the number in its message, and vntParams is neither read nor changed.
    ''' </summary>
    Function vntUniversal80(lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop80.SecClients.vntUniversal80
        Select Case lFunction

            Case Else
                Err.Raise(5, "OLSysIInterop80.SecClients(vntUniversal)", _
                          "Nicht unterstützte Funktion " & lFunction.ToString & "!")

        End Select
        Return Nothing
    End Function

#End Region

End Class
End Namespace
