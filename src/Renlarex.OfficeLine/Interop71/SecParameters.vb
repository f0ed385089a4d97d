' Wraps a Security.SecParameters collection so COM callers can list, count, look up, append and
' delete parameters. Each member forwards to _realCollection. The inherited VBCustomCollection
' provides enumeration and Item through the DoGetReal overrides. Unlike the sibling collections, a
' lookup by key uses the real collection's default indexer instead of TryGetItem. bDelete takes a
' boxed Int32 or Short as a 1-based position or a String as a key, and strings are passed through
' COMInteropHelper.HandleString first.
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Security

Namespace Interop71

    <ClassInterface(ClassInterfaceType.None)>
    <ProgId("OLSysIInterop71.SecParameters")>
    <Guid("9ae1934a-400a-45ba-907a-08a7a1055155")>
    <ComDefaultInterface(GetType(OLSysIInterop71._SecParameters))>
    Partial Public Class SecParameters
        Inherits VBCustomCollection(Of SecParameter, Security.SecParameter)
        Implements OLSysIInterop71.SecParameters


#Region "Boilerplate"

        ''' <summary>
        ''' Creation stays inside this assembly. The given collection is the single target of every
        ''' member.
        ''' </summary>
        Friend Sub New(ByVal realCollection As Security.SecParameters)
            MyBase.New(True)
            _realCollection = realCollection
        End Sub

        ''' <summary>
        ''' Hidden from COM and available to .NET code that needs the real collection.
        ''' </summary>
        <ComVisible(False)>
        Public ReadOnly Property GetRealObject() As Security.SecParameters Implements OLSysIInterop71._SecParameters.GetRealObject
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
        ''' HandleString runs on the key, which then goes to the default indexer, so the result for
        ''' an unknown key is whatever that indexer gives.
        ''' </summary>
        Protected Overrides ReadOnly Property DoGetRealItem(key As String) As Security.SecParameter
            Get
                COMInteropHelper.HandleString(key)
                Return _realCollection(key)
            End Get
        End Property

        ''' <summary>
        ''' Positions go to the same default indexer, using its Int32 overload.
        ''' </summary>
        Protected Overrides ReadOnly Property DoGetRealItem(index As Int32) As Security.SecParameter
            Get
                Return _realCollection(index)
            End Get
        End Property

        ''' <summary>
        ''' Backs both IEnumerable and the COM enumerator with the inherited enumeration.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements Collections.IEnumerable.GetEnumerator, OLSysIInterop71._SecParameters.GetEnumerator
            Return MyBase.GetEnumerator
        End Function

#End Region

#Region "Methods"
        ''' <summary>
        ''' DirectCast requires this assembly's SecParameter wrapper. Its real object is appended,
        ''' and the result comes from the real Append.
        ''' </summary>
        Public Function bAppend(oParameter As OLSysIInterop71.SecParameter) As Boolean Implements OLSysIInterop71._SecParameters.bAppend
            Return _realCollection.Append(DirectCast(oParameter, SecParameter).GetRealObject)
        End Function

        Function bDelete(vntIndex As Object) As Boolean Implements OLSysIInterop71._SecParameters.bDelete
            If TypeOf vntIndex Is Integer OrElse TypeOf vntIndex Is Short Then
                ' The 1-based COM index is shifted to the 0-based index, as in the other
                ' collections.
                Return _realCollection.Delete(CInt(vntIndex) - 1)
            ElseIf TypeOf vntIndex Is String Then
                COMInteropHelper.HandleString(CStr(vntIndex))
                Return _realCollection.Delete(CStr(vntIndex))
            Else
                ' Nothing, Double and every other type delete nothing and return False.
                Return False
            End If
        End Function

        ''' <summary>
        ''' Leaves the choice between a key and a position to the inherited DoGetItem.
        ''' </summary>
        ReadOnly Property Item(ByVal index As Object) As OLSysIInterop71.SecParameter Implements OLSysIInterop71._SecParameters.Item
            Get
                Return DoGetItem(index)
            End Get
        End Property

        ''' <summary>
        ''' Read from the real collection on each call.
        ''' </summary>
        Function lCount() As Integer Implements OLSysIInterop71._SecParameters.lCount
            Return _realCollection.Count
        End Function

        ''' <summary>
        ''' Returns Item's result for the same index.
        ''' </summary>
        ReadOnly Property oItem(ByVal index As Object) As OLSysIInterop71.SecParameter Implements OLSysIInterop71._SecParameters.oItem
            Get
                Return Item(index)
            End Get
        End Property

        ''' <summary>
        ''' Raises error 5 for every lFunction, so nothing is returned.
        ''' </summary>
        Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._SecParameters.vntUniversal71
            Err.Raise(5, "OLSysIInterop71.SecParameters(vntUniversal)", "Nicht unterstützte Funktion " &
                                                                                  CStr(lFunction) & "!")
            Return Nothing
        End Function
#End Region
    End Class
End Namespace
