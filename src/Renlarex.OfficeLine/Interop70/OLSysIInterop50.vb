' Exposes security permissions, rules, users and user lists, public data source settings and a
' string list to COM clients through thin wrapper classes. Each wrapper holds a reference to the
' .NET object it wraps and forwards calls and property access to it. It also wraps any .NET
' security object that comes back in a new wrapper instance. The collection wrappers inherit
' indexing and enumeration from VBCustomCollection or VBCollectionBase and give the base class the
' real enumerator and real item lookups through protected overrides. Strings coming from COM go
' through COMInteropHelper.HandleString before they reach the real objects. Indices given to
' bDelete and to the string list's Item and Remove are 1-based and are shifted to 0-based before
' use.
Imports System.Runtime.InteropServices
Imports Renlarex.OfficeLine.Security
Imports Renlarex.OfficeLine.[Shared]
Imports Renlarex.OfficeLine.Interop70
Imports Renlarex.OfficeLine.Data.Configuration
Imports Renlarex.OfficeLine.Data
Imports Renlarex.Core.Tools
Imports OLSysIInterop70

Namespace Interop70

    ''' <summary>
    ''' COM wrapper over Security.SecPermissions. ClassInterfaceType.None means COM clients see only
    ''' the members of _SecPermissions, the interface named by ComDefaultInterface. The base class
    ''' is given the COM item type and the real item type, and this class supplies the real
    ''' enumerator and lookups through the DoGetReal overrides below.
    ''' </summary>
    <Guid("742f673e-fe0c-4a58-9e06-13c3a1d3d414")> _
    <ProgId("OLSysIInterop70.SecPermissions")> _
    <ClassInterface(ClassInterfaceType.None)> _
    <ComDefaultInterface(GetType(_SecPermissions))> _
    Public Class SecPermissions
        Inherits VBCustomCollection(Of SecPermission, Security.SecPermission)
        Implements OLSysIInterop70.SecPermissions

        '---- locally cached member variables
        Private _realCollection As Renlarex.OfficeLine.Security.SecPermissions

        '---- constructors (internal, so the caller can't construct it)
        ''' <summary>
        ''' Must be internal. This way, the caller cannot construct a new object.
        ''' </summary>
        ''' <param name="realCollection">the actual SecPermissions object that should be wrapped by this class</param>
        Friend Sub New(ByVal realCollection As Renlarex.OfficeLine.Security.SecPermissions)
            ' Passes True to the base constructor, as the SecRules, SecUsers and PublicDataSources
            ' wrappers in this file also do.
            MyBase.New(True)
            ' All later calls forward to this object. It is assigned only here and is never
            ' replaced.
            Me._realCollection = realCollection
        End Sub

        ''' <summary>
        ''' Hidden from COM by ComVisible(False). .NET code uses it to unwrap the wrapper, as the
        ''' bAppend methods do after casting the COM interface back to the concrete wrapper class.
        ''' </summary>
        <ComVisible(False)> _
        Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecPermissions
            Get
                Return (_realCollection)
            End Get
        End Property


        ''' <summary>
        ''' Yields the real Security items, not wrappers. It backs the base class enumeration used
        ''' by GetEnumerator.
        ''' </summary>
        Protected Overrides ReadOnly Property DoGetRealEnumerator() As System.Collections.IEnumerator
            Get
                Return (_realCollection.GetEnumerator)
            End Get
        End Property

        ''' <summary>
        ''' The key is passed through HandleString before the lookup. The lookup uses TryGetItem,
        ''' not the indexer that SecRules uses for keys.
        ''' </summary>
        Protected Overrides ReadOnly Property DoGetRealItem(ByVal key As String) As Security.SecPermission
            Get
                COMInteropHelper.HandleString(key)
                Return (_realCollection.TryGetItem(key))

            End Get
        End Property

        ''' <summary>
        ''' The integer index is handed unchanged to the real collection's Item.
        ''' </summary>
        Protected Overrides ReadOnly Property DoGetRealItem(ByVal index As Integer) As Security.SecPermission
            Get
                Return (_realCollection.Item(index))
            End Get
        End Property

        ''' <summary>
        ''' Get enum of collection.
        ''' </summary>
        Public Function GetEnumerator() As System.Collections.IEnumerator Implements _SecPermissions.GetEnumerator
            Return (MyBase.GetEnumerator)
        End Function
        ''' <summary>
        ''' The COM argument must be this assembly's SecPermission wrapper, or CType throws
        ''' InvalidCastException. A Nothing argument gets through the cast, but reading
        ''' GetRealObject on it then throws NullReferenceException.
        ''' </summary>
        Public Overloads Function bAppend(ByVal oPermission As OLSysIInterop70.SecPermission) As Boolean Implements _SecPermissions.bAppend
            Dim op As Renlarex.OfficeLine.Security.SecPermission = CType(oPermission, SecPermission).GetRealObject
            Return (_realCollection.Append(op))
        End Function

        Public Overloads Function bDelete(ByVal vntIndex As Object) As Boolean Implements _SecPermissions.bDelete
            ' COM clients pass the index as a Variant. Only a boxed Int32 (a VBA Long), an Int16 (a
            ' VBA Integer) or a String matches here. A Double arrives as Double, so it does not
            ' match and nothing is deleted.
            If TypeOf vntIndex Is Integer OrElse TypeOf vntIndex Is Short Then
                ' For example, a COM index of 1 becomes Delete(0) and removes the first
                ' permission. CInt also unboxes a Short before the subtraction.
                Return _realCollection.Delete(CInt(vntIndex) - 1)
            ElseIf TypeOf vntIndex Is String Then
                Dim name = CStr(vntIndex)
                COMInteropHelper.HandleString(name)
                Return _realCollection.Delete(CStr(vntIndex))
            End If
            ' Any other Variant, including Nothing or an empty Variant, leaves the collection
            ' untouched and returns False.
            Return (False)
        End Function
        ''' <summary>
        ''' The raw Variant index is handed to the base class Item, so key and number handling is
        ''' identical to the inherited indexer.
        ''' </summary>
        Public Overloads ReadOnly Property Item(ByVal index As Object) As OLSysIInterop70.SecPermission Implements _SecPermissions.Item
            Get
                Return (MyBase.Item(index))
            End Get
        End Property

        ''' <summary>
        ''' The count is read live from the real collection on every call, so it reflects Append and
        ''' Delete at once.
        ''' </summary>
        Public Function lCount() As Integer Implements _SecPermissions.lCount
            Return (_realCollection.Count)
        End Function

        ''' <summary>
        ''' Alias for Item, so both COM members return the same result for the same index.
        ''' </summary>
        Public ReadOnly Property oItem(ByVal index As Object) As OLSysIInterop70.SecPermission Implements _SecPermissions.oItem
            Get
                Return Item(index)
            End Get
        End Property

        ''' <summary>
        ''' Eigenschaft zur universellen Datenübermittlung zwischen VBA und Nortaza.Sec (in diesem Objekt nicht unterstützt!)
        '''</summary>
        Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object Implements _SecPermissions.vntUniversal70
            ' No function number is supported, so every call raises VB error 5 with this source.
            ' Str formats a positive number with a leading space that LTrim removes: for example,
            ' 7 becomes " 7" and then "7" in the message.
            Select Case lngFunction
                Case Else
                    'Fehler, da Funktion nicht unterstützt
                    Err.Raise(5, _
                              "OLSysIInterop70.SecPermissions(vntUniversal)", _
                              "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
                    Return (Nothing)
            End Select
        End Function

#Region " IEnumerable Members "
        ''' <summary>
        ''' Explicit IEnumerable implementation, so .NET For Each uses the same enumerator as the
        ''' COM GetEnumerator member.
        ''' </summary>
        Private Function IEnumerable_GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

#End Region

    End Class

    ''' <summary>
    ''' COM wrapper over Security.SecRules. It has the same structure as SecPermissions, except that
    ''' the key lookup goes through the collection's indexer instead of TryGetItem.
    ''' </summary>
    <Guid("08F10267-9A14-41CD-95B0-7FDD64776BAE")> _
    <ProgId("OLSysIInterop70.SecRules")> _
    <ClassInterface(ClassInterfaceType.None)> _
    <ComDefaultInterface(GetType(_SecRules))> _
    Public Class SecRules
        Inherits VBCustomCollection(Of SecRule, Security.SecRule)
        Implements OLSysIInterop70.SecRules

        '---- locally cached member variables
        Private _realCollection As Renlarex.OfficeLine.Security.SecRules

        '---- constructors (internal, so the caller can't construct it)
        ''' <summary>
        ''' Must be internal. This way, the caller cannot construct a new object.
        ''' </summary>
        ''' <param name="realCollection">the actual SecRules object that should be wrapped by this class</param>
        Friend Sub New(ByVal realCollection As Renlarex.OfficeLine.Security.SecRules)
            MyBase.New(True)
            Me._realCollection = realCollection
        End Sub

        <ComVisible(False)> _
        Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecRules
            Get
                Return (_realCollection)
            End Get
        End Property


        Protected Overrides ReadOnly Property DoGetRealEnumerator() As System.Collections.IEnumerator
            Get
                Return (_realCollection.GetEnumerator)
            End Get
        End Property

        Protected Overrides ReadOnly Property DoGetRealItem(ByVal key As String) As Security.SecRule
            Get
                COMInteropHelper.HandleString(key)
                ' Key lookup uses the default indexer of Security.SecRules rather than TryGetItem.
                Return (_realCollection(key))
            End Get
        End Property

        Protected Overrides ReadOnly Property DoGetRealItem(ByVal index As Integer) As Security.SecRule
            Get
                Return (_realCollection(index))
            End Get
        End Property

        ''' <summary>
        ''' Get enum of collection.
        ''' </summary>
        Public Function GetEnumerator() As System.Collections.IEnumerator Implements _SecRules.GetEnumerator
            Return (MyBase.GetEnumerator)
        End Function
        ''' <summary>
        ''' As in SecPermissions.bAppend, the argument must be this assembly's SecRule wrapper so
        ''' that its real rule can be appended.
        ''' </summary>
        Public Overloads Function bAppend(ByVal oRule As OLSysIInterop70.SecRule) As Boolean Implements _SecRules.bAppend
            Dim op As Security.SecRule = CType(oRule, SecRule).GetRealObject
            Return (_realCollection.Append(op))
        End Function

        Public Overloads Function bDelete(ByVal vntIndex As Object) As Boolean Implements _SecRules.bDelete
            If TypeOf vntIndex Is Integer OrElse TypeOf vntIndex Is Short Then
                ' Same index rules as SecPermissions.bDelete: only Int32, Int16 or String is accepted,
                ' and a 1-based COM index becomes 0-based here.
                Return _realCollection.Delete(CInt(vntIndex) - 1)
            ElseIf TypeOf vntIndex Is String Then
                Dim name = CStr(vntIndex)
                COMInteropHelper.HandleString(name)
                Return _realCollection.Delete(CStr(vntIndex))
            End If
            Return (False)
        End Function
        Public Overloads ReadOnly Property Item(ByVal index As Object) As OLSysIInterop70.SecRule Implements _SecRules.Item
            Get
                Return (MyBase.Item(index))
            End Get
        End Property
        Public Function lCount() As Integer Implements _SecRules.lCount
            Return (_realCollection.Count)
        End Function

        Public ReadOnly Property oItem(ByVal index As Object) As OLSysIInterop70.SecRule Implements _SecRules.oItem
            Get
                Return Item(index)
            End Get
        End Property

        ''' <summary>
        ''' Eigenschaft zur universellen Datenübermittlung zwischen VBA und Nortaza.Sec (in diesem Objekt nicht unterstützt!)
        '''</summary>
        Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object Implements _SecRules.vntUniversal70
            Select Case lngFunction
                Case Else
                    'Fehler, da Funktion nicht unterstützt
                    Err.Raise(5, _
                              "OLSysIInterop70.SecRules(vntUniversal)", _
                              "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
                    Return (Nothing)
            End Select
        End Function

#Region " IEnumerable Members "
        Private Function IEnumerable_GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Wraps an instance of <see cref="Security.SecUser" />.
    ''' </summary>
    <ClassInterface(ClassInterfaceType.None)> _
    <Guid("15C060FA-DE2A-42b5-A825-B56DEE3F4D47")> _
    <ComDefaultInterface(GetType(OLSysIInterop70._SecUser))> _
    <ProgId("OLSysIInterop70.SecUser")> _
    Public Class SecUser
        Implements IRealObject
        Implements OLSysIInterop70.SecUser


        ''' <summary>
        ''' Friend constructor, so only code in this assembly builds user wrappers. oGetDeputy and
        ''' SecUsers.oAppend build a new wrapper on every call, so repeated calls for the same user
        ''' return different wrapper objects around the same real user.
        ''' </summary>
        Friend Sub New(ByVal realObject As Renlarex.OfficeLine.Security.SecUser)
            Me._realObject = realObject
        End Sub
        <ComVisible(False)> _
        Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecUser
            Get
                Return (_realObject)
            End Get
        End Property


        ''' <summary>
        ''' The deputee must be this assembly's SecUser wrapper. A group wrapper fails the cast,
        ''' unlike bSetDeputy, which accepts any IRealObject.
        ''' </summary>
        Public Function bIsDeputyOf(ByVal oDeputeedUser As OLSysIInterop70.SecUser, ByVal nManId As Short, ByVal sAppID As String) As Boolean Implements _SecUser.bIsDeputyOf
            COMInteropHelper.HandleString(sAppID)
            Return _realObject.IsDeputyOf(CType(oDeputeedUser, SecUser).GetRealObject, nManId, sAppID)
        End Function
        ''' <summary>
        ''' Reads and writes go straight to IsNTGroup on the real user. Nothing is stored in the
        ''' wrapper.
        ''' </summary>
        Public Property bNTGroup() As Boolean Implements _SecUser.bNTGroup
            Get
                Return _realObject.IsNTGroup
            End Get
            Set(ByVal value As Boolean)
                _realObject.IsNTGroup = value
            End Set
        End Property
        Public Function bSetDBRights(ByVal nDBRights As OLSysIInterop70.SecDBRightsEnum) As Boolean Implements _SecUser.bSetDBRights
            Return (_realObject.SetDatabaseRights(nDBRights))
        End Function
        ''' <summary>
        ''' oDeputy is typed Object so that either a SecUser or a SecGroup wrapper can be passed.
        ''' Both are unwrapped through IRealObject, and any other object makes the cast throw
        ''' InvalidCastException.
        ''' </summary>
        Public Overloads Function bSetDeputy(ByVal oDeputy As Object, ByVal nManId As Short, ByVal sAppID As String) As Boolean Implements _SecUser.bSetDeputy
            COMInteropHelper.HandleString(sAppID)
            ' Nothing has to be handled before the cast, because calling GetRealObject on a
            ' Nothing result would throw. Nothing is therefore passed on to SetDeputy as is.
            If oDeputy Is Nothing Then Return _realObject.SetDeputy(oDeputy, nManId, sAppID)

            Return (_realObject.SetDeputy(CType(oDeputy, IRealObject).GetRealObject, nManId, sAppID))
        End Function

        Public Function bSetDeputyState(ByVal nManId As Short, ByVal sAppID As String, ByVal lState As OLSysIInterop70.DeputyStateEnum) As Boolean Implements _SecUser.bSetDeputyState
            COMInteropHelper.HandleString(sAppID)
            Return _realObject.SetDeputyState(nManId, sAppID, lState)
        End Function
        Public Function bUpdate() As Boolean Implements _SecUser.bUpdate
            Return _realObject.Update()
        End Function
        ''' <summary>
        ''' Each call wraps the result of GetDeputeedUsers in a new SecUserCollection.
        ''' </summary>
        Public Function colDeputeed(ByVal nManId As Short, ByVal sAppID As String) As OLSysIInterop70.SecUserCollection Implements _SecUser.colDeputeed
            COMInteropHelper.HandleString(sAppID)
            Return New SecUserCollection(_realObject.GetDeputeedUsers(nManId, sAppID))
        End Function

        Public Function nGetDBRights() As OLSysIInterop70.SecDBRightsEnum Implements _SecUser.nGetDBRights
            Return _realObject.GetDatabaseRights()
        End Function
        Public Function nGetDeputyState(ByVal nManId As Short, ByVal sAppID As String) As OLSysIInterop70.DeputyStateEnum Implements _SecUser.nGetDeputyState
            COMInteropHelper.HandleString(sAppID)
            Return _realObject.GetDeputyState(nManId, sAppID)
        End Function
        ''' <summary>
        ''' GetDeputy returns an untyped object. It is tested first as a user and then as a group,
        ''' and wrapped in the matching COM class. Any other result, including Nothing, gives
        ''' Nothing to the caller.
        ''' </summary>
        Public Function oGetDeputy(ByVal nManId As Short, ByVal sAppID As String) As Object Implements _SecUser.oGetDeputy
            COMInteropHelper.HandleString(sAppID)
            Dim retVal As Object = _realObject.GetDeputy(nManId, sAppID)
            Dim retUser As Renlarex.OfficeLine.Security.SecUser = TryCast(retVal, Renlarex.OfficeLine.Security.SecUser)
            If Not retUser Is Nothing Then Return New SecUser(retUser)
            Dim retGroup As Renlarex.OfficeLine.Security.SecGroup = TryCast(retVal, Renlarex.OfficeLine.Security.SecGroup)
            If Not retGroup Is Nothing Then Return New SecGroup(retGroup)
            Return Nothing
        End Function

        ''' <summary>
        ''' Cached groups wrapper, so repeated reads of oGroups return the same COM object while the
        ''' real Groups stays non-null. The cache is checked only for Nothing, so it keeps wrapping
        ''' the Groups instance seen when it was built.
        ''' </summary>
        Private _externalGroups As SecGroups
        ''' <summary>
        ''' Wrapped instance of <see>SecGroups</see> belonging to this instance. Is null if <see cref="Security.SecUser.Groups"/> is null.
        ''' </summary>
        Public ReadOnly Property oGroups() As OLSysIInterop70.SecGroups Implements _SecUser.oGroups
            Get
                ' A Nothing Groups clears the cache. A later non-null Groups therefore gets a
                ' freshly built wrapper.
                If (_realObject.Groups Is Nothing) Then
                    _externalGroups = Nothing
                Else
                    If (_externalGroups Is Nothing) Then
                        _externalGroups = New SecGroups(_realObject.Groups)
                    End If
                End If
                Return (_externalGroups)
            End Get
        End Property

        ''' <summary>
        ''' This and the following string properties share one pattern: getters return the real
        ''' value directly, and setters pass the value through HandleString before assigning it.
        ''' </summary>
        Public Property sDBName() As String Implements _SecUser.sDBName
            Get
                Return _realObject.DatabaseUserName
            End Get
            Set(ByVal value As String)
                COMInteropHelper.HandleString(value)
                _realObject.DatabaseUserName = value
            End Set
        End Property
        Public Property sDisplayName() As String Implements _SecUser.sDisplayName
            Get
                Return _realObject.DisplayName
            End Get
            Set(ByVal value As String)
                COMInteropHelper.HandleString(value)
                _realObject.DisplayName = value
            End Set
        End Property
        Public Property sDescription() As String Implements _SecUser.sDescription
            Get
                Return _realObject.Description
            End Get
            Set(ByVal value As String)
                COMInteropHelper.HandleString(value)
                _realObject.Description = value
            End Set
        End Property
        Public Property sEmail() As String Implements _SecUser.sEmail
            Get
                Return _realObject.Email
            End Get
            Set(ByVal value As String)
                COMInteropHelper.HandleString(value)
                _realObject.Email = value
            End Set
        End Property
        Public Property sSagePassport() As String Implements _SecUser.sSagePassport
            Get
                Return _realObject.SagePassport
            End Get
            Set(ByVal value As String)
                COMInteropHelper.HandleString(value)
                _realObject.SagePassport = value
            End Set
        End Property

        ''' <summary>
        ''' The cast makes both the read and the write use the Name member as declared on
        ''' Security.SecPrincipal.
        ''' </summary>
        Public Property sName() As String Implements _SecUser.sName
            Get
                Return CType(_realObject, Security.SecPrincipal).Name
            End Get
            Set(ByVal value As String)
                COMInteropHelper.HandleString(value)
                CType(_realObject, Security.SecPrincipal).Name = value
            End Set
        End Property

        ''' <summary>
        ''' The password goes through HandleString and straight to the real user. The wrapper keeps
        ''' no copy in any field.
        ''' </summary>
        Public Sub SetSmtpAccess(ByVal sPassword As String) Implements _SecUser.SetSmtpAccess
            COMInteropHelper.HandleString(sPassword)
            _realObject.SetSmtpAccess(sPassword)

        End Sub
        Public Property sSmtpUser() As String Implements _SecUser.sSmtpUser
            Get
                Return _realObject.SmtpUser
            End Get
            Set(ByVal value As String)
                COMInteropHelper.HandleString(value)
                _realObject.SmtpUser = value
            End Set
        End Property
        ''' <summary>
        ''' Boolean passthrough to UsePasswordPolicy on the real user. Like bNTGroup, it needs no
        ''' string handling.
        ''' </summary>
        Public Property bUsePasswordPolicy() As Boolean Implements _SecUser.bUsePasswordPolicy
            Get
                Return _realObject.UsePasswordPolicy
            End Get
            Set(ByVal value As Boolean)
                _realObject.UsePasswordPolicy = value
            End Set
        End Property
        ''' <summary>
        ''' Private, so COM clients reach this flag only through vntUniversal70 with function number
        ''' 1.
        ''' </summary>
        Private ReadOnly Property AreAppPropertiesStored() As Boolean
            Get
                Return _realObject.AreAppPropertiesStored
            End Get
        End Property

