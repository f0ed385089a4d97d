' Presents one Security.SecGroup to COM callers: its name, its member groups and users, and a
' check of whether another group belongs to it. The nested group and user collections are wrapped
' on first access, and the wrappers are kept in _externalGroups and _externalUsers, so repeated
' calls return the same wrapper objects. .NET code reaches the real group either through
' GetRealObject or through the IRealObject interface.
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Security

Namespace Interop71

    <ClassInterface(ClassInterfaceType.None)>
    <ComDefaultInterface(GetType(OLSysIInterop71._SecGroup))>
    <Guid("fea4096a-627f-443b-8f54-a3613027aca7")>
    <ProgId("OLSysIInterop71.SecGroup")>
    Partial Public Class SecGroup
        Implements OLSysIInterop71.SecGroup
        Implements [Shared].IRealObject

#Region "Boilerplate"

        ''' <summary>
        ''' Stores the real group that every member below reads from or writes to.
        ''' </summary>
        Friend Sub New(ByVal realObject As Security.SecGroup)
            MyBase.New
            _realObject = realObject
        End Sub

        ''' <summary>
        ''' Has no Implements clause. The IRealObject route to the same object is
        ''' IRealObject_GetRealObject.
        ''' </summary>
        <ComVisible(False)>
        Public ReadOnly Property GetRealObject() As Security.SecGroup
            Get
                Return _realObject
            End Get
        End Property

#End Region

#Region "Methods"

        ''' <summary>
        ''' The group name is prepared with HandleString before the membership check runs on the
        ''' real group.
        ''' </summary>
        Function bGroupIsGroupMember(sGroup As String) As Boolean Implements OLSysIInterop71._SecGroup.bGroupIsGroupMember
            COMInteropHelper.HandleString(sGroup)
            Return _realObject.IsGroupMemberInGroup(sGroup)
        End Function
#End Region

#Region "Properties"

        ''' <summary>
        ''' When the real Groups is Nothing, the cache is cleared and Nothing is returned. Otherwise
        ''' one SecGroups wrapper is built on first use and reused, so a COM caller gets the same
        ''' object on each read.
        ''' </summary>
        ReadOnly Property oGroups() As OLSysIInterop71.SecGroups Implements OLSysIInterop71._SecGroup.oGroups
            Get
                If _realObject.Groups Is Nothing Then
                    _externalGroups = Nothing
                    Return Nothing
                End If
                If _externalGroups Is Nothing Then
                    _externalGroups = New SecGroups(_realObject.Groups)
                End If
                Return _externalGroups
            End Get
        End Property

        ''' <summary>
        ''' The same caching rule as oGroups, applied to Users and _externalUsers.
        ''' </summary>
        ReadOnly Property oUsers() As OLSysIInterop71.SecUsers Implements OLSysIInterop71._SecGroup.oUsers
            Get
                If _realObject.Users Is Nothing Then
                    _externalUsers = Nothing
                    Return Nothing
                End If
                If _externalUsers Is Nothing Then
                    _externalUsers = New SecUsers(_realObject.Users)
                End If
                Return _externalUsers
            End Get
        End Property

        ''' <summary>
        ''' Set runs HandleString on the value before storing it in the real group's Name.
        ''' </summary>
        Property sName() As String Implements OLSysIInterop71._SecGroup.sName
            Get
                Return _realObject.Name
            End Get
            Set
                COMInteropHelper.HandleString(Value)
                _realObject.Name = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the same object as GetRealObject, typed as Object so callers can unwrap without
        ''' knowing the concrete class.
        ''' </summary>
        <ComVisible(False)>
        Public Function IRealObject_GetRealObject() As Object Implements [Shared].IRealObject.GetRealObject
            Return _realObject
        End Function

#End Region

#Region "vntUniversal"

        ''' <summary>
        ''' Raises error 5 for any lFunction, so the Return below is never reached.
        ''' </summary>
        Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._SecGroup.vntUniversal71
            Err.Raise(5, "OLSysIInterop71.SecGroup(vntUniversal)", "Nicht unterstützte Funktion " &
                                                                                  CStr(lFunction) & "!")
            Return Nothing
        End Function

#End Region

    End Class
End Namespace
