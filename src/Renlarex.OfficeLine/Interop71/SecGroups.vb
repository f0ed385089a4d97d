' Wraps a Security.SecGroups collection for COM clients. Each member forwards to _realCollection,
' and lookups and enumeration go through the inherited VBCustomCollection using the DoGetReal
' overrides. Unlike its sibling collections, appending takes a group name instead of a wrapper
' object: the real collection creates the group, and a new SecGroup wrapper is returned for it.
' Deletion takes a 1-based position or a key, and string inputs pass through
' COMInteropHelper.HandleString first.
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Security

Namespace Interop71

    <ClassInterface(ClassInterfaceType.None)>
    <ProgId("OLSysIInterop71.SecGroups")>
    <Guid("47f31cc0-2bef-44c5-a875-b29de3add14e")>
    <ComDefaultInterface(GetType(OLSysIInterop71._SecGroups))>
    Partial Public Class SecGroups
        Inherits VBCustomCollection(Of SecGroup, Security.SecGroup)
        Implements OLSysIInterop71.SecGroups

#Region "Boilerplate"

        ''' <summary>
        ''' Built only inside this assembly, for example by SecGroup.oGroups, around the group
        ''' collection it is given.
        ''' </summary>
        Friend Sub New(ByVal realCollection As Security.SecGroups)
            MyBase.New(True)
            _realCollection = realCollection
        End Sub

        ''' <summary>
        ''' Hidden from COM, and not bound to a COM interface member.
        ''' </summary>
        <ComVisible(False)>
        Public ReadOnly Property GetRealObject() As Security.SecGroups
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
        ''' HandleString runs before TryGetItem, as it does for string keys in bDelete.
        ''' </summary>
        Protected Overrides ReadOnly Property DoGetRealItem(key As String) As Security.SecGroup
            Get
                COMInteropHelper.HandleString(key)
                Return _realCollection.TryGetItem(key)
            End Get
        End Property

        ''' <summary>
        ''' The real indexer receives the index unchanged.
        ''' </summary>
        Protected Overrides ReadOnly Property DoGetRealItem(index As Int32) As Security.SecGroup
            Get
                Return _realCollection(index)
            End Get
        End Property

        ''' <summary>
        ''' A single inherited enumerator backs both the COM and the .NET enumeration interfaces.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements OLSysIInterop71._SecGroups.GetEnumerator, Collections.IEnumerable.GetEnumerator
            Return MyBase.GetEnumerator
        End Function

#End Region

#Region "Methods"

        ''' <summary>
        ''' Returns Nothing when the real Append yields Nothing. Otherwise it returns a fresh
        ''' SecGroup wrapper, so two appends never share a wrapper and this result is not the object
        ''' that Item returns.
        ''' </summary>
        Public Function oAppend(ByVal sGroup As String) As OLSysIInterop71.SecGroup _
    Implements OLSysIInterop71._SecGroups.oAppend

            COMInteropHelper.HandleString(sGroup)
            Dim realObject As Security.SecGroup = _realCollection.Append(sGroup)

            If realObject Is Nothing Then
                Return Nothing
            Else
                Return New SecGroup(realObject)
            End If

        End Function

        Function bDelete(vntIndex As Object) As Boolean _
    Implements OLSysIInterop71._SecGroups.bDelete

            ' The 1-based COM position becomes 0-based, so 1 deletes the first group. Only a boxed
            ' Int32 or Short is read as a position.
            If TypeOf vntIndex Is Integer OrElse TypeOf vntIndex Is Short Then
                Return _realCollection.Delete(CInt(vntIndex) - 1)
            ElseIf TypeOf vntIndex Is String Then
                COMInteropHelper.HandleString(CStr(vntIndex))
                Return _realCollection.Delete(CStr(vntIndex))
            Else
                ' Nothing and every other non-Int32, non-Short, non-String index delete nothing and return
                ' False.
                Return False
            End If
        End Function

        ''' <summary>
        ''' The inherited DoGetItem decides between a key and a position.
        ''' </summary>
        ReadOnly Property Item(ByVal index As Object) As OLSysIInterop71.SecGroup _
    Implements OLSysIInterop71._SecGroups.Item

            Get
                Return DoGetItem(index)
            End Get
        End Property

        ''' <summary>
        ''' Reads the count from the real collection each time.
        ''' </summary>
        Function lCount() As Integer _
    Implements OLSysIInterop71._SecGroups.lCount

            Return _realCollection.Count
        End Function

        ''' <summary>
        ''' An alias for Item under the oItem name.
        ''' </summary>
        ReadOnly Property oItem(ByVal index As Object) As OLSysIInterop71.SecGroup _
    Implements OLSysIInterop71._SecGroups.oItem

            Get
                Return Item(index)
            End Get
        End Property

        ''' <summary>
        ''' Error 5 is raised for every function number, so the Return below is never reached.
        ''' </summary>
        Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._SecGroups.vntUniversal71
            Err.Raise(5, "OLSysIInterop71.SecGroups(vntUniversal)", "Nicht unterstützte Funktion " &
                                                                                   CStr(lFunction) & "!")
            Return Nothing
        End Function

#End Region
    End Class
End Namespace
