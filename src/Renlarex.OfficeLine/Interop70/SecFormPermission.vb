' Wraps a Renlarex.OfficeLine.Security.SecFormPermission for COM. It forwards the description,
' form name and group to the real object and saves them through bUpdate. The form options are
' handed out as a cached SecFormOptions wrapper that follows the real collection's presence.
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
<ClassInterface(ClassInterfaceType.None), _
ComDefaultInterface(GetType(OLSysIInterop70._SecFormPermission)), Guid("7177001b-b806-428e-bd95-e713ae3c8d1f"), _
ProgId("OLSysIInterop70.SecFormPermission")> _
Partial Public Class SecFormPermission
    Implements OLSysIInterop70.SecFormPermission

    ''' <summary>
    ''' Set only by the Friend constructor. With no public parameterless constructor, COM clients
    ''' cannot create this class themselves; they get instances that this assembly built around an
    ''' existing real object.
    ''' </summary>
    Private _realObject As Security.SecFormPermission

    Friend Sub New(ByVal realObject As Renlarex.OfficeLine.Security.SecFormPermission)
        MyBase.New()
        _realObject = realObject
    End Sub

    ''' <summary>
    ''' Hidden from COM; used by code in this assembly to reach the real permission.
    ''' </summary>
    <ComVisible(False)> _
    Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecFormPermission
        Get
            Return _realObject
        End Get
    End Property

    Public Function bUpdate() As Boolean Implements OLSysIInterop70.SecFormPermission.bUpdate
        Return _realObject.Update()
    End Function

    ''' <summary>
    ''' Built once and reused while FormOptions is not Nothing. When FormOptions becomes Nothing the
    ''' cache is cleared, so a later non-Nothing collection gets a fresh wrapper.
    ''' </summary>
    Public ReadOnly Property oFormOptions() As OLSysIInterop70.SecFormOptions Implements OLSysIInterop70.SecFormPermission.oFormOptions
        Get
            If _realObject.FormOptions Is Nothing Then
                _externalFormOptions = Nothing
            Else
                If _externalFormOptions Is Nothing Then
                    _externalFormOptions = New SecFormOptions(_realObject.FormOptions)
                End If
            End If
            Return _externalFormOptions
        End Get
    End Property

    Public Property sDescription() As String Implements OLSysIInterop70.SecFormPermission.sDescription
        Get
            Return _realObject.Description
        End Get
        Set(ByVal Value As String)
            COMInteropHelper.HandleString(Value)
            _realObject.Description = Value
        End Set
    End Property

    Public Property sFormName() As String Implements OLSysIInterop70.SecFormPermission.sFormName
        Get
            Return _realObject.FormName
        End Get
        Set(ByVal Value As String)
            COMInteropHelper.HandleString(Value)
            _realObject.FormName = Value
        End Set
    End Property

    ''' <summary>
    ''' The COM name sGroup maps to the real object's Family property, not to a property named
    ''' Group.
    ''' </summary>
    Public Property sGroup() As String Implements OLSysIInterop70.SecFormPermission.sGroup
        Get
            Return _realObject.Family
        End Get
        Set(ByVal Value As String)
            COMInteropHelper.HandleString(Value)
            _realObject.Family = Value
        End Set
    End Property

    ''' <summary>
    ''' No functions are defined, so every number raises error 5 with the number in the message.
    ''' </summary>
    Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object Implements OLSysIInterop70.SecFormPermission.vntUniversal70
        Select Case lngFunction

            Case Else
                Err.Raise(5, "OLSysIInterop70.SecFormPermission(vntUniversal)", "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
                Return Nothing
        End Select
    End Function
End Class
End Namespace