#Region "Implementation IRealObject"

        ''' <summary>
        ''' The single wrapped user. It is set only by the constructor and read by every member
        ''' above.
        ''' </summary>
        Private _realObject As Renlarex.OfficeLine.Security.SecUser

        ''' <summary>
        ''' IRealObject lets bSetDeputy unwrap a user or a group wrapper without knowing which class
        ''' it holds.
        ''' </summary>
        <ComVisible(False)> _
        Private Function IRealObject_GetRealObject() As Object Implements IRealObject.GetRealObject
            Return (_realObject)
        End Function

#End Region

#Region "vntUniversal"
        ''' <summary>
        ''' Function 1 returns the boolean AreAppPropertiesStored flag, boxed as Object. Any other
        ''' number raises error 5, with the number formatted by ToString: for example, 9 gives the
        ''' message ending in "Funktion 9!". vntParams is not read.
        ''' </summary>
        Public Function vntUniversal70(ByVal nFunction As Integer, ByRef vntParams As System.Array) As Object Implements _SecUser.vntUniversal70
            Select Case nFunction

                Case 1  'AreAppPropertiesStored
                    Return AreAppPropertiesStored

                Case Else
                    'Fehler, da Funktion nicht unterstützt
                    Err.Raise(5, _
                              "OLSysIInterop70.SecUser(vntUniversal)", _
                              "Nicht unterstützte Funktion " & nFunction.ToString & "!")
                    Return (Nothing)
            End Select
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Wrapper Of Security.SecUserCollection
    ''' </summary>
    <Guid("dde3af9d-490a-4d4e-827b-4472565c41c9")> _
    <ClassInterface(ClassInterfaceType.None)> _
    <ComDefaultInterface(GetType(OLSysIInterop70._SecUserCollection))> _
    <ProgId("OLSysIInterop70.SecUserCollection")> _
    Public Class SecUserCollection
        Inherits VBCollectionBase(Of SecUser, Security.SecUser)
        Implements OLSysIInterop70.SecUserCollection


        ''' <summary>
        ''' This wrapper derives from VBCollectionBase rather than VBCustomCollection. Its base
        ''' constructor takes no argument, and it supplies a list view through GetRealList instead
        ''' of an integer item override.
        ''' </summary>
        Friend Sub New(ByVal realCollection As Security.SecUserCollection)

            MyBase.New()
            Me._realCollection = realCollection
        End Sub
        <ComVisible(False)> _
        Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecUserCollection
            Get
                Return (_realCollection)
            End Get
        End Property
        Private _realCollection As Security.SecUserCollection

        ''' <summary>
        ''' Supplies the real user enumerator that the base class GetEnumerator works from.
        ''' </summary>
        Protected Overrides ReadOnly Property GetRealEnumerator() As System.Collections.IEnumerator
            Get
                Return (_realCollection.GetEnumerator)
            End Get
        End Property

        ''' <summary>
        ''' The key goes through HandleString and is then looked up with the real collection's
        ''' default indexer.
        ''' </summary>
        Protected Overrides ReadOnly Property GetRealItem(ByVal key As String) As Security.SecUser
            Get
                COMInteropHelper.HandleString(key)
                Return _realCollection(key)
            End Get
        End Property

        ''' <summary>
        ''' Exposes the wrapped collection as IList(Of Security.SecUser), the list view this base
        ''' class works on in place of an integer item override.
        ''' </summary>
        Protected Overrides ReadOnly Property GetRealList() As System.Collections.Generic.IList(Of Security.SecUser)
            Get
                Return _realCollection
            End Get
        End Property

        ''' <summary>
        ''' Get enum of collection.
        ''' </summary>
        Public Function GetEnumerator() As System.Collections.IEnumerator Implements OLSysIInterop70._SecUserCollection.GetEnumerator
            Return (MyBase.GetEnumerator)
        End Function


        ''' <summary>
        ''' The raw index Variant goes to the base class Item, which returns the user typed as the
        ''' COM SecUser interface.
        ''' </summary>
        Public Overloads ReadOnly Property Item(ByVal index As Object) As OLSysIInterop70.SecUser Implements OLSysIInterop70._SecUserCollection.Item
            Get
                Return (MyBase.Item(index))
            End Get
        End Property
        ''' <summary>
        ''' The count comes straight from the real collection on every call.
        ''' </summary>
        Public Function Count() As Integer Implements OLSysIInterop70._SecUserCollection.Count
            Return (_realCollection.Count)
        End Function

        ''' <summary>
        ''' Eigenschaft zur universellen Datenübermittlung zwischen VBA und Nortaza.App (in diesem Objekt nicht unterstützt!)
        ''' </summary>
        Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object Implements OLSysIInterop70._SecUserCollection.vntUniversal70

            ' No function is supported: every number raises error 5. The number is formatted with
            ' Str and then LTrim, as in SecPermissions.
            Select Case lngFunction

                Case Else
                    'Fehler, da Funktion nicht unterstützt
                    Err.Raise(5, _
                              "OLSysIInterop70.SecUserCollection(vntUniversal)", _
                              "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
                    Return (Nothing)
            End Select
        End Function
#Region " IEnumerable Members "
        Private Function IEnumerable_GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

#End Region

    End Class


    ''' <summary>
    ''' COM wrapper over Security.SecUsers. It resolves keys with TryGetItem and adds oAppend, which
    ''' creates users by name and returns them wrapped.
    ''' </summary>
    <ClassInterface(ClassInterfaceType.None)> _
    <ProgId("OLSysIInterop70.SecUsers")> _
    <Guid("ED5B7D9E-4CC5-4baf-A375-A82B8AA2A57A")> _
    <ComDefaultInterface(GetType(OLSysIInterop70._SecUsers))> _
    Public Class SecUsers
        Inherits VBCustomCollection(Of SecUser, Security.SecUser)
        Implements OLSysIInterop70.SecUsers

        Friend Sub New(ByVal realCollection As Renlarex.OfficeLine.Security.SecUsers)
            MyBase.New(True)
            Me._realCollection = realCollection
        End Sub

        <ComVisible(False)> _
        Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecUsers
            Get
                Return (_realCollection)
            End Get
        End Property

        Private _realCollection As Renlarex.OfficeLine.Security.SecUsers

#Region "strongly typed accessors"
        Protected Overrides ReadOnly Property DoGetRealEnumerator() As System.Collections.IEnumerator
            Get
                Return (_realCollection.GetEnumerator)
            End Get
        End Property

        Protected Overrides ReadOnly Property DoGetRealItem(ByVal key As String) As Security.SecUser
            Get
                COMInteropHelper.HandleString(key)
                ' The key goes through HandleString first and is then resolved with TryGetItem, as
                ' in SecPermissions.
                Return (_realCollection.TryGetItem(key))
            End Get
        End Property

        Protected Overrides ReadOnly Property DoGetRealItem(ByVal index As Integer) As Security.SecUser
            Get
                Return (_realCollection(index))
            End Get
        End Property

        ''' <summary>
        ''' Get enum of collection.
        ''' </summary>
        Public Function GetEnumerator() As System.Collections.IEnumerator Implements OLSysIInterop70._SecUsers.GetEnumerator
            Return (MyBase.GetEnumerator)
        End Function
