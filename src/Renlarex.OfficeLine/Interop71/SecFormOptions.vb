' Wraps a Security.SecFormOptions collection so COM clients can count, list, look up, append and
' delete form options. _realCollection is the single store, and none of the members keeps a copy
' of its items. The inherited VBCustomCollection drives enumeration and Item, relying on the
' DoGetReal overrides for the real enumerator and for lookups by key or position. String keys pass
' through COMInteropHelper.HandleString before they reach the real collection. vntUniversal71
' raises an error for every call.
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Security

Namespace Interop71

    <ClassInterface(ClassInterfaceType.None)>
    <ProgId("OLSysIInterop71.SecFormOptions")>
    <Guid("69a64288-cf6e-4b99-8972-eb4d8d7c166d")>
    <ComDefaultInterface(GetType(OLSysIInterop71._SecFormOptions))>
    Partial Public Class SecFormOptions
        Inherits VBCustomCollection(Of SecFormOption, Security.SecFormOption)
        Implements OLSysIInterop71.SecFormOptions


#Region "Boilerplate"

        ''' <summary>
        ''' The Friend constructor keeps creation inside this assembly. The wrapped collection is
        ''' stored as given and is used by every later member.
        ''' </summary>
        Friend Sub New(ByVal realCollection As Security.SecFormOptions)
            MyBase.New(True)
            _realCollection = realCollection
        End Sub

        ''' <summary>
        ''' Marked ComVisible(False) so COM clients cannot reach the real collection, while .NET
        ''' code in this program can.
        ''' </summary>
        <ComVisible(False)>
        Public ReadOnly Property GetRealObject() As Security.SecFormOptions Implements OLSysIInterop71._SecFormOptions.GetRealObject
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
        ''' The key is prepared with HandleString before TryGetItem, the same step that bDelete
        ''' applies to string indices.
        ''' </summary>
        Protected Overrides ReadOnly Property DoGetRealItem(key As String) As Security.SecFormOption
            Get
                COMInteropHelper.HandleString(key)
                Return _realCollection.TryGetItem(key)
            End Get
        End Property

        ''' <summary>
        ''' The index is handed to the real indexer unchanged, so its range rules are the real
        ''' collection's.
        ''' </summary>
        Protected Overrides ReadOnly Property DoGetRealItem(index As Int32) As Security.SecFormOption
            Get
                Return _realCollection(index)
            End Get
        End Property

        ''' <summary>
        ''' Shared by the COM interface and IEnumerable, so both kinds of callers enumerate through
        ''' the base class.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements OLSysIInterop71._SecFormOptions.GetEnumerator, Collections.IEnumerable.GetEnumerator
            Return MyBase.GetEnumerator
        End Function

#End Region

#Region "Methods"

        ''' <summary>
        ''' The argument must be this assembly's SecFormOption wrapper for DirectCast to succeed.
        ''' Its real object is what gets appended, and the Boolean result comes from the real
        ''' Append.
        ''' </summary>
        Public Function bAppend(oFormOption As OLSysIInterop71.SecFormOption) As Boolean Implements OLSysIInterop71._SecFormOptions.bAppend
            Return _realCollection.Append(DirectCast(oFormOption, SecFormOption).GetRealObject)
        End Function

        Function bDelete(vntIndex As Object) As Boolean Implements OLSysIInterop71._SecFormOptions.bDelete
            If TypeOf vntIndex Is Integer OrElse TypeOf vntIndex Is Short Then
                ' Subtracting 1 maps the 1-based COM position to the 0-based one, so 1 removes the
                ' first entry. Only a boxed Int32 or Short is taken as a position.
                Return _realCollection.Delete(CInt(vntIndex) - 1)
            ElseIf TypeOf vntIndex Is String Then
                COMInteropHelper.HandleString(CStr(vntIndex))
                Return _realCollection.Delete(CStr(vntIndex))
            Else
                ' Nothing, Double and every other type delete nothing and report False.
                Return False
            End If
        End Function

        ''' <summary>
        ''' Key-or-position dispatch happens in the inherited DoGetItem, not here.
        ''' </summary>
        ReadOnly Property Item(ByVal index As Object) As OLSysIInterop71.SecFormOption Implements OLSysIInterop71._SecFormOptions.Item
            Get
                Return DoGetItem(index)
            End Get
        End Property

        ''' <summary>
        ''' Read live from the wrapped collection each time.
        ''' </summary>
        Function lCount() As Integer Implements OLSysIInterop71._SecFormOptions.lCount
            Return _realCollection.Count
        End Function

        ''' <summary>
        ''' Same result as Item for the same index, under the name COM callers expect.
        ''' </summary>
        ReadOnly Property oItem(ByVal index As Object) As OLSysIInterop71.SecFormOption Implements OLSysIInterop71._SecFormOptions.oItem
            Get
                Return Item(index)
            End Get
        End Property

        ''' <summary>
        ''' Error 5 is raised for every function number, with the number placed in the message, so
        ''' the Return below never executes.
        ''' </summary>
        Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._SecFormOptions.vntUniversal71
            Err.Raise(5, "OLSysIInterop71.SecFormOptions(vntUniversal)", "Nicht unterstützte Funktion " &
                                                                                      CStr(lFunction) & "!")
            Return Nothing
        End Function
#End Region
    End Class
End Namespace
