' Wraps a Renlarex.OfficeLine.Security.SecPermission for COM. It forwards the name, description
' and group to the real object and saves them through bUpdate. Its options and rules are exposed
' as collection wrappers, each cached in a field and rebuilt only after the real collection has
' been Nothing.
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
ComDefaultInterface(GetType(OLSysIInterop70._SecPermission)), Guid("4319edc3-d17e-487b-a51a-d66c728a82f5"), _
ProgId("OLSysIInterop70.SecPermission")> _
Partial Public Class SecPermission
    Implements OLSysIInterop70.SecPermission


    ''' <summary>
    ''' The public constructor fills this with a new real permission, and the Friend constructor
    ''' with an existing one shared with its creator.
    ''' </summary>
    Private _realObject As Security.SecPermission

    Public Sub New()
        MyBase.New()
        _realObject = New Renlarex.OfficeLine.Security.SecPermission()
    End Sub

    Friend Sub New(ByVal realObject As Renlarex.OfficeLine.Security.SecPermission)
        MyBase.New()
        _realObject = realObject
    End Sub


    ''' <summary>
    ''' Hidden from COM; code in this assembly reads it to reach the real permission.
    ''' </summary>
    <ComVisible(False)> _
    Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecPermission
        Get
            Return _realObject
        End Get
    End Property

    Public Function bUpdate() As Boolean Implements OLSysIInterop70.SecPermission.bUpdate
        Return _realObject.Update()
    End Function

    ''' <summary>
    ''' Built on the first read and reused while Options is not Nothing. When Options is Nothing the
    ''' cached wrapper is cleared and Nothing is returned.
    ''' </summary>
    Public ReadOnly Property oOptions() As OLSysIInterop70.SecOptions Implements OLSysIInterop70.SecPermission.oOptions
        Get
            If _realObject.Options Is Nothing Then
                _externalOptions = Nothing
            Else
                If _externalOptions Is Nothing Then
                    _externalOptions = New SecOptions(_realObject.Options)
                End If
            End If
            Return _externalOptions
        End Get
    End Property

    ''' <summary>
    ''' Same cache rule as oOptions, held in _externalRules for the Rules collection.
    ''' </summary>
    Public ReadOnly Property oRules() As OLSysIInterop70.SecRules Implements OLSysIInterop70.SecPermission.oRules
        Get
            If _realObject.Rules Is Nothing Then
                _externalRules = Nothing
            Else
                If _externalRules Is Nothing Then
                    _externalRules = New SecRules(_realObject.Rules)
                End If
            End If
            Return _externalRules
        End Get
    End Property

    Public Property sDescription() As String Implements OLSysIInterop70.SecPermission.sDescription
        Get
            Return _realObject.Description
        End Get
        Set(ByVal Value As String)
            COMInteropHelper.HandleString(Value)
            _realObject.Description = Value
        End Set
    End Property

    ''' <summary>
    ''' The COM name sGroup maps to the real object's Family property.
    ''' </summary>
    Public Property sGroup() As String Implements OLSysIInterop70.SecPermission.sGroup
        Get
            Return _realObject.Family
        End Get
        Set(ByVal Value As String)
            COMInteropHelper.HandleString(Value)
            _realObject.Family = Value
        End Set
    End Property

    Public Property sName() As String Implements OLSysIInterop70.SecPermission.sName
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
    Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object Implements OLSysIInterop70.SecPermission.vntUniversal70
        Select Case lngFunction

            Case Else
                Err.Raise(5, "OLSysIInterop70.SecPermission(vntUniversal)", "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
                Return Nothing
        End Select
    End Function
End Class
End Namespace
