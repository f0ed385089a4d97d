Imports Renlarex.OfficeLine
Namespace Global.OLSysIInterop71
''' <summary>
''' An embedded COM interface. Changing the GUID, DispIds or the types of the three string and
''' object arguments breaks binding.
''' </summary>
<System.Runtime.InteropServices.Guid("846336B5-3028-4C26-9139-AF625561A6AC")>
<System.Runtime.InteropServices.TypeIdentifier()>
<System.Runtime.InteropServices.ComImport()>
Public Interface _AdvancedSearchQuery
    ''' <summary>
    ''' sGetQuery receives the parameters and the definition as COM interface pointers and the
    ''' master query as a BSTR. It returns a BSTR, which .NET sees as a String. Its DispId
    ''' 1610809344 and the DispId 1610809345 of vntUniversal71 follow the declaration order.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610809344)>
    Function sGetQuery(<System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ByVal oParameters As AdvancedSearchParams, <System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ByVal oDefinition As AdvancedSearchDef, <System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal sMasterQuery As String) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
    ''' <summary>
    ''' The result is marshaled as a VARIANT, so its .NET type depends on what the function chosen
    ''' by lFunction returns.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610809345)>
    Function vntUniversal71(<System.Runtime.InteropServices.In()> ByVal lFunction As Integer, <System.Runtime.InteropServices.In(), System.Runtime.InteropServices.[Out]()> ByRef vntParams As System.Array) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Object
End Interface
End Namespace
