Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Security

Namespace Interop71


    <ClassInterface(ClassInterfaceType.None)>
    <ComDefaultInterface(GetType(OLSysIInterop71._SecClients))>
    <Guid("dae37382-fc7e-466b-8e7e-65cddcc5def1")>
    <ProgId("OLSysIInterop71.SecClients")>
    Partial Public Class SecClients
        Inherits VBCustomCollection(Of SecClient, Security.SecClient)
        Implements OLSysIInterop71.SecClients

#Region "Boilerplate"

        ''' <summary>
        ''' Only code in this assembly can build the wrapper. The collection passed in becomes the
        ''' target of every forwarded call for the wrapper's lifetime, because nothing here replaces
        ''' it.
        ''' </summary>
        Friend Sub New(ByVal realCollection As Security.SecClients)
            MyBase.New(True)
            _realCollection = realCollection
        End Sub

        ''' <summary>
        ''' Hidden from COM, so only .NET code can reach the wrapped collection. bAppend in sibling
        ''' collections uses the same pattern to unwrap their wrapper arguments.
        ''' </summary>
        <ComVisible(False)>
        Public ReadOnly Property GetRealObject() As Security.SecClients Implements OLSysIInterop71._SecClients.GetRealObject
            Get
                Return _realCollection
            End Get
        End Property

#End Region

#Region "VBCustomCollection implementation"

        Protected Overrides ReadOnly Property DoGetRealEnumerator() As System.Collections.IEnumerator
            Get
                Return _realCollection.GetEnumerator()
            End Get
        End Property

        ''' <summary>
        ''' Unknown keys give whatever TryGetItem returns. This code raises no error of its own for
        ''' them.
        ''' </summary>
        Protected Overrides ReadOnly Property DoGetRealItem(key As String) As Security.SecClient
            Get
                Return _realCollection.TryGetItem(key)
            End Get
        End Property

        Protected Overrides ReadOnly Property DoGetRealItem(index As Int32) As Security.SecClient
            Get
                Return _realCollection(index)
            End Get
        End Property

        ''' <summary>
        ''' One method serves both the COM interface and IEnumerable, so For Each in VB6 and For
        ''' Each in .NET walk the same inherited enumeration.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements OLSysIInterop71._SecClients.GetEnumerator, Collections.IEnumerable.GetEnumerator
            Return MyBase.GetEnumerator
        End Function

#End Region

#Region "Methods"

        ''' <summary>
        ''' DirectCast requires this assembly's SecClient wrapper. Any other object that implements
        ''' the COM interface throws InvalidCastException, and Nothing fails when GetRealObject is
        ''' called on it.
        ''' </summary>
        Public Function bAppend(oClient As OLSysIInterop71.SecClient) As Boolean _
    Implements OLSysIInterop71._SecClients.bAppend

            Return _realCollection.Append(DirectCast(oClient, SecClient).GetRealObject)
        End Function

        Function bDelete(vntIndex As Object) As Boolean _
    Implements OLSysIInterop71._SecClients.bDelete

            ' COM positions start at 1 and the wrapped collection's start at 0, so position 1
            ' deletes element 0. Only a boxed Int32 or Short counts as a position; Double or any
            ' other numeric type falls to the False branch.
            If TypeOf vntIndex Is Integer OrElse TypeOf vntIndex Is Short Then
                Return _realCollection.Delete(CInt(vntIndex) - 1)
            ElseIf TypeOf vntIndex Is String Then
                COMInteropHelper.HandleString(CStr(vntIndex))
                Return _realCollection.Delete(CStr(vntIndex))
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Whether the index is read as a key or a position is left to the inherited DoGetItem.
        ''' </summary>
        ReadOnly Property Item(ByVal index As Object) As OLSysIInterop71.SecClient _
    Implements OLSysIInterop71._SecClients.Item

            Get
                Return DoGetItem(index)
            End Get
        End Property

        ''' <summary>
        ''' The count is read from the wrapped collection on every call, so it follows each append
        ''' and delete without any cached value.
        ''' </summary>
        Function lCount() As Integer _
    Implements OLSysIInterop71._SecClients.lCount

            Return _realCollection.Count
        End Function

        ''' <summary>
        ''' The user name goes through COMInteropHelper.HandleString before ValidateUser, the same
        ''' preparation that string keys get in bDelete.
        ''' </summary>
        Public Function nValidate(ByVal nManId As Short, ByVal nRight As OLSysIInterop71.SecRightsEnum, ByVal sUser As String) As OLSysIInterop71.SecClientEnum Implements OLSysIInterop71._SecClients.nValidate
            COMInteropHelper.HandleString(sUser)
            Return _realCollection.ValidateUser(nManId, nRight, sUser)
        End Function

        Public Function nValidateGroup(ByVal nManId As Short, ByVal nRight As OLSysIInterop71.SecRightsEnum, ByVal sGroup As String) As OLSysIInterop71.SecClientEnum Implements OLSysIInterop71._SecClients.nValidateGroup
            COMInteropHelper.HandleString(sGroup)
            Return _realCollection.ValidateGroup(nManid, nRight, sGroup)
        End Function

        ''' <summary>
        ''' Alias of Item for callers that use the oItem name, so both give the same result for the
        ''' same index.
        ''' </summary>
        ReadOnly Property oItem(ByVal index As Object) As OLSysIInterop71.SecClient Implements OLSysIInterop71._SecClients.oItem
            Get
                Return Item(index)
            End Get
        End Property

        ''' <summary>
        ''' Err.Raise with error 5, invalid procedure call or argument, throws for every lFunction,
        ''' so the Return below is never reached. The function number appears only in the message
        ''' text.
        ''' </summary>
        Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._SecClients.vntUniversal71
            Err.Raise(5, "OLSysIInterop71.SecClients(vntUniversal)", "Nicht unterstützte Funktion " &
                                                                                  CStr(lFunction) & "!")
            Return Nothing
        End Function

#End Region
    End Class

End Namespace