#End Region

#Region " Collection-Members "

        ''' <summary>
        ''' Each string argument goes through HandleString before Append. Omitted optional arguments
        ''' arrive as empty strings, and bUsePasswordPolicy arrives as False.
        ''' </summary>
        Public Function oAppend(ByVal sUser As String, Optional ByVal sDisplayName As String = "", Optional ByVal sDescription As String = "", Optional ByVal sEmail As String = "", Optional ByVal sSagePassport As String = "", Optional ByVal bUsePasswordPolicy As Boolean = False) As OLSysIInterop70.SecUser Implements OLSysIInterop70._SecUsers.oAppend
            COMInteropHelper.HandleString(sUser)
            COMInteropHelper.HandleString(sDisplayName)
            COMInteropHelper.HandleString(sDescription)
            COMInteropHelper.HandleString(sEmail)
            COMInteropHelper.HandleString(sSagePassport)
            Dim su As Security.SecUser = _realCollection.Append(sUser, sDisplayName, sDescription, sEmail, sSagePassport, bUsePasswordPolicy)
            ' When Append yields no user, Nothing is returned to COM instead of a wrapper around
            ' Nothing.
            If su Is Nothing Then Return Nothing
            Return (New SecUser(su))

        End Function
        Public Overloads Function bDelete(ByVal vntIndex As Object) As Boolean Implements OLSysIInterop70._SecUsers.bDelete
            If TypeOf vntIndex Is Integer OrElse TypeOf vntIndex Is Short Then
                ' Same index rules as SecPermissions.bDelete: only Int32, Int16 or String is accepted,
                ' and a 1-based COM index becomes 0-based here.
                Return _realCollection.Delete(CInt(vntIndex) - 1)
            ElseIf TypeOf vntIndex Is String Then
                Dim name = CStr(vntIndex)
                COMInteropHelper.HandleString(name)
                Return _realCollection.Delete(CStr(vntIndex))
            End If
            Return (False)
        End Function
        Public Overloads ReadOnly Property Item(ByVal index As Object) As OLSysIInterop70.SecUser Implements OLSysIInterop70._SecUsers.Item
            Get
                Return (MyBase.Item(index))
            End Get
        End Property

        ''' <summary>
        ''' The count is read live from the real users collection.
        ''' </summary>
        Public Function lCount() As Integer Implements OLSysIInterop70._SecUsers.lCount
            Return (_realCollection.Count)
        End Function

        ''' <summary>
        ''' Alias for Item, so both COM members resolve an index the same way.
        ''' </summary>
        Public ReadOnly Property oItem(ByVal index As Object) As OLSysIInterop70.SecUser Implements OLSysIInterop70._SecUsers.oItem
            Get
                Return (Item(index))
            End Get
        End Property

