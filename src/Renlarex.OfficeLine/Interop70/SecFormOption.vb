' Exposes one form option's denied-rights settings to COM by forwarding calls to a
' Renlarex.OfficeLine.Security.SecFormOption. Rights are read and written per user or group
' through lGetDeniedRights and bSetDeniedRights, and checked through bValidate and bValidateGroup.
' bUpdate saves them. Strings arriving from COM pass through COMInteropHelper before use.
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
Imports Renlarex.OfficeLine.Data
Imports Renlarex.Core.Tools


Namespace Interop70
''' <summary>
''' COM sees only the OLSysIInterop70 interfaces. The public constructor lets COM create the class
''' by ProgId, and each new instance gets its own new real object.
''' </summary>
<ClassInterface(ClassInterfaceType.None), _
 ComDefaultInterface(GetType(OLSysIInterop70._SecFormOption)), _
 ProgId("OLSysIInterop70.SecFormOption"), _
 Guid("03c53e6a-3309-491c-a225-4e36f1803337")> _
Public Class SecFormOption
    Implements OLSysIInterop70.SecFormOption


    Private _realObject As Security.SecFormOption

    Public Sub New()
        MyBase.New()
        _realObject = New Renlarex.OfficeLine.Security.SecFormOption()
    End Sub

    Friend Sub New(ByVal realObject As Renlarex.OfficeLine.Security.SecFormOption)
        MyBase.New()
        _realObject = realObject
    End Sub


    ''' <summary>
    ''' Hidden from COM; used to unwrap an instance inside this assembly.
    ''' </summary>
    <ComVisible(False)> _
    Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecFormOption
        Get
            Return _realObject
        End Get
    End Property

    ''' <summary>
    ''' The Integer from COM is cast to FieldRightOptions without a range check, so whatever value
    ''' the caller sends reaches SetDeniedRights unchanged.
    ''' </summary>
    Public Function bSetDeniedRights(ByVal nUserType As OLSysIInterop70.SecUserEnum, ByVal sUserName As String, ByVal lDeniedRights As Integer) As Boolean Implements OLSysIInterop70.SecFormOption.bSetDeniedRights
        COMInteropHelper.HandleString(sUserName)
        Return _realObject.SetDeniedRights(nUserType, sUserName, CType(lDeniedRights, FieldRightOptions))
    End Function

    Public Function bUpdate() As Boolean Implements OLSysIInterop70.SecFormOption.bUpdate
        Return _realObject.Update()
    End Function

    ''' <summary>
    ''' Returns IsDeniedForUser as it is, so True reports that the right is denied for that user
    ''' under nManId, not that it is granted.
    ''' </summary>
    Public Function bValidate(ByVal nManId As Short, ByVal nDeniedRight As OLSysIInterop70.enFieldOptions, ByVal sUserName As String) As Boolean Implements OLSysIInterop70.SecFormOption.bValidate
        COMInteropHelper.HandleString(sUserName)
        Return _realObject.IsDeniedForUser(nManId, nDeniedRight, sUserName)
    End Function

    ''' <summary>
    ''' Group counterpart of bValidate, with the same meaning: True means denied.
    ''' </summary>
    Public Function bValidateGroup(ByVal nManId As Short, ByVal nDeniedRight As OLSysIInterop70.enFieldOptions, ByVal sGroupName As String) As Boolean Implements OLSysIInterop70.SecFormOption.bValidateGroup
        COMInteropHelper.HandleString(sGroupName)
        Return _realObject.IsDeniedForGroup(nManId, nDeniedRight, sGroupName)
    End Function

    ''' <summary>
    ''' Returns GetDeniedRights for the given user type and name to COM as an Integer.
    ''' </summary>
    Public Function lGetDeniedRights(ByVal nUserType As OLSysIInterop70.SecUserEnum, ByVal sUserName As String) As Integer Implements OLSysIInterop70.SecFormOption.lGetDeniedRights
        COMInteropHelper.HandleString(sUserName)
        Return _realObject.GetDeniedRights(nUserType, sUserName)
    End Function

    ''' <summary>
    ''' The Short goes to and from Mask without conversion or check.
    ''' </summary>
    Public Property nMask() As Short Implements OLSysIInterop70.SecFormOption.nMask
        Get
            Return _realObject.Mask
        End Get
        Set(ByVal Value As Short)
            _realObject.Mask = Value
        End Set
    End Property

    Public Property sControlKey() As String Implements OLSysIInterop70.SecFormOption.sControlKey
        Get
            Return _realObject.ControlKey
        End Get
        Set(ByVal Value As String)
            COMInteropHelper.HandleString(Value)
            _realObject.ControlKey = Value
        End Set
    End Property

    Public Property sDescription() As String Implements OLSysIInterop70.SecFormOption.sDescription
        Get
            Return _realObject.Description
        End Get
        Set(ByVal Value As String)
            COMInteropHelper.HandleString(Value)
            _realObject.Description = Value
        End Set
    End Property
    ''' <summary>
    ''' No functions are defined, so every call raises error 5 with the number in the message.
    ''' </summary>
    Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object Implements OLSysIInterop70.SecFormOption.vntUniversal70
        Select Case lngFunction

            Case Else
                Err.Raise(5, "OLSysIInterop70.SecFormOption(vntUniversal)", "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
                Return Nothing
        End Select
    End Function
End Class
End Namespace
