' Wraps a Renlarex.OfficeLine.Security.SecOption for COM. Rights are written per user or group
' with bSetRights, read with lGetRights, checked with bValidate and bValidateGroup, and saved with
' bUpdate. The mask, description and name pass straight through, and strings from COM go through
' COMInteropHelper first.
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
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

Namespace Interop70
''' <summary>
''' The public constructor makes the class creatable from COM by ProgId, and each new instance gets
''' its own new real object.
''' </summary>
<ClassInterface(ClassInterfaceType.None), _
 ComDefaultInterface(GetType(OLSysIInterop70._SecOption)), _
 ProgId("OLSysIInterop70.SecOption"), _
 Guid("ed0a05f6-6d7f-485c-91c8-3f7ae8777a27")> _
Public Class SecOption
    Implements OLSysIInterop70.SecOption


    Private _realObject As Security.SecOption

    Public Sub New()
        MyBase.New()
        _realObject = New Renlarex.OfficeLine.Security.SecOption()
    End Sub

    Friend Sub New(ByVal realObject As Renlarex.OfficeLine.Security.SecOption)
        MyBase.New()
        _realObject = realObject
    End Sub


    ''' <summary>
    ''' Hidden from COM; lets code in this assembly unwrap the real option.
    ''' </summary>
    <ComVisible(False)> _
    Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecOption
        Get
            Return _realObject
        End Get
    End Property

    ''' <summary>
    ''' The Integer from COM is cast to UserRightType without a range check before it reaches
    ''' SetRights.
    ''' </summary>
    Public Function bSetRights(ByVal nUserType As OLSysIInterop70.SecUserEnum, ByVal sUserName As String, ByVal lRights As Integer) As Boolean Implements OLSysIInterop70.SecOption.bSetRights
        COMInteropHelper.HandleString(sUserName)
        Return _realObject.SetRights(nUserType, sUserName, CType(lRights, UserRightType))
    End Function

    Public Function bUpdate() As Boolean Implements OLSysIInterop70.SecOption.bUpdate
        Return _realObject.Update()
    End Function

    ''' <summary>
    ''' Returns ValidateUser unchanged for the given nManId, right and user. bValidateGroup does the
    ''' same for a group through ValidateGroup.
    ''' </summary>
    Public Function bValidate(ByVal nManId As Short, ByVal nRight As OLSysIInterop70.SecRightsEnum, ByVal sUser As String) As Boolean Implements OLSysIInterop70.SecOption.bValidate
        COMInteropHelper.HandleString(sUser)
        Return _realObject.ValidateUser(nManId, nRight, sUser)
    End Function

    Public Function bValidateGroup(ByVal nManId As Short, ByVal nRight As OLSysIInterop70.SecRightsEnum, ByVal sGroup As String) As Boolean Implements OLSysIInterop70.SecOption.bValidateGroup
        COMInteropHelper.HandleString(sGroup)
        Return _realObject.ValidateGroup(nManId, nRight, sGroup)
    End Function

    ''' <summary>
    ''' Returns GetRights for the given user type and name as an Integer to COM.
    ''' </summary>
    Public Function lGetRights(ByVal nUserType As OLSysIInterop70.SecUserEnum, ByVal sUserName As String) As Integer Implements OLSysIInterop70.SecOption.lGetRights
        COMInteropHelper.HandleString(sUserName)
        Return _realObject.GetRights(nUserType, sUserName)
    End Function

    ''' <summary>
    ''' Exposed to COM as an Integer but stored as a Short. CShort throws OverflowException outside
    ''' -32768 to 32767, so setting 40000 fails, while the getter widens any stored value without
    ''' loss.
    ''' </summary>
    Public Property nMask() As Integer Implements OLSysIInterop70.SecOption.nMask
        Get
            Return _realObject.Mask
        End Get
        Set(ByVal Value As Integer)
            _realObject.Mask = CShort(Value)
        End Set
    End Property

    Public Property sDescription() As String Implements OLSysIInterop70.SecOption.sDescription
        Get
            Return _realObject.Description
        End Get
        Set(ByVal Value As String)
            COMInteropHelper.HandleString(Value)
            _realObject.Description = Value
        End Set
    End Property

    Public Property sName() As String Implements OLSysIInterop70.SecOption.sName
        Get
            Return _realObject.Name
        End Get
        Set(ByVal Value As String)
            COMInteropHelper.HandleString(Value)
            _realObject.Name = Value
        End Set
    End Property
    ''' <summary>
    ''' No functions are defined, so every call raises error 5 with the number in the message.
    ''' </summary>
    Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object Implements OLSysIInterop70.SecOption.vntUniversal70
        Select Case lngFunction

            Case Else
                Err.Raise(5, "OLSysIInterop70.SecOption(vntUniversal)", "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
                Return Nothing
        End Select
    End Function
End Class
End Namespace