#End Region
        ''' <summary>
        ''' Eigenschaft zur universellen Datenübermittlung zwischen VBA und Nortaza.sec (in diesem Objekt nicht unterstützt!)
        ''' </summary>
        Public Function vntUniversal70(ByVal nFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop70._SecUsers.vntUniversal70
            ' Every function number raises error 5. The message formats the number with ToString,
            ' unlike the Str and LTrim pair in the other collection wrappers.
            Select Case nFunction
                Case Else
                    'Fehler, da Funktion nicht unterstützt
                    Err.Raise(5, _
                              "OLSysIInterop70.SecUsers(vntUniversal)", _
                              "Nicht unterstützte Funktion " & nFunction.ToString & "!")
                    Return (Nothing)
            End Select
        End Function

#Region " IEnumerable Members "
        Private Function IEnumerable_GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

#End Region

    End Class


    ''' <summary>
    ''' Wraps the instance of <see cref="PublicDataSourcesSettingsManager"/> 
    ''' </summary>
    <Guid("9DB403BC-71F9-442f-90D5-DB9FCD48E5E7")> _
    <ClassInterface(ClassInterfaceType.None)> _
    <ComDefaultInterface(GetType(OLSysIInterop70._PublicDataSources))> _
    <ProgId("OLSysIInterop70.PublicDataSources")> _
    Public Class PublicDataSources
        Inherits VBCustomCollection(Of OLDataSource, DataSourceSettings)
        Implements OLSysIInterop70.PublicDataSources

        ''' <summary>
        ''' Wraps the public data source settings manager. Its items are DataSourceSettings, exposed
        ''' to COM as OLDataSource through the base class.
        ''' </summary>
        Friend Sub New(ByVal realPublicDataSources As PublicDataSourcesSettingsManager)
            MyBase.New(True)
            Me._realPublicDataSources = realPublicDataSources
        End Sub

        <ComVisible(False)> _
        Public ReadOnly Property GetRealObject() As PublicDataSourcesSettingsManager
            Get
                Return (_realPublicDataSources)
            End Get
        End Property

