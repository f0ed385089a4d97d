' Declares the managed view of a COM search-definition interface, matched to the COM type by its
' GUID. bCreate takes a Mandant and a class name and can rewrite the application ID it receives.
' Fields exposes the definition's field collection as the AdvancedSearchFields interface.
Imports Renlarex.OfficeLine
Namespace Global.OLSysIInterop71
<System.Runtime.InteropServices.Guid("DA2776D3-C980-486C-BC5F-5609627535CF")>
<System.Runtime.InteropServices.TypeIdentifier()>
<System.Runtime.InteropServices.ComImport()>
Public Interface _AdvancedSearchDef
    <System.Runtime.InteropServices.DispId(1745027073)>
    ReadOnly Property sError As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
    ''' <summary>
    ''' sApplicationID is ByRef with In and Out, so the string the caller passes may be replaced on
    ''' return.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610809346)>
    Function bCreate(<System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ByVal oMandant As Mandant, <System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal sClass As String, <System.Runtime.InteropServices.In(), System.Runtime.InteropServices.[Out](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByRef sApplicationID As String) As Boolean
    ''' <summary>
    ''' Returned as a COM interface pointer, not a VARIANT.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1745027072)>
    ReadOnly Property Fields As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> AdvancedSearchFields
    <System.Runtime.InteropServices.DispId(1610809347)>
    Function vntUniversal71(<System.Runtime.InteropServices.In()> ByVal lFunction As Integer, <System.Runtime.InteropServices.In(), System.Runtime.InteropServices.[Out]()> ByRef vntParams As System.Array) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Object
End Interface
End Namespace
