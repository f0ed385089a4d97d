' Declares the managed view of a COM search-parameters interface, matched to the COM type by its
' GUID. bCreate builds the parameters from a search text, an AdvancedSearchDef and a minimum
' length, and sError is exposed as a read-only BSTR.
Imports Renlarex.OfficeLine
Namespace Global.OLSysIInterop71
<System.Runtime.InteropServices.Guid("D8508858-250A-47BF-8761-524DE63F6F80")>
<System.Runtime.InteropServices.TypeIdentifier()>
<System.Runtime.InteropServices.ComImport()>
Public Interface _AdvancedSearchParams
    <System.Runtime.InteropServices.DispId(1745027072)>
    ReadOnly Property sError As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
    ''' <summary>
    ''' The definition is passed as a COM interface pointer and the text as a BSTR; lMinLength
    ''' crosses as a plain 32-bit integer.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610809345)>
    Function bCreate(<System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal sText As String, <System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ByVal oDefinition As AdvancedSearchDef, <System.Runtime.InteropServices.In()> ByVal lMinLength As Integer) As Boolean
    ''' <summary>
    ''' As on the other interfaces, vntParams is In and Out, so the array may be replaced on return.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610809346)>
    Function vntUniversal71(<System.Runtime.InteropServices.In()> ByVal lFunction As Integer, <System.Runtime.InteropServices.In(), System.Runtime.InteropServices.[Out]()> ByRef vntParams As System.Array) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Object
End Interface
End Namespace