#Region "Collection-Members"

        Protected Overrides ReadOnly Property DoGetRealEnumerator() As System.Collections.IEnumerator
            Get
                Return (_realPublicDataSources.GetEnumerator)
            End Get
        End Property

        ''' <summary>
        ''' Name lookup goes through HandleString and then the manager's Item(key).
        ''' </summary>
        Protected Overrides ReadOnly Property DoGetRealItem(ByVal key As String) As DataSourceSettings
            Get
                COMInteropHelper.HandleString(key)
                Return (_realPublicDataSources.Item(key))
            End Get
        End Property

        ''' <summary>
        ''' The integer index is passed unchanged to the manager's Item(index).
        ''' </summary>
        Protected Overrides ReadOnly Property DoGetRealItem(ByVal index As Integer) As DataSourceSettings
            Get
                Return (_realPublicDataSources.Item(index))
            End Get
        End Property
#End Region

        ''' <summary>
        ''' OLSysIInterop70._PublicDataSources.oItem: Wir hardcoden auf die CustomCollection, da es bei uns keine Items in der Indirection geben kann 
        ''' </summary>
        Public Overloads ReadOnly Property oItem(ByVal index As Object) As OLSysIInterop70.OLDataSource Implements _PublicDataSources.oItem
            Get
                ' Always resolves through the base class Item of the custom collection, with no
                ' separate lookup path.
                Return MyBase.Item(index)
            End Get
        End Property

        ''' <summary>
        ''' Get enum of collection.
        ''' </summary>
        Public Function GetEnumerator() As System.Collections.IEnumerator Implements _PublicDataSources.GetEnumerator
            Return (MyBase.GetEnumerator)
        End Function

        ''' <summary>
        ''' Eigenschaft zur universellen Datenübermittlung zwischen VBA und Nortaza.Cfg (in diesem Objekt nicht unterstützt!)
        ''' </summary>
        Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object Implements _PublicDataSources.vntUniversal70
            ' No function is supported: every call raises error 5, with the number trimmed of its
            ' leading space by LTrim.
            Select Case lngFunction
                Case Else
                    'Fehler, da Funktion nicht unterstützt
                    Err.Raise(5, _
                              "OLSysIInterop70.PublicDataSources(vntUniversal)", _
                              "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
                    Return (Nothing)
            End Select
        End Function


#Region " IEnumerable Members "

        Private Function IEnumerable_GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

#End Region

        Private _realPublicDataSources As PublicDataSourcesSettingsManager


#Region "Implementation _PublicDataSources"
        '*—————————————————————————————————————————————————————————*
        '| Muss einen Datensatz löschen.                           |
        '*~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~*
        Public Function bDelete(ByVal sName As String) As Boolean Implements _PublicDataSources.bDelete
            COMInteropHelper.HandleString(sName)
            Return _realPublicDataSources.Delete(sName)
        End Function
        Public Function bAdd(ByVal oDatasource As OLSysIInterop70.OLDataSource) As Boolean Implements _PublicDataSources.bAdd
            ' The COM data source is turned into settings by OLDataSource.CreateSettings before
            ' being added. bUpdate uses the same conversion.
            Return _realPublicDataSources.Add(OLDataSource.CreateSettings(oDatasource))
        End Function

        ''' <summary>
        ''' An omitted application name arrives as an empty string. After HandleString, it is turned
        ''' into an ApplicationToken with FromName, and the manager reloads for that token. The
        ''' result of Load is returned.
        ''' </summary>
        Public Function bRefresh(Optional ByVal sApplication As String = "") As Boolean Implements _PublicDataSources.bRefresh
            COMInteropHelper.HandleString(sApplication)
            Dim selectedApp As [Shared].ApplicationToken = [Shared].ApplicationToken.FromName(sApplication)
            Return _realPublicDataSources.Load(selectedApp)
        End Function

        Public Function bUpdate(ByVal oDatasource As OLSysIInterop70.OLDataSource) As Boolean Implements _PublicDataSources.bUpdate
            Return _realPublicDataSources.Update(OLDataSource.CreateSettings(oDatasource))
        End Function


        Public ReadOnly Property lRegManCount() As Integer Implements _PublicDataSources.lRegManCount
            Get
                ' Calls a Shared member of the manager class, so the result does not depend on the
                ' wrapped instance.
                Return PublicDataSourcesSettingsManager.GetMandators()
            End Get
        End Property


        Public ReadOnly Property nCount() As Short Implements _PublicDataSources.nCount
            Get
                ' CShort throws OverflowException if the count exceeds Short.MaxValue, 32767. For
                ' example, a count of 40000 would throw instead of returning.
                Return CShort(_realPublicDataSources.Count)
            End Get
        End Property

