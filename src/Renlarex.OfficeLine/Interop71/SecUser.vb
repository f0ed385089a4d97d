' Presents one security user to COM callers by forwarding properties and methods to the
' Security.SecUser given at construction. Strings coming from COM pass through
' COMInteropHelper.HandleString before they reach the real user, while getters return the real
' values unchanged. Related objects are wrapped on the way out: a deputy becomes a SecUser or
' SecGroup wrapper, deputeed users become a new SecUserCollection, and groups become a cached
' SecGroups. IRealObject lets other wrappers unwrap this user, as bSetDeputy does for its deputy
' argument.
Imports System.Runtime.InteropServices
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.OfficeLine.Security
Imports Renlarex.Core.Tools

Namespace Interop71
    <ComDefaultInterface(GetType(OLSysIInterop71._SecUser)), Guid("8013fce4-4a5e-4527-86fc-d003d13d0cdc")>
    <ClassInterface(ClassInterfaceType.None), ProgId("OLSysIInterop71.SecUser")>
    Public Class SecUser
        Implements OLSysIInterop71.SecUser, IRealObject

#Region "Constructor"

        Friend Sub New(ByVal realObject As Renlarex.OfficeLine.Security.SecUser)
            _realObject = realObject
        End Sub

#End Region

        ''' <summary>
        ''' The real object
        ''' </summary>
        Private ReadOnly _realObject As Renlarex.OfficeLine.Security.SecUser
        'cached object
        Private _externalGroups As SecGroups

#Region "Methods"

        <ComVisible(False)>
        Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecUser
            Get
                Return _realObject
            End Get
        End Property

        Public Function bIsDeputyOf(ByVal oDeputeedUser As OLSysIInterop71.SecUser, ByVal nManId As Short, _
           ByVal sAppID As String) As Boolean Implements OLSysIInterop71.SecUser.bIsDeputyOf

            COMInteropHelper.HandleString(sAppID)

            ' The deputeed user must be this assembly's SecUser wrapper. For any other
            ' implementation of the COM interface, the cast raises InvalidCastException.
            Return _realObject.IsDeputyOf(CType(oDeputeedUser, SecUser).GetRealObject, nManId, sAppID)
        End Function

        Public Property bNTGroup() As Boolean Implements OLSysIInterop71.SecUser.bNTGroup
            Set(ByVal value As Boolean)
                _realObject.IsNTGroup = value
            End Set
            Get
                Return _realObject.IsNTGroup
            End Get
        End Property

        Public Function bSetDBRights(ByVal nDBRights As OLSysIInterop71.SecDBRightsEnum) As Boolean Implements OLSysIInterop71.SecUser.bSetDBRights
            Return _realObject.SetDatabaseRights(nDBRights)
        End Function

        Public Function bSetDeputy(ByVal oDeputy As Object, ByVal nManId As Short, _
                                   ByVal sAppID As String) As Boolean Implements OLSysIInterop71.SecUser.bSetDeputy

            COMInteropHelper.HandleString(sAppID)

            ' Nothing is forwarded unchanged to SetDeputy. Any other object is unwrapped through
            ' IRealObject, so a SecUser or any other wrapper that implements IRealObject is
            ' accepted. An object that does not implement IRealObject raises InvalidCastException.
            If oDeputy Is Nothing Then
                Return _realObject.SetDeputy(oDeputy, nManId, sAppID)
            Else
                Return _realObject.SetDeputy(CType(oDeputy, IRealObject).GetRealObject, nManId, sAppID)
            End If
        End Function

        Public Function bSetDeputyState(ByVal nManId As Short, ByVal sAppID As String, _
                                        ByVal lState As OLSysIInterop71.DeputyStateEnum) As Boolean Implements OLSysIInterop71.SecUser.bSetDeputyState

            COMInteropHelper.HandleString(sAppID)

            Return _realObject.SetDeputyState(nManId, sAppID, lState)
        End Function

        Public Function bUpdate() As Boolean Implements OLSysIInterop71.SecUser.bUpdate
            Return Me._realObject.Update()
        End Function

        Public Function colDeputeed(ByVal nManId As Short, ByVal sAppID As String) As OLSysIInterop71.SecUserCollection Implements OLSysIInterop71.SecUser.colDeputeed

            COMInteropHelper.HandleString(sAppID)

            ' Each call builds a new SecUserCollection around the result of GetDeputeedUsers, so
            ' two calls return two distinct wrappers.
            Return New SecUserCollection(_realObject.GetDeputeedUsers(nManId, sAppID))
        End Function

        Public Function nGetDBRights() As OLSysIInterop71.SecDBRightsEnum Implements OLSysIInterop71.SecUser.nGetDBRights
            Return _realObject.GetDatabaseRights()
        End Function

        Public Function nGetDeputyState(ByVal nManId As Short, ByVal sAppID As String) As OLSysIInterop71.DeputyStateEnum Implements OLSysIInterop71.SecUser.nGetDeputyState

            COMInteropHelper.HandleString(sAppID)

            Return _realObject.GetDeputyState(nManId, sAppID)
        End Function

        Public Function oGetDeputy(ByVal nManId As Short, ByVal sAppID As String) As Object Implements OLSysIInterop71.SecUser.oGetDeputy
            Dim tmp As Object

            COMInteropHelper.HandleString(sAppID)

            ' GetDeputy returns an Object that may be a user or a group, and the wrapper class is
            ' chosen by its runtime type.
            tmp = _realObject.GetDeputy(nManId, sAppID)

            If TypeOf tmp Is Renlarex.OfficeLine.Security.SecUser Then
                Return New SecUser(CType(tmp, Renlarex.OfficeLine.Security.SecUser))
            ElseIf TypeOf tmp Is Renlarex.OfficeLine.Security.SecGroup Then
                Return New SecGroup(CType(tmp, Renlarex.OfficeLine.Security.SecGroup))
            End If

            ' If GetDeputy returns Nothing or a type other than the two above, the caller gets
            ' Nothing.
            Return Nothing
        End Function

        Public ReadOnly Property oGroups() As OLSysIInterop71.SecGroups Implements OLSysIInterop71.SecUser.oGroups
            Get
                ' The real Groups is read on every call. When it is Nothing, the cached wrapper in
                ' _externalGroups is dropped too, so a later non-Nothing Groups gets a fresh
                ' wrapper.
                If _realObject.Groups Is Nothing Then
                    _externalGroups = Nothing

                    Return Nothing
                Else
                    ' A wrapper is created only when the cache is empty. Later reads return the
                    ' same SecGroups instance, which keeps the reference to the Groups object it
                    ' was built from.
                    If _externalGroups Is Nothing Then
                        _externalGroups = New SecGroups(_realObject.Groups)
                    End If

                    Return _externalGroups
                End If
            End Get
        End Property

        Public Property sDBName() As String Implements OLSysIInterop71.SecUser.sDBName
            Set(ByVal value As String)
                COMInteropHelper.HandleString(value)

                _realObject.DatabaseUserName = value
            End Set
            Get
                Return _realObject.DatabaseUserName
            End Get
        End Property

        Public Property sDisplayName() As String Implements OLSysIInterop71.SecUser.sDisplayName
            Set(ByVal value As String)
                COMInteropHelper.HandleString(value)

                _realObject.DisplayName = value
            End Set
            Get
                Return _realObject.DisplayName
            End Get
        End Property

        Public Property sDescription() As String Implements OLSysIInterop71.SecUser.sDescription
            Set(ByVal value As String)
                COMInteropHelper.HandleString(value)

                _realObject.Description = value
            End Set
            Get
                Return _realObject.Description
            End Get
        End Property

        Public Property sEmail() As String Implements OLSysIInterop71.SecUser.sEmail
            Set(ByVal value As String)
                COMInteropHelper.HandleString(value)

                _realObject.Email = value
            End Set
            Get
                Return _realObject.Email
            End Get
        End Property

        Public Property sSagePassport() As String Implements OLSysIInterop71.SecUser.sSagePassport
            Set(ByVal value As String)
                COMInteropHelper.HandleString(value)

                _realObject.SagePassport = value
            End Set
            Get
                Return _realObject.SagePassport
            End Get
        End Property

        Public Property sName() As String Implements OLSysIInterop71.SecUser.sName
            Set(ByVal value As String)
                COMInteropHelper.HandleString(value)

                _realObject.Name = value
            End Set
            Get
                Return _realObject.Name
            End Get
        End Property

        ''' <summary>
        ''' The password has no matching getter. It goes through HandleString and then to the real
        ''' user's SetSmtpAccess.
        ''' </summary>
        Public Sub SetSmtpAccess(ByVal sPassword As String) Implements OLSysIInterop71.SecUser.SetSmtpAccess
            COMInteropHelper.HandleString(sPassword)

            _realObject.SetSmtpAccess(sPassword)
        End Sub

        Public Property sSmtpUser() As String Implements OLSysIInterop71.SecUser.sSmtpUser
            Set(ByVal value As String)
                COMInteropHelper.HandleString(value)

                _realObject.SmtpUser = value
            End Set
            Get
                Return _realObject.SmtpUser
            End Get
        End Property


        Public Property bUsePasswordPolicy() As Boolean Implements OLSysIInterop71.SecUser.bUsePasswordPolicy
            Set(ByVal value As Boolean)
                _realObject.UsePasswordPolicy = value
            End Set
            Get
                Return _realObject.UsePasswordPolicy
            End Get
        End Property

#Region "Helper - Methods"

        ''' <summary>
        ''' Because this property is private, the only way to reach it is vntUniversal71 function 1.
        ''' </summary>
        Private ReadOnly Property AreAppPropertiesStored() As Boolean
            Get
                Return _realObject.AreAppPropertiesStored
            End Get
        End Property

        ''' <summary>
        ''' Implements IRealObject so that other wrappers can unwrap this user without knowing its
        ''' class, as bSetDeputy does.
        ''' </summary>
        <ComVisible(False)>
        Public Function IRealObject_GetRealObject() As Object Implements IRealObject.GetRealObject
            Return _realObject
        End Function

#End Region

#End Region

        Public Function vntUniversal71(ByVal nFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71.SecUser.vntUniversal71
            Dim nLoopA As Integer

            nLoopA = nFunction

            ' Function 1 returns a Boolean boxed as Object. Any other number, for example 2,
            ' raises VB error 5, and the final Return is not reached for it.
            Select Case nLoopA
                Case 1 ' Check App Properties
                    Return Me.AreAppPropertiesStored
                Case Else
                    Call Err.Raise(5, "OLSysIInterop71.SecUser(vntUniversal)", "Nicht unterstützte Funktion " & nFunction.ToString & "!")
            End Select

            Return Nothing
        End Function
    End Class
End Namespace
