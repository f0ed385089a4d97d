' Lets COM callers work with a Security.SecFormPermissions collection through this wrapper, which
' forwards each member to _realCollection. Reads go through the inherited VBCustomCollection: it
' takes the real enumerator and the key and position lookups from the DoGetReal overrides and
' serves Item and enumeration from them. Writes go straight to the real collection. bAppend
' unwraps the argument to its real permission, and bDelete picks a 1-based position or a key by
' the boxed type. String inputs are passed through COMInteropHelper.HandleString first.
' vntUniversal71 always raises error 5.
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Security

Namespace Interop71

    <ClassInterface(ClassInterfaceType.None)>
    <ProgId("OLSysIInterop71.SecFormPermissions")>
    <Guid("3bceb457-83c6-44bd-9b2f-0fa75ef1dda1")>
    <ComDefaultInterface(GetType(OLSysIInterop71._SecFormPermissions))>
    Partial Public Class SecFormPermissions
        Inherits VBCustomCollection(Of SecFormPermission, Security.SecFormPermission)
        Implements OLSysIInterop71.SecFormPermissions


#Region "Boilerplate"

        ''' <summary>
        ''' Creation is limited to this assembly. The collection stored here is the one every member
        ''' reads and changes.
        ''' </summary>
        Friend Sub New(ByVal realCollection As Security.SecFormPermissions)
            MyBase.New(True)
            _realCollection = realCollection
        End Sub

        ''' <summary>
        ''' Not visible to COM. It gives .NET code direct access to the wrapped collection.
        ''' </summary>
        <ComVisible(False)>
        Public ReadOnly Property GetRealObject() As Security.SecFormPermissions Implements OLSysIInterop71._SecFormPermissions.GetRealObject
            Get
                Return _realCollection
            End Get
        End Property
#End Region

#Region "VBCustomCollection implementation"

        ''' <summary>
        ''' The base class enumerates over this real enumerator.
        ''' </summary>
        Protected Overrides ReadOnly Property DoGetRealEnumerator() As System.Collections.IEnumerator
            Get
                Return _realCollection.GetEnumerator()
            End Get
        End Property

        ''' <summary>
        ''' HandleString runs on the key before TryGetItem, matching the handling of string indices
        ''' in bDelete.
        ''' </summary>
        Protected Overrides ReadOnly Property DoGetRealItem(key As String) As Security.SecFormPermission
            Get
                COMInteropHelper.HandleString(key)
                Return _realCollection.TryGetItem(key)
            End Get
        End Property

        ''' <summary>
        ''' Positions pass to the real indexer unchanged, so that indexer decides what is in range.
        ''' </summary>
        Protected Overrides ReadOnly Property DoGetRealItem(index As Int32) As Security.SecFormPermission
            Get
                Return _realCollection(index)
            End Get
        End Property

        ''' <summary>
        ''' Implements both IEnumerable and the COM enumerator with the inherited GetEnumerator.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements Collections.IEnumerable.GetEnumerator, OLSysIInterop71._SecFormPermissions.GetEnumerator
            Return MyBase.GetEnumerator
        End Function

#End Region

#Region "Methods"
        ''' <summary>
        ''' DirectCast accepts only this assembly's SecFormPermission wrapper, since its
        ''' GetRealObject supplies the item to append. Other implementations of the COM interface
        ''' throw InvalidCastException.
        ''' </summary>
        Public Function bAppend(oFormPermission As OLSysIInterop71.SecFormPermission) As Boolean Implements OLSysIInterop71._SecFormPermissions.bAppend
            Return _realCollection.Append(DirectCast(oFormPermission, SecFormPermission).GetRealObject)
        End Function

        Function bDelete(vntIndex As Object) As Boolean Implements OLSysIInterop71._SecFormPermissions.bDelete
            If TypeOf vntIndex Is Integer OrElse TypeOf vntIndex Is Short Then
                ' COM callers count from 1 and the wrapped collection from 0, so index 3 deletes
                ' element 2. A position must arrive as a boxed Int32 or Short to be treated as one.
                Return _realCollection.Delete(CInt(vntIndex) - 1)
            ElseIf TypeOf vntIndex Is String Then
                COMInteropHelper.HandleString(CStr(vntIndex))
                Return _realCollection.Delete(CStr(vntIndex))
            Else
                ' Any index that is neither Int32, Short nor String, Nothing included, leaves the
                ' collection untouched and returns False.
                Return False
            End If
        End Function

        ''' <summary>
        ''' Resolution of the index is delegated to the inherited DoGetItem.
        ''' </summary>
        ReadOnly Property Item(ByVal index As Object) As OLSysIInterop71.SecFormPermission Implements OLSysIInterop71._SecFormPermissions.Item
            Get
                Return DoGetItem(index)
            End Get
        End Property

        ''' <summary>
        ''' Taken from the real collection on each call, so the count tracks appends and deletes.
        ''' </summary>
        Function lCount() As Integer Implements OLSysIInterop71._SecFormPermissions.lCount
            Return _realCollection.Count
        End Function

        ''' <summary>
        ''' Returns exactly what Item returns for the same index.
        ''' </summary>
        ReadOnly Property oItem(ByVal index As Object) As OLSysIInterop71.SecFormPermission Implements OLSysIInterop71._SecFormPermissions.oItem
            Get
                Return Item(index)
            End Get
        End Property

        ''' <summary>
        ''' Throws error 5 for every lFunction, so nothing is returned.
        ''' </summary>
        Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._SecFormPermissions.vntUniversal71
            Err.Raise(5, "OLSysIInterop71.SecFormPermissions(vntUniversal)", "Nicht unterstützte Funktion " &
                                                                                          CStr(lFunction) & "!")
            Return Nothing
        End Function
#End Region
    End Class
End Namespace
