' Presents a security rule to COM clients by passing each member on to a wrapped Security.SecRule.
' The public constructor creates a new rule, and .NET code can supply an existing one through the
' converting constructor. Every string argument goes through HandleString before it reaches the
' rule, and the rule's parameter collection is exposed through a SecParameters wrapper that is
' kept between calls.
Option Explicit On
Option Strict On

Imports Renlarex.OfficeLine.Data

Imports Renlarex.OfficeLine.Interop80.TypeConversions
Imports Renlarex.Core.Tools.COMInteropHelper

Namespace Interop80

<System.Runtime.InteropServices.ProgId("OLSysIInterop80.SecRule"), _
  System.Runtime.InteropServices.GuidAttribute("1d2b7268-aec2-4089-ba08-0728bcea596b"), _
  System.Runtime.InteropServices.ComDefaultInterfaceAttribute(GetType(OLSysIInterop80._SecRule)), _
  System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)> _
Partial Public Class SecRule
    Implements OLSysIInterop80.SecRule

    ''' <summary>
    ''' Both constructors assign this, so it is set once construction is done.
    ''' </summary>
    Private _realObject As Security.SecRule
    Public Sub New()
        _realObject = New Security.SecRule
    End Sub


    ''' <summary>
    ''' Konstruktor zur Konvertierung
    ''' </summary>
    Friend Sub New(ByVal realObject As Security.SecRule)
        _realObject = realObject
    End Sub

#Region "konvertierung"
    ''' <summary>
    ''' Hidden from COM so that .NET code can unwrap the rule.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public ReadOnly Property GetRealObject() As Security.SecRule
        Get
            Return _realObject
        End Get
    End Property


#End Region

    Public Function bUpdate() As Boolean Implements OLSysIInterop80.SecRule.bUpdate
        Return _realObject.Update()
    End Function

    ''' <summary>
    ''' bValidate and bValidateGroup take the same nManId and parameter; one passes a user name and
    ''' the other a group name to the matching method of the rule.
    ''' </summary>
    Public Function bValidate(ByVal nManId As Short, ByVal vntParameter As Object, ByVal sUser As String) As Boolean Implements OLSysIInterop80.SecRule.bValidate
        HandleString(sUser)
        Return _realObject.Validate(nManId, vntParameter, sUser)
    End Function

    Public Function bValidateGroup(ByVal nManId As Short, ByVal vntParameter As Object, ByVal sGroup As String) As Boolean Implements OLSysIInterop80.SecRule.bValidateGroup
        HandleString(sGroup)
        Return _realObject.ValidateGroup(nManId, vntParameter, sGroup)
    End Function

    ''' <summary>
    ''' The Short is passed to and from the wrapped rule unchanged.
    ''' </summary>
    Public Property nParameterType() As Short Implements OLSysIInterop80.SecRule.nParameterType
        Get
            Return _realObject.ParameterType()
        End Get
        Set(ByVal Value As Short)
            _realObject.ParameterType = Value
        End Set
    End Property

    Public ReadOnly Property oParameters() As OLSysIInterop80.SecParameters Implements OLSysIInterop80.SecRule.oParameters
        Get
            ' If the rule has no parameters, the cached wrapper is dropped and Nothing is
            ' returned. Otherwise one SecParameters wrapper is built on first access and returned
            ' on later reads, so COM clients get the same object each time.
            If _realObject.Parameters Is Nothing Then
                _externalParameters = Nothing
            Else
                If _externalParameters Is Nothing Then
                    _externalParameters = New SecParameters(_realObject.Parameters)
                End If
            End If

            Return _externalParameters
        End Get
    End Property

    Public Property sDescription() As String Implements OLSysIInterop80.SecRule.sDescription
        Get
            Return _realObject.Description
        End Get
        Set(ByVal Value As String)
            HandleString(Value)
            _realObject.Description = Value
        End Set
    End Property

    Public Property sName() As String Implements OLSysIInterop80.SecRule.sName
        Get
            Return _realObject.Name
        End Get
        Set(ByVal Value As String)
            HandleString(Value)
            _realObject.Name = Value
        End Set
    End Property

    Public Property sParameterName() As String Implements OLSysIInterop80.SecRule.sParameterName
        Get
            Return _realObject.ParameterName
        End Get
        Set(ByVal Value As String)
            HandleString(Value)
            _realObject.ParameterName = Value
        End Set
    End Property

    Public Function sRule2SQL(ByVal sUser As String) As String Implements OLSysIInterop80.SecRule.sRule2SQL

        HandleString(sUser)
        ' The SQL text comes from the rule's ToSqlString for the given user name.
        Return _realObject.ToSqlString(sUser)
    End Function

    <System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.NoInlining Or System.Runtime.CompilerServices.MethodImplOptions.NoOptimization)> _
    Public Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop80.SecRule.vntUniversal80

        Dim mobjErr As Integer = lFunction

        ' Raises error 5 naming the function number for every lFunction value.
        Err.Raise(5, "OLSysIInterop80.SecRule" & "(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")

    End Function

End Class

End Namespace
