' Wraps one security group for COM callers, forwarding the name and the membership check to the
' Renlarex.OfficeLine.Security.SecGroup held in _realObject. The group's child groups and users
' are exposed as SecGroups and SecUsers wrappers. These are built on first read and cached in
' _externalGroups and _externalUsers. IRealObject gives .NET code a second, untyped way to reach
' the wrapped group.
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Security
Imports Renlarex.OfficeLine.Shared

Namespace Interop80

<Guid("52f0a9c6-8d7b-48db-b2a9-cd86ec9dfb30"), ProgId("OLSysIInterop80.SecGroup"), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(GetType(OLSysIInterop80._SecGroup))> _
Partial Public Class SecGroup

    Implements OLSysIInterop80.SecGroup
    Implements IRealObject

#Region "..:: Constructors and Termination ::.."

    ''' <summary>
    ''' Sets the inner reference pointer.
    ''' </summary>
    Friend Sub New(realObject As Renlarex.OfficeLine.Security.SecGroup)
        ' Only the reference is stored here; the child wrappers are not built until oGroups or
        ' oUsers is first read.
        _realObject = realObject
    End Sub

#End Region

#Region "..:: Properties ::.."

    <ComVisible(False)> _
    Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecGroup
        Get
            Return _realObject
        End Get
    End Property

#End Region

#Region "..:: Methods ::.."

    ''' <summary>
    ''' The group name passes through HandleString before the real IsGroupMemberInGroup check.
    ''' </summary>
    Public Function bGroupIsGroupMember(sGroup As String) As Boolean Implements OLSysIInterop80.SecGroup.bGroupIsGroupMember
        COMInteropHelper.HandleString(sGroup)
        Return _realObject.IsGroupMemberInGroup(sGroup)
    End Function

#End Region

#Region "Implementation of OLSysIInterop80.SecGroup"

    ''' <summary>
    ''' Later reads return the same cached SecGroups wrapper while the real Groups stays
    ''' non-Nothing, so COM callers see one object. A Nothing from the real Groups clears the cache,
    ''' and the next non-Nothing read builds a new wrapper. The cached wrapper is not replaced if
    ''' Groups returns a different non-Nothing instance.
    ''' </summary>
    Public ReadOnly Property oGroups() As OLSysIInterop80.SecGroups Implements OLSysIInterop80.SecGroup.oGroups
        Get
            If _realObject.Groups Is Nothing Then

                _externalGroups = Nothing
                Return Nothing
            End If
            If _externalGroups Is Nothing Then _
                _externalGroups = New SecGroups(_realObject.Groups)
            Return _externalGroups
        End Get
    End Property

    ''' <summary>
    ''' Uses the same caching rules as oGroups, applied to the real Users and _externalUsers.
    ''' </summary>
    Public ReadOnly Property oUsers() As OLSysIInterop80.SecUsers Implements OLSysIInterop80.SecGroup.oUsers
        Get
            If _realObject.Users Is Nothing Then

                _externalUsers = Nothing
                Return Nothing
            End If
            If _externalUsers Is Nothing Then _
                _externalUsers = New SecUsers(_realObject.Users)
            Return _externalUsers
        End Get
    End Property

    ''' <summary>
    ''' Reads return the real name as is; writes pass the value through HandleString first.
    ''' </summary>
    Public Property sName() As String Implements OLSysIInterop80.SecGroup.sName
        Get
            Return _realObject.Name
        End Get
        Set(value As String)
            COMInteropHelper.HandleString(value)
            _realObject.Name = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the same object as GetRealObject, typed as Object for IRealObject and hidden from
    ''' COM.
    ''' </summary>
    <ComVisible(False)> _
    Public Function GetRealObject1() As Object Implements IRealObject.GetRealObject
        Return _realObject
    End Function

    ''' <summary>
    ''' Only Case Else exists, so every function number raises VB error 5.
    ''' </summary>
    Function vntUniversal80(lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop80.SecGroup.vntUniversal80
        Select Case lFunction

            Case Else
                Err.Raise(5, "OLSysIInterop80.SecGroup(vntUniversal)", _
                          "Nicht unterstützte Funktion " & lFunction.ToString & "!")

        End Select
        Return Nothing
    End Function

#End Region

End Class
End Namespace
