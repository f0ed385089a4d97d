Imports Renlarex.OfficeLine
Namespace Global.OLSysIInterop71
''' <summary>
''' An embedded COM interface. Keep every DispId and the member order as declared in the type
''' library.
''' </summary>
<System.Runtime.InteropServices.Guid("5D75C649-48A4-467A-A57D-2C4A05DAE476")>
<System.Runtime.InteropServices.TypeIdentifier()>
<System.Runtime.InteropServices.ComImport()>
Public Interface _AdvancedSearchField
    ''' <summary>
    ''' The five read-only string properties have DispIds that count down by one per member, from
    ''' 1745027077 for sName to 1745027073 for sLocator, with bActive at 1745027072. Late-bound
    ''' callers resolve members by these numbers, so each number must stay on its own member when
    ''' lines are moved.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1745027077)>
    ReadOnly Property sName As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
    <System.Runtime.InteropServices.DispId(1745027076)>
    ReadOnly Property sClassName As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
    <System.Runtime.InteropServices.DispId(1745027075)>
    ReadOnly Property sDescription As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
    <System.Runtime.InteropServices.DispId(1745027074)>
    ReadOnly Property sDomainDescription As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
    <System.Runtime.InteropServices.DispId(1745027073)>
    ReadOnly Property sLocator As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
    ''' <summary>
    ''' This is the only member here that COM clients can set.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1745027072)>
    Property bActive As Boolean

    ''' <summary>
    ''' vntUniversal71 takes an integer function selector and an array passed by reference. It
    ''' returns a VARIANT, which reaches .NET as Object and must be cast by the caller. Its DispId
    ''' comes from a different numeric range than the properties above.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610809350)>
    Function vntUniversal71(<System.Runtime.InteropServices.In()> ByVal lFunction As Integer, <System.Runtime.InteropServices.In(), System.Runtime.InteropServices.[Out]()> ByRef vntParams As System.Array) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Object
End Interface
End Namespace