#End Region

    End Class


    ''' <summary>
    ''' Wraps data that is a stringlist
    ''' </summary>
    <Guid("A8548B46-512E-456E-B808-033E67E21313")> _
    <ClassInterface(ClassInterfaceType.None)> _
    <ProgId("OLSysIInterop70.StringList")> _
    <ComDefaultInterface(GetType(OLSysIInterop70._StringList))> _
    Public Class VBStringList
        Implements OLSysIInterop70.StringList
        Implements IRealObject

        ''' <summary>
        ''' Public parameterless constructor, which COM clients can use through the ProgId. The
        ''' wrapper starts with a new empty list.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me._realList = New List(Of String)
        End Sub

        ''' <summary>
        ''' Wraps the given list without copying it. Because List(Of String) is a reference type,
        ''' Add and Remove through this wrapper change the caller's list.
        ''' </summary>
        Public Sub New(ByVal realList As List(Of String))
            MyBase.New()
            Me._realList = realList
        End Sub


#Region "Implementation IRealObject"

        Private _realList As List(Of String)

        <ComVisible(False)> _
        Private Function IRealObject_GetRealObject() As Object Implements IRealObject.GetRealObject
            ' Returns the wrapped list itself, boxed as Object for IRealObject callers.
            Return _realList
        End Function
        <ComVisible(False)> _
        Public ReadOnly Property GetRealObject() As List(Of String)
            Get
                Return (_realList)
            End Get
        End Property
