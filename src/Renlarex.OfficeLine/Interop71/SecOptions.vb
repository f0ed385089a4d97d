' Gives COM callers a view of a Security.SecOptions collection. Every member forwards to
' _realCollection, and no state is kept apart from it. The inherited VBCustomCollection handles
' enumeration and Item through the DoGetReal overrides. bAppend unwraps a COM-side SecOption to
' its real object, and bDelete treats a boxed Int32 or Short as a 1-based position and a String as
' a key. Strings are passed to COMInteropHelper.HandleString before they are used. vntUniversal71
' supports no function number.
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Security

Namespace Interop71

    <ClassInterface(ClassInterfaceType.None)>
    <ProgId("OLSysIInterop71.SecOptions")>
    <Guid("01c6a4cd-8797-4f08-ad9f-7788b48b7d67")>
    <ComDefaultInterface(GetType(OLSysIInterop71._SecOptions))>
    Partial Public Class SecOptions
        Inherits VBCustomCollection(Of SecOption, Security.SecOption)
        Implements OLSysIInterop71.SecOptions


#Region "Boilerplate"

        ''' <summary>
        ''' Only this assembly creates the wrapper. It stores the real collection that all later
        ''' calls act on.
        ''' </summary>
        Friend Sub New(ByVal realCollection As Security.SecOptions)
            MyBase.New(True)
            _realCollection = realCollection
        End Sub

        ''' <summary>
        ''' Hidden from COM. .NET code uses it to reach the real options collection.
        ''' </summary>
        <ComVisible(False)>
        Public ReadOnly Property GetRealObject() As Security.SecOptions Implements OLSysIInterop71._SecOptions.GetRealObject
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
        ''' The key goes through HandleString before TryGetItem, matching how bDelete treats string
        ''' indices.
        ''' </summary>
        Protected Overrides ReadOnly Property DoGetRealItem(key As String) As Security.SecOption
            Get
                COMInteropHelper.HandleString(key)
                Return _realCollection.TryGetItem(key)

            End Get
        End Property

        ''' <summary>
        ''' The index reaches the real indexer as given.
        ''' </summary>
        Protected Overrides ReadOnly Property DoGetRealItem(index As Int32) As Security.SecOption
            Get
                Return _realCollection(index)
            End Get
        End Property

        ''' <summary>
        ''' One inherited enumerator serves both the COM interface and IEnumerable.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements OLSysIInterop71._SecOptions.GetEnumerator, Collections.IEnumerable.GetEnumerator
            Return MyBase.GetEnumerator
        End Function

#End Region

#Region "Methods"
        ''' <summary>
        ''' Only this assembly's SecOption wrapper passes DirectCast. Its GetRealObject supplies the
        ''' item to append, and the real Append decides the result.
        ''' </summary>
        Public Function bAppend(oOption As OLSysIInterop71.SecOption) As Boolean Implements OLSysIInterop71._SecOptions.bAppend
            Return _realCollection.Append(DirectCast(oOption, SecOption).GetRealObject)
        End Function

        Function bDelete(vntIndex As Object) As Boolean Implements OLSysIInterop71._SecOptions.bDelete
            If TypeOf vntIndex Is Integer OrElse TypeOf vntIndex Is Short Then
                ' COM positions start at 1 and the wrapped collection's at 0, so 1 removes element
                ' 0. Double indices are not Int32 or Short and so are not treated as positions.
                Return _realCollection.Delete(CInt(vntIndex) - 1)
            ElseIf TypeOf vntIndex Is String Then
                COMInteropHelper.HandleString(CStr(vntIndex))
                Return _realCollection.Delete(CStr(vntIndex))
            Else
                ' Any index that is neither Int32, Short nor String, Nothing included, deletes nothing
                ' and returns False.
                Return False
            End If
        End Function

        ''' <summary>
        ''' The inherited DoGetItem resolves keys and positions.
        ''' </summary>
        ReadOnly Property Item(ByVal index As Object) As OLSysIInterop71.SecOption Implements OLSysIInterop71._SecOptions.Item
            Get
                Return DoGetItem(index)
            End Get
        End Property

        ''' <summary>
        ''' Counted live from the real collection.
        ''' </summary>
        Function lCount() As Integer Implements OLSysIInterop71._SecOptions.lCount
            Return _realCollection.Count
        End Function

        ''' <summary>
        ''' Same result as Item under the oItem name.
        ''' </summary>
        ReadOnly Property oItem(ByVal index As Object) As OLSysIInterop71.SecOption Implements OLSysIInterop71._SecOptions.oItem
            Get
                Return Item(index)
            End Get
        End Property

        ''' <summary>
        ''' Error 5 is thrown whatever lFunction holds, so the Return below never runs.
        ''' </summary>
        Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._SecOptions.vntUniversal71
            Err.Raise(5, "OLSysIInterop71.SecOptions(vntUniversal)", "Nicht unterstützte Funktion " &
                                                                                  CStr(lFunction) & "!")
            Return Nothing
        End Function
#End Region
    End Class
End Namespace
