' Declares the managed view of a COM collection of search fields, with lCount for the number of
' items. It also inherits IEnumerable, so For Each works over it through a marshaled COM
' enumerator.
Imports Renlarex.OfficeLine
Namespace Global.OLSysIInterop71
<System.Runtime.InteropServices.Guid("8621ED3A-CD86-419F-AD96-9F9D415D5993")>
<System.Runtime.InteropServices.TypeIdentifier()>
<System.Runtime.InteropServices.ComImport()>
Public Interface _AdvancedSearchFields
    Inherits System.Collections.IEnumerable

    ''' <summary>
    ''' DispId -4 is the standard new-enumerator ID; the custom marshaler turns the COM IEnumVARIANT
    ''' into a .NET IEnumerator, and Shadows replaces the inherited GetEnumerator.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(-4)>
    Shadows Function GetEnumerator() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType:="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> System.Collections.IEnumerator
    <System.Runtime.InteropServices.DispId(1610809344)>
    Function lCount() As Integer
    <System.Runtime.InteropServices.DispId(1610809345)>
    Function vntUniversal71(<System.Runtime.InteropServices.In()> ByVal lFunction As Integer, <System.Runtime.InteropServices.In(), System.Runtime.InteropServices.[Out]()> ByRef vntParams As System.Array) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Object
End Interface
End Namespace