#End Region

#Region "MyVBList"
        ''' <summary>
        ''' The COM GetEnumerator and the explicit IEnumerable implementation both go through
        ''' GetEnumerator1, so COM and .NET enumeration walk the same list in the same order.
        ''' </summary>
        Public Function GetEnumerator() As System.Collections.IEnumerator Implements OLSysIInterop70._StringList.GetEnumerator
            Return GetEnumerator1()
        End Function


        Public Function GetEnumerator1() As System.Collections.IEnumerator
            Return _realList.GetEnumerator
        End Function

        Private Function IEnumerable_GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return GetEnumerator1()
        End Function

        Public ReadOnly Property Item(ByVal index As Integer) As String Implements OLSysIInterop70._StringList.Item
            Get
                ' The COM index is 1-based: Item(1) reads element 0. An index of 0, or one above
                ' Count, makes List.Item throw ArgumentOutOfRangeException.
                Return (_realList.Item(index - 1))
            End Get
        End Property

        Public Function Count() As Integer Implements OLSysIInterop70._StringList.Count
            Return (_realList.Count)
        End Function

        ''' <summary>
        ''' The value goes through HandleString and is appended at the end. Duplicates and repeated
        ''' values are kept.
        ''' </summary>
        Public Sub Add(ByVal value As String) Implements OLSysIInterop70._StringList.Add
            COMInteropHelper.HandleString(value)
            _realList.Add(value)
        End Sub
        Public Sub Remove(ByVal index As Integer) Implements OLSysIInterop70._StringList.Remove
            ' Also 1-based: Remove(1) removes element 0, and the later items move down one place,
            ' so their indices drop by one.
            _realList.RemoveAt(index - 1)
        End Sub

        Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object Implements OLSysIInterop70._StringList.vntUniversal70
            ' Unlike the other wrappers in this file, no error is raised: every function number
            ' returns Nothing and rvntParams is not read.
            Return Nothing
        End Function
#End Region
    End Class
End Namespace
