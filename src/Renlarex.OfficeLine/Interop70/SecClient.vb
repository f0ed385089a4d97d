' Wraps a Renlarex.OfficeLine.Security.SecClient for COM and passes every property and method
' through to the one real object it holds. The public constructor creates a new real object, while
' the Friend constructor shares an existing one. Strings supplied by COM go through
' COMInteropHelper before they are stored.
Imports System.Runtime.InteropServices
Imports Renlarex.OfficeLine.Data.Config.Provider
Imports Renlarex.OfficeLine.Data.Devices.Global
Imports Renlarex.OfficeLine.Data.Devices.Main
Imports Renlarex.OfficeLine.Data.Devices.Security
Imports Renlarex.OfficeLine.Data.Internal
Imports Renlarex.OfficeLine.Data.Main
Imports Renlarex.OfficeLine.Data.Translation
Imports Renlarex.OfficeLine.Security
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.OfficeLine.Utilities
Imports Renlarex.OfficeLine.Internal
Imports Renlarex.OfficeLine.Data.Devices.Application
Imports Renlarex.OfficeLine.Data
Imports Renlarex.Core.Tools

Namespace Interop70
''' <summary>
''' ClassInterfaceType.None means COM sees only the OLSysIInterop70 interfaces, with _SecClient as
''' the default.
''' </summary>
<ComDefaultInterface(GetType(OLSysIInterop70._SecClient)), _
 ClassInterface(ClassInterfaceType.None), _
 ProgId("OLSysIInterop70.SecClient"), _
 Guid("6b363b7e-1c0e-4109-bfd3-1004f7e0ef41")> _
Public Class SecClient
    Implements OLSysIInterop70.SecClient


    Private _realObject As Security.SecClient

    Public Sub New()
        MyBase.New()
        _realObject = New Renlarex.OfficeLine.Security.SecClient()
    End Sub

    Friend Sub New(ByVal realObject As Renlarex.OfficeLine.Security.SecClient)
        MyBase.New()
        _realObject = realObject
    End Sub


    ''' <summary>
    ''' Hidden from COM; code in this assembly uses it to reach the real client object.
    ''' </summary>
    <ComVisible(False)> _
    Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecClient
        Get
            Return _realObject
        End Get
    End Property

    Public Function bRefresh() As Boolean Implements OLSysIInterop70.SecClient.bRefresh
        Return _realObject.Refresh()
    End Function

    Public Function bUpdate() As Boolean Implements OLSysIInterop70.SecClient.bUpdate
        Return _realObject.Update()
    End Function
    ''' <summary>
    ''' The COM Short maps directly to MandantId, with no range check here.
    ''' </summary>
    Public Property nManID() As Short Implements OLSysIInterop70.SecClient.nManID
        Get
            Return _realObject.MandantId
        End Get
        Set(ByVal Value As Short)
            _realObject.MandantId = Value
        End Set
    End Property

    ''' <summary>
    ''' The enum value is handed between the interop enum and the real object's type as its
    ''' underlying number, so both must use the same numbering.
    ''' </summary>
    Public Property nRight() As OLSysIInterop70.SecClientEnum Implements OLSysIInterop70.SecClient.nRight
        Get
            Return _realObject.Right
        End Get
        Set(ByVal Value As OLSysIInterop70.SecClientEnum)
            _realObject.Right = Value
        End Set
    End Property

    ''' <summary>
    ''' Same numeric pass-through as nRight, for the user type.
    ''' </summary>
    Public Property nUserType() As OLSysIInterop70.SecUserEnum Implements OLSysIInterop70.SecClient.nUserType
        Get
            Return _realObject.UserType
        End Get
        Set(ByVal Value As OLSysIInterop70.SecUserEnum)
            _realObject.UserType = Value
        End Set
    End Property

    ''' <summary>
    ''' Read-only: the key comes from the real object and cannot be set through COM.
    ''' </summary>
    Public ReadOnly Property sKey() As String Implements OLSysIInterop70.SecClient.sKey
        Get
            Return _realObject.Key
        End Get
    End Property

    Public Property sUserName() As String Implements OLSysIInterop70.SecClient.sUserName
        Get
            Return _realObject.UserName
        End Get
        Set(ByVal Value As String)
            COMInteropHelper.HandleString(Value)
            COMInteropHelper.HandleString(Value)
            _realObject.UserName = Value
        End Set
    End Property
    ''' <summary>
    ''' Defines no functions, so every number raises error 5. Str puts a leading space before
    ''' non-negative numbers and LTrim removes it, so 7 yields the text "Nicht unterstützte Funktion
    ''' 7!".
    ''' </summary>
    Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object Implements OLSysIInterop70.SecClient.vntUniversal70
        Select Case lngFunction

            Case Else
                Err.Raise(5, "OLSysIInterop70.SecClient(vntUniversal)", "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
                Return Nothing
        End Select
    End Function

End Class
End Namespace
