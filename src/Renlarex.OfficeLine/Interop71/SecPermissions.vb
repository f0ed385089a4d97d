' Makes a Security.SecPermissions collection usable from COM through this wrapper, which forwards
' each member to _realCollection. The inherited VBCustomCollection handles enumeration and Item,
' using the DoGetReal overrides for the real enumerator and for lookups by key or position.
' bAppend unwraps a COM-side SecPermission to its real object, and bDelete chooses a 1-based
' position or a key by the type of the boxed argument. String inputs are passed to
' COMInteropHelper.HandleString before use. vntUniversal71 always raises error 5.
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Security

Namespace Interop71

    <ClassInterface(ClassInterfaceType.None)>
    <ComDefaultInterface(GetType(OLSysIInterop71._SecPermissions))>
    <Guid("4cfb2d47-ec84-4899-8d95-8ae0d6698265")>
    <ProgId("OLSysIInterop71.SecPermissions")>
    Partial Public Class SecPermissions
        Inherits VBCustomCollection(Of SecPermission, Security.SecPermission)
        Implements OLSysIInterop71.SecPermissions


#Region "Boilerplate"

        ''' <summary>
        ''' Only this assembly creates the wrapper. The collection given here is the one every
        ''' member acts on.
        ''' </summary>
        Friend Sub New(ByVal realCollection As Security.SecPermissions)
            MyBase.New(True)
            _realCollection = realCollection
        End Sub

        ''' <summary>
        ''' Not exposed to COM. It lets .NET code reach the real permissions collection.
        ''' </summary>
        <ComVisible(False)>
        Public ReadOnly Property GetRealObject() As Security.SecPermissions Implements OLSysIInterop71._SecPermissions.GetRealObject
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
        ''' Prepares the key with HandleString before TryGetItem, as bDelete does for string
        ''' indices.
        ''' </summary>
        Protected Overrides ReadOnly Property DoGetRealItem(key As String) As Security.SecPermission
            Get
                COMInteropHelper.HandleString(key)
                Return _realCollection.TryGetItem(key)

            End Get
        End Property

        ''' <summary>
        ''' Passes the position to the real indexer unchanged.
        ''' </summary>
        Protected Overrides ReadOnly Property DoGetRealItem(index As Int32) As Security.SecPermission
            Get
                Return _realCollection(index)
            End Get
        End Property

        ''' <summary>
        ''' The inherited enumerator serves both interfaces.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements Collections.IEnumerable.GetEnumerator, OLSysIInterop71._SecPermissions.GetEnumerator
            Return MyBase.GetEnumerator
        End Function

#End Region

#Region "Methods"
        ''' <summary>
        ''' DirectCast lets only this assembly's SecPermission wrapper through. Any other
        ''' implementation of the COM interface throws InvalidCastException before Append runs.
        ''' </summary>
        Public Function bAppend(oPermission As OLSysIInterop71.SecPermission) As Boolean Implements OLSysIInterop71._SecPermissions.bAppend
            Return _realCollection.Append(DirectCast(oPermission, SecPermission).GetRealObject)
        End Function

        Function bDelete(vntIndex As Object) As Boolean Implements OLSysIInterop71._SecPermissions.bDelete
            If TypeOf vntIndex Is Integer OrElse TypeOf vntIndex Is Short Then
                ' Subtracting 1 turns the 1-based COM position into the 0-based one, so position 2
                ' deletes element 1. Only a boxed Int32 or Short is read as a position.
                Return _realCollection.Delete(CInt(vntIndex) - 1)
            ElseIf TypeOf vntIndex Is String Then
                COMInteropHelper.HandleString(CStr(vntIndex))
                Return _realCollection.Delete(CStr(vntIndex))
            Else
                ' An index that is none of Int32, Short or String, Nothing included, deletes
                ' nothing and returns False.
                Return False
            End If
        End Function

        ''' <summary>
        ''' The inherited DoGetItem handles key and position lookups.
        ''' </summary>
        ReadOnly Property Item(ByVal index As Object) As OLSysIInterop71.SecPermission Implements OLSysIInterop71._SecPermissions.Item
            Get
                Return DoGetItem(index)
            End Get
        End Property

        ''' <summary>
        ''' Always read from the real collection.
        ''' </summary>
        Function lCount() As Integer Implements OLSysIInterop71._SecPermissions.lCount
            Return _realCollection.Count
        End Function

        ''' <summary>
        ''' Gives the same result as Item for the same index.
        ''' </summary>
        ReadOnly Property oItem(ByVal index As Object) As OLSysIInterop71.SecPermission Implements OLSysIInterop71._SecPermissions.oItem
            Get
                Return Item(index)
            End Get
        End Property

        ''' <summary>
        ''' Error 5 is thrown for every function number, so the Return below never executes.
        ''' </summary>
        Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._SecPermissions.vntUniversal71
            Err.Raise(5, "OLSysIInterop71.SecPermissions(vntUniversal)", "Nicht unterstützte Funktion " &
                                                                                       CStr(lFunction) & "!")
            Return Nothing
        End Function
#End Region
    End Class
End Namespace
