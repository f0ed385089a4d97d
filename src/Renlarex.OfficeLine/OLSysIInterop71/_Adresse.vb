' Declares the managed view of a COM address interface, tied to the COM type by its GUID and
' marked with TypeIdentifier so it can stand in for the imported interop type. Callers reach the
' members through the dispatch numbers in the DispId attributes. Field values travel as VARIANTs
' keyed by AdressePropEnum, and record operations report their outcome through Boolean or Short
' results.
Imports Renlarex.OfficeLine
Namespace Global.OLSysIInterop71
<System.Runtime.InteropServices.Guid("228F1310-8C47-4EDE-AAFA-E4B0DD14F47C")>
<System.Runtime.InteropServices.TypeIdentifier()>
<System.Runtime.InteropServices.ComImport()>
Public Interface _Adresse
    <System.Runtime.InteropServices.DispId(1745027074)>
    ReadOnly Property bValid As Boolean
    <System.Runtime.InteropServices.DispId(1745027073)>
    ReadOnly Property hHandle As Integer
    ''' <summary>
    ''' Indexed by AdressePropEnum, so one property stands for every address field; the value
    ''' crosses COM as a VARIANT.
    ''' </summary>
    Property vntProperty(<System.Runtime.InteropServices.In()> ByVal nProperty As AdressePropEnum) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Object
    ''' <summary>
    ''' The optional vntDefault is sent as a VARIANT, so leaving it out passes Nothing as an empty
    ''' VARIANT.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610809347)>
    Function vntProperty2(<System.Runtime.InteropServices.In()> ByVal nProperty As AdressePropEnum, <System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByVal vntDefault As Object = Nothing) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Object
    ''' <summary>
    ''' An omitted nHeight is sent as 7 and an omitted bLieferanschrift as False; the text comes
    ''' back as a BSTR.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610809348)>
    Function sFormat(<System.Runtime.InteropServices.In()> Optional ByVal nHeight As Short = 7, <System.Runtime.InteropServices.In()> Optional ByVal bLieferanschrift As Boolean = False) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
    <System.Runtime.InteropServices.DispId(1610809349)>
    Function nDelete() As Short
    <System.Runtime.InteropServices.DispId(1610809350)>
    Sub AddNew(<System.Runtime.InteropServices.In()> ByVal nType As Short)
    <System.Runtime.InteropServices.DispId(1610809351)>
    Function bUpdate() As Boolean
    ''' <summary>
    ''' bOwner defaults to False when omitted.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610809352)>
    Function bUpdateLink(<System.Runtime.InteropServices.In()> ByVal nType As Short, <System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal sKey As String, <System.Runtime.InteropServices.In()> Optional ByVal bOwner As Boolean = False) As Boolean
    ''' <summary>
    ''' vntParams is ByRef with In and Out, so the callee may replace the array and the caller sees
    ''' the new one.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610809353)>
    Function vntUniversal71(<System.Runtime.InteropServices.In()> ByVal lFunction As Integer, <System.Runtime.InteropServices.In(), System.Runtime.InteropServices.[Out]()> ByRef vntParams As System.Array) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Object
End Interface
End Namespace
