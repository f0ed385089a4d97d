' Wraps a Renlarex.OfficeLine.Security.SecParameter for COM. Its id, operator, user type, user
' name, key and two untyped values become properties that read and write the real object directly.
' Only the user name passes through COMInteropHelper.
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
''' The public constructor makes the class creatable by ProgId with a new real object. The Friend
''' constructor wraps an existing one instead.
''' </summary>
<ClassInterface(ClassInterfaceType.None), _
 ComDefaultInterface(GetType(OLSysIInterop70._SecParameter)), _
 ProgId("OLSysIInterop70.SecParameter"), _
 Guid("21d608f3-d494-4207-900c-6073178f63ed")> _
Public Class SecParameter
    Implements OLSysIInterop70.SecParameter


    Private _realObject As Security.SecParameter

    Public Sub New()
        MyBase.New()
        _realObject = New Renlarex.OfficeLine.Security.SecParameter()
    End Sub

    Friend Sub New(ByVal realObject As Renlarex.OfficeLine.Security.SecParameter)
        MyBase.New()
        _realObject = realObject
    End Sub


    ''' <summary>
    ''' Hidden from COM; used inside this assembly to unwrap the parameter.
    ''' </summary>
    <ComVisible(False)> _
    Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecParameter
        Get
            Return _realObject
        End Get
    End Property

    Public Property lId() As Integer Implements OLSysIInterop70.SecParameter.lId
        Get
            Return _realObject.Id
        End Get
        Set(ByVal Value As Integer)
            _realObject.Id = Value
        End Set
    End Property

    ''' <summary>
    ''' The operator value moves between the interop enum and the real object's type as its
    ''' underlying number, so both must number the operators alike.
    ''' </summary>
    Public Property nOperator() As OLSysIInterop70.SecOperatorsEnum Implements OLSysIInterop70.SecParameter.nOperator
        Get
            Return _realObject.Operator
        End Get
        Set(ByVal Value As OLSysIInterop70.SecOperatorsEnum)
            _realObject.Operator = Value
        End Set
    End Property

    ''' <summary>
    ''' Same numeric pass-through as nOperator, for the user type.
    ''' </summary>
    Public Property nUserType() As OLSysIInterop70.SecUserEnum Implements OLSysIInterop70.SecParameter.nUserType
        Get
            Return _realObject.UserType
        End Get
        Set(ByVal Value As OLSysIInterop70.SecUserEnum)
            _realObject.UserType = Value
        End Set
    End Property

    ''' <summary>
    ''' Read-only: the key is taken from the real object and cannot be changed through COM.
    ''' </summary>
    Public ReadOnly Property sKey() As String Implements OLSysIInterop70.SecParameter.sKey
        Get
            Return _realObject.Key
        End Get
    End Property

    Public Property sUserName() As String Implements OLSysIInterop70.SecParameter.sUserName
        Get
            Return _realObject.UserName
        End Get
        Set(ByVal Value As String)
            COMInteropHelper.HandleString(Value)
            _realObject.UserName = Value
        End Set
    End Property

    ''' <summary>
    ''' Untyped value passed on as received, with no string handling or conversion, so the real
    ''' object sees whatever .NET type the COM value became.
    ''' </summary>
    Public Property vntValue1() As Object Implements OLSysIInterop70.SecParameter.vntValue1
        Get
            Return _realObject.Value1
        End Get
        Set(ByVal Value As Object)
            _realObject.Value1 = Value
        End Set
    End Property

    ''' <summary>
    ''' Same untyped pass-through as vntValue1.
    ''' </summary>
    Public Property vntValue2() As Object Implements OLSysIInterop70.SecParameter.vntValue2
        Get
            Return _realObject.Value2
        End Get
        Set(ByVal Value As Object)
            _realObject.Value2 = Value
        End Set
    End Property

    ''' <summary>
    ''' No functions are defined, so every number raises error 5 with the number in the message.
    ''' </summary>
    Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object Implements OLSysIInterop70.SecParameter.vntUniversal70
        Select Case lngFunction

            Case Else
                Err.Raise(5, "OLSysIInterop70.SecParameter(vntUniversal)", "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
                Return Nothing
        End Select
    End Function
End Class
End Namespace
