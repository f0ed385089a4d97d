Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.OfficeLine.Security
Imports Renlarex.OfficeLine.Interop
Namespace Interop80

    ''' <summary>
    ''' COM-visible wrapper around the suite's SecRules collection. It keeps no rules of its own:
    ''' count, lookup, enumeration, append and delete all go to the real collection held in
    ''' _realCollection, so .NET code holding the real object sees the same contents.
    ''' </summary>
    <ProgId("OLSysIInterop80.SecRules")>
    <Guid("a8fd4a85-2b0c-4dfc-a25e-b3828ccb8181")> _
    <ComDefaultInterface(GetType(OLSysIInterop80._SecRules))> _
    <ClassInterface(ClassInterfaceType.None)> _
    Public Class SecRules
        Inherits VBCustomCollection(Of SecRule, Global.Renlarex.OfficeLine.Security.SecRule)
        Implements OLSysIInterop80.SecRules

        Private _realCollection As Global.Renlarex.OfficeLine.Security.SecRules

#Region " Constructor "

        ''' <summary>
        ''' Friend and parameterized, so COM clients cannot create this class by its ProgId; an
        ''' instance only exists around a real collection passed in by .NET code. Nothing is not
        ''' checked here and only fails on first use, with NullReferenceException.
        ''' </summary>
        Friend Sub New(realCollection As Global.Renlarex.OfficeLine.Security.SecRules)
            MyBase.New(True)
            _realCollection = realCollection
        End Sub

#End Region

#Region " Datenbank-Zugriff "

        ''' <summary>
        '''   Liefert das reale Objekt. 
        '''   Access by code only; Not for COM Interop
        ''' </summary>
        ''' <value>Given <see cref="Global.Renlarex.OfficeLine.Security.SecRules"/> Object.</value>
        <ComVisible(False)>
        Public ReadOnly Property GetRealObject() As Global.Renlarex.OfficeLine.Security.SecRules
            Get
                Return _realCollection
            End Get
        End Property

#End Region

#Region " Eigenschaftswerte "

#End Region

#Region " Unterobjekte "

#End Region

#Region " überschreibbare Methoden "

#Region " Enumerator "

        ''' <summary>
        '''   Internal Item Enumerator. 
        ''' </summary>
        ''' <remarks>Not for COM Interop.</remarks>
        Protected Overrides ReadOnly Property DoGetRealEnumerator() As System.Collections.IEnumerator
            Get
                ' For Each from COM walks the real collection directly; the wrapper holds no list
                ' of its own.
                Return _realCollection.GetEnumerator()
            End Get
        End Property

#End Region

#Region " Item "

        ''' <summary>
        '''   Internal Key Item Getter. !ACHTUNG! 1. Character in key is 1 and no 0.
        ''' </summary>
        ''' <param name="key">Given Key.</param>
        ''' <value>Given <see cref="Global.Renlarex.OfficeLine.Security.SecRule"/> Object.</value>
        ''' <returns>Item by given key (min 1).</returns>
        ''' <remarks>Not for COM Interop.</remarks>
        Protected Overrides ReadOnly Property DoGetRealItem(ByVal key As String) As Global.Renlarex.OfficeLine.Security.SecRule
            Get
                ' Every string arriving from COM passes through COMInteropHelper.HandleString
                ' before it reaches the real object; keep this call for any new string parameter.
                COMInteropHelper.HandleString(key)
                Return _realCollection(key)
            End Get
        End Property

        ''' <summary>
        '''   Internal Item Getter.
        ''' </summary>
        ''' <param name="index">Given Index.</param>
        ''' <value>Given <see cref="Global.Renlarex.OfficeLine.Security.SecRule"/> Object.</value>
        ''' <returns>Item indexed by given index (min 0).</returns>
        ''' <remarks>Not for COM Interop.</remarks>
        Protected Overrides ReadOnly Property DoGetRealItem(ByVal index As Integer) As Global.Renlarex.OfficeLine.Security.SecRule
            Get
                ' The index is passed to the real collection without adjustment.
                Return _realCollection(index)
            End Get
        End Property

#End Region

#End Region

#Region " Eigene Methoden "

        ''' <summary>
        ''' A single method serves both the COM interface and IEnumerable, so For Each behaves the
        ''' same from .NET and COM. Shadows replaces the base member of the same name, but the work
        ''' is still done by the base version.
        ''' </summary>
        Public Shadows Function GetEnumerator() As System.Collections.IEnumerator Implements OLSysIInterop80._SecRules.GetEnumerator, IEnumerable.GetEnumerator
            Return MyBase.GetEnumerator()
        End Function

        Public Function bAppend(oRule As OLSysIInterop80.SecRule) As Boolean Implements OLSysIInterop80.SecRules.bAppend
            ' The argument must be a SecRule wrapper from this namespace. Any other COM object
            ' makes DirectCast throw InvalidCastException, and Nothing makes the GetRealObject
            ' call throw NullReferenceException. The real rule is appended, not the wrapper.
            Dim realRule As Global.Renlarex.OfficeLine.Security.SecRule = DirectCast(oRule, SecRule).GetRealObject
            Return _realCollection.Append(realRule)
        End Function

        ''' <summary>
        ''' vntIndex is a COM Variant that holds either a position or a string key.
        ''' </summary>
        Public Function bDelete(vntIndex As Object) As Boolean Implements OLSysIInterop80.SecRules.bDelete
            ' A boxed 32-bit Integer or a VB6 Integer, which arrives as Short, takes this branch.
            ' Long or Double values fall through to the String test.
            If TypeOf vntIndex Is Integer OrElse TypeOf vntIndex Is Short Then
                ' COM positions are shifted down by one before the call, so a client passing 1
                ' deletes the element at real index 0.
                Return _realCollection.Delete(CInt(vntIndex) - 1)
            End If
            If TypeOf vntIndex Is String Then
                Dim sKey As String = CStr(vntIndex)
                COMInteropHelper.HandleString(sKey)
                Return _realCollection.Delete(CStr(vntIndex))
            End If
            ' Any other Variant type, including Nothing, deletes nothing and returns False instead
            ' of raising an error.
            Return False
        End Function

        ''' <summary>
        ''' The parameter is an Object so clients can pass a number or a key; the lookup itself is
        ''' left to the base class Item.
        ''' </summary>
        Public Shadows ReadOnly Property Item(index As Object) As OLSysIInterop80.SecRule Implements OLSysIInterop80.SecRules.Item
            Get
                Return MyBase.Item(index)
            End Get
        End Property

        Public Function lCount() As Integer Implements OLSysIInterop80.SecRules.lCount
            Return _realCollection.Count
        End Function

        ''' <summary>
        ''' Alias of Item for clients that call oItem by name; both give the same result for the
        ''' same argument.
        ''' </summary>
        Public ReadOnly Property oItem(index As Object) As OLSysIInterop80.SecRule Implements OLSysIInterop80.SecRules.oItem
            Get
                Return Item(index)
            End Get
        End Property

        ''' <summary>
        ''' No function number is handled. Every value reaches Case Else, and Err.Raise throws VB
        ''' error 5 (invalid procedure call or argument) with the number in the message, so the
        ''' Return below is never reached.
        ''' </summary>
        Public Function vntUniversal80(lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop80.SecRules.vntUniversal80
            Select Case lFunction
                Case Else
                    Err.Raise(5, "OLSysIInterop80.SecRules(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString() & "!")
            End Select
            Return Nothing
        End Function

#End Region

    End Class

    ''' <summary>
    ''' COM wrapper around one real SecUser. Properties read and write the real object directly, and
    ''' bUpdate hands over to its Update. It also implements IRealObject, so methods that take an
    ''' untyped Object, such as bSetDeputy, can unwrap it.
    ''' </summary>
    <ProgId("OLSysIInterop80.SecUser")>
    <Guid("06fe2579-d4fb-466a-b92c-0942661cbf92")> _
    <ComDefaultInterface(GetType(OLSysIInterop80._SecUser))> _
    <ClassInterface(ClassInterfaceType.None)> _
    Public Class SecUser
        Implements OLSysIInterop80.SecUser, IRealObject

        Private _realObject As Global.Renlarex.OfficeLine.Security.SecUser
        ''' <summary>
        ''' Wrapper for the user's groups, built on the first read of oGroups and then reused.
        ''' </summary>
        Private _externalGroups As SecGroups

#Region " Constructor "

        ''' <summary>
        ''' Friend, so COM cannot create a user by ProgId. The real user is not checked for Nothing.
        ''' </summary>
        Friend Sub New(realObject As Global.Renlarex.OfficeLine.Security.SecUser)
            _realObject = realObject
        End Sub


#End Region

#Region " Datenbank-Zugriff "

        ''' <summary>
        '''   Liefert das reale Objekt. 
        '''   Access by code only; Not for COM Interop
        ''' </summary>
        ''' <value>Given <see cref="Global.Renlarex.OfficeLine.Security.SecUser"/> Object.</value>
        <ComVisible(False)>
        Public ReadOnly Property GetRealObject() As Global.Renlarex.OfficeLine.Security.SecUser
            Get
                Return _realObject
            End Get
        End Property

#End Region

#Region " Konstruktoren/Destruktoren "

#End Region

#Region " Methoden "

        ''' <summary>
        '''   Bestimmt, ob ein User als Vertreter von einem anderen Agiert.
        ''' </summary>
        ''' <param name="oDeputeedUser">Vertretener Benutzer.</param>
        ''' <param name="nManId">nManId Questionable specifies the mandant.</param>
        ''' <param name="sAppID">sAppID Questionable specifies the application.</param>
        ''' <returns>Liefert True, wenn der Benutzer als Vertreter agieren kann (Am Codeaustausch beteiligt ist).</returns>
        Public Function bIsDeputyOf(oDeputeedUser As OLSysIInterop80.SecUser, ByVal nManId As Short, ByVal sAppID As String) As Boolean Implements OLSysIInterop80.SecUser.bIsDeputyOf
            COMInteropHelper.HandleString(sAppID)
            ' oDeputeedUser must be a SecUser wrapper from this namespace. Other objects make
            ' DirectCast throw InvalidCastException, and Nothing throws NullReferenceException on
            ' the GetRealObject call.
            Return _realObject.IsDeputyOf(DirectCast(oDeputeedUser, SecUser).GetRealObject(), nManId, sAppID)
        End Function

        Public Function bSetDBRights(nDBRights As OLSysIInterop80.SecDBRightsEnum) As Boolean Implements OLSysIInterop80.SecUser.bSetDBRights
            Return _realObject.SetDatabaseRights(nDBRights)
        End Function

        ''' <summary>
        '''   Setzt einen Vertreter für eine Aktion.
        ''' </summary>
        ''' <param name="oDeputy">Der Vertreter.</param>
        ''' <param name="nManId">nManID - Specifies the Mandant.</param>
        ''' <param name="sAppID">sAppID - Specifies the Application.</param>
        ''' <returns>Liefert True, wenn die Aktion erfolgreich ist.</returns>
        Public Function bSetDeputy(oDeputy As Object, ByVal nManId As Short, ByVal sAppID As String) As Boolean Implements OLSysIInterop80.SecUser.bSetDeputy
            COMInteropHelper.HandleString(sAppID)
            ' A Nothing deputy is passed on as it is, without unwrapping.
            If oDeputy Is Nothing Then
                Return _realObject.SetDeputy(oDeputy, nManId, sAppID)
            Else
                ' A non-Nothing deputy must implement IRealObject, as SecUser does. Any other
                ' object makes DirectCast throw InvalidCastException. Only the unwrapped real
                ' object reaches SetDeputy.
                Return _realObject.SetDeputy(DirectCast(oDeputy, IRealObject).GetRealObject(), nManId, sAppID)
            End If
        End Function

        ''' <summary>
        '''   Setzt den Status eines Vertreters für die betreffende Benutzungsart.
        ''' </summary>
        ''' <param name="nManId">nManID - Specifies the Mandant.</param>
        ''' <param name="sAppID">sAppID - Specifies the Application.</param>
        ''' <param name="lState">lState - Specifies the state.</param>
        ''' <returns>Liefert True, wenn die Operation erfolgreich ist.</returns>
        Public Function bSetDeputyState(ByVal nManId As Short, ByVal sAppID As String, lState As OLSysIInterop80.DeputyStateEnum) As Boolean Implements OLSysIInterop80.SecUser.bSetDeputyState
            COMInteropHelper.HandleString(sAppID)
            Return _realObject.SetDeputyState(nManId, sAppID, lState)
        End Function

        ''' <summary>
        '''   Aktualisiert die Informationen des Benutzers.
        ''' </summary>
        ''' <returns>Liefert True, wenn die Aktion erfolgreich ist.</returns>
        Public Function bUpdate() As Boolean Implements OLSysIInterop80.SecUser.bUpdate
            Return _realObject.Update()
        End Function

        ''' <summary>
        '''   Liefert die Liste der Personen welche von einem Mitarbeiter vertreten werden.
        ''' </summary>
        ''' <param name="nManId">nManID - Specifies the Mandant.</param>
        ''' <param name="sAppID">sAppID - Specifies the Application.</param>
        ''' <returns>Liefert eine Aufzählung aller Personen welche von den betreffenden Benutzer vertreten werden.</returns>
        Public Function colDeputeed(ByVal nManId As Short, ByVal sAppID As String) As OLSysIInterop80.SecUserCollection Implements OLSysIInterop80.SecUser.colDeputeed
            COMInteropHelper.HandleString(sAppID)
            ' Each call creates a new SecUserCollection wrapper, so two calls return two distinct
            ' COM objects.
            Return New SecUserCollection(_realObject.GetDeputeedUsers(nManId, sAppID))
        End Function

        ''' <summary>
        '''   Liefert die Datenbankberechtigungen.
        ''' </summary>
        ''' <returns>Liefert die Datenbankberechtigungen des betreffenden Benutzers.</returns>
        Public Function nGetDBRights() As OLSysIInterop80.SecDBRightsEnum Implements OLSysIInterop80.SecUser.nGetDBRights
            Return _realObject.GetDatabaseRights()
        End Function

        ''' <summary>
        '''   Liest den Status eines Vertreters der genannten Aktion ein.
        ''' </summary>
        ''' <param name="nManId">nManID - Specifies the Mandant.</param>
        ''' <param name="sAppID">sAppID - Specifies the Application.</param>
        ''' <returns>Liefert state.</returns>
        Public Function nGetDeputyState(ByVal nManId As Short, ByVal sAppID As String) As OLSysIInterop80.DeputyStateEnum Implements OLSysIInterop80.SecUser.nGetDeputyState
            COMInteropHelper.HandleString(sAppID)
            Return _realObject.GetDeputyState(nManId, sAppID)
        End Function

        ''' <summary>
        '''   Liefert den Vertreter/Vertretergruppe für eine Aktion.
        ''' </summary>
        ''' <param name="nManId">nManID - Specifies the Mandant.</param>
        ''' <param name="sAppID">sAppID - Specifies the Application.</param>
        ''' <returns>Liefert den Vertreter.</returns>
        Public Function oGetDeputy(ByVal nManId As Short, ByVal sAppID As String) As Object Implements OLSysIInterop80.SecUser.oGetDeputy
            COMInteropHelper.HandleString(sAppID)
            ' GetDeputy returns Object. Its runtime type decides which wrapper comes back to COM.
            Dim oDeputy As Object = _realObject.GetDeputy(nManId, sAppID)
            Dim oUser = TryCast(oDeputy, Global.Renlarex.OfficeLine.Security.SecUser)
            ' The user test comes first, so a real SecUser comes back wrapped as SecUser.
            If oUser IsNot Nothing Then Return New SecUser(oUser)
            Dim oGroup = TryCast(oDeputy, Global.Renlarex.OfficeLine.Security.SecGroup)
            If oGroup IsNot Nothing Then Return New SecGroup(oGroup)
            ' Any other type, including Nothing, gives Nothing. COM callers have to check the
            ' result with Is Nothing and TypeOf before using it.
            Return Nothing
        End Function

        ''' <summary>
        '''   Setzt das Passwort für den SMTP-Zugriff mit dem Users.
        ''' </summary>
        ''' <param name="sPassword"></param>
        Public Sub SetSmtpAccess(ByVal sPassword As String) Implements OLSysIInterop80.SecUser.SetSmtpAccess
            COMInteropHelper.HandleString(sPassword)
            _realObject.SetSmtpAccess(sPassword)
        End Sub

#End Region

#Region " Eigenschaftswerte "

        ''' <summary>
        ''' Setters in this region hand the value straight to the real object; the wrapper keeps no
        ''' copy of any field.
        ''' </summary>
        Public Property bNTGroup() As Boolean Implements OLSysIInterop80.SecUser.bNTGroup
            Get
                Return _realObject.IsNTGroup
            End Get
            Set(value As Boolean)
                _realObject.IsNTGroup = value
            End Set
        End Property

        ''' <summary>
        '''   The collection of <see cref="SecGroup">Groups</see> now implemented Sets or observes the assignment of user to Groups.
        ''' </summary>
        ''' <value>Given <see cref="SecGroups"/>.</value>
        ''' <returns>Liefert eine Liste aller der <see cref="SecGroup">Gruppen</see>, in welcher der betreffende Benutzer enthalten ist.</returns>
        ''' <remarks>
        '''   <para>In an update Groups may be assigned Users.<code>aUserObject.Groups.Append(aGroupObject)</code></para>
        ''' </remarks>
        Public ReadOnly Property oGroups() As OLSysIInterop80.SecGroups Implements OLSysIInterop80.SecUser.oGroups
            Get
                ' When the real Groups is Nothing, the cached wrapper is dropped and Nothing is
                ' returned. A later non-Nothing Groups then gets a new wrapper.
                If _realObject.Groups Is Nothing Then
                    _externalGroups = Nothing
                Else

                    ' While Groups stays non-Nothing, the wrapper is built only once, so repeated
                    ' reads of oGroups return the same COM object.
                    If _externalGroups Is Nothing Then _externalGroups = New SecGroups(_realObject.Groups)
                End If
                Return _externalGroups
            End Get
        End Property

        ''' <summary>
        '''   Liefert den Innerhalb der Datenbank bekannten Namen des Benutzers.
        ''' </summary>
        ''' <value>Given Name.</value>
        ''' <returns>Innerhalb der Datenbank bekannten Namen des Benutzers.</returns>
        Public Property sDBName() As String Implements OLSysIInterop80.SecUser.sDBName
            Get
                Return _realObject.DatabaseUserName
            End Get
            Set(value As String)
                ' Same rule as for every incoming string: HandleString runs before the value
                ' reaches the real object.
                COMInteropHelper.HandleString(value)
                _realObject.DatabaseUserName = value
            End Set
        End Property

        ''' <summary>
        '''   Liefert den Namen des Mitarbeiters.
        ''' </summary>
        ''' <value>Gegebener Name.</value>
        ''' <returns>Namen des Mitarbeiters.</returns>
        Public Property sDisplayName() As String Implements OLSysIInterop80.SecUser.sDisplayName
            Get
                Return _realObject.DisplayName
            End Get
            Set(value As String)
                COMInteropHelper.HandleString(value)
                _realObject.DisplayName = value
            End Set
        End Property

        ''' <summary>
        '''   Liefert den Aufgabenbereich des Mitarbeiters.
        ''' </summary>
        ''' <value>Gegebener Aufgabenbereich.</value>
        ''' <returns>Aufgabenbereich des Mitarbeiters.</returns>
        Public Property sDescription() As String Implements OLSysIInterop80.SecUser.sDescription
            Get
                Return _realObject.Description
            End Get
            Set(value As String)
                COMInteropHelper.HandleString(value)
                _realObject.Description = value
            End Set
        End Property

        ''' <summary>
        '''   Liefert die E-Mail Adresse des Mitarbeiters.
        ''' </summary>
        ''' <value>Gegebene E-Mail Adresse.</value>
        ''' <returns>E-Mail Adresse des Mitarbeiters.</returns>
        Public Property sEmail() As String Implements OLSysIInterop80.SecUser.sEmail
            Get
                Return _realObject.Email
            End Get
            Set(value As String)
                COMInteropHelper.HandleString(value)
                _realObject.Email = value
            End Set
        End Property

        ''' <summary>
        '''   Liefert den SagePassport des Mitarbeiters.
        ''' </summary>
        ''' <value>Gegebener SagePassport.</value>
        ''' <returns>SagePassport des Mitarbeiters.</returns>
        Public Property sSagePassport() As String Implements OLSysIInterop80.SecUser.sSagePassport
            Get
                Return _realObject.SagePassport
            End Get
            Set(value As String)
                COMInteropHelper.HandleString(value)
                _realObject.SagePassport = value
            End Set
        End Property

        ''' <summary>
        '''   Liefert den Benutzernamen.
        ''' </summary>
        ''' <value>Given Name.</value>
        ''' <returns>Benutzernamen.</returns>
        Public Property sName() As String Implements OLSysIInterop80.SecUser.sName
            Get
                Return _realObject.Name
            End Get
            Set(value As String)
                COMInteropHelper.HandleString(value)
                _realObject.Name = value
            End Set
        End Property

        ''' <summary>
        '''   Liefert den Smtp Benutzer des Mitarbeiters.
        ''' </summary>
        ''' <value>SMTP Benutzer.</value>
        ''' <returns>Liefert den Smtp Benutzer des Mitarbeiters.</returns>
        Public Property sSmtpUser As String Implements OLSysIInterop80.SecUser.sSmtpUser
            Get
                Return _realObject.SmtpUser
            End Get
            Set(value As String)
                COMInteropHelper.HandleString(value)
                _realObject.SmtpUser = value
            End Set
        End Property


        ''' <summary>
        '''   PasswordPolicy tells whether the Password of a User is aligned to the policy. Default is False.
        ''' </summary>
        ''' <returns>True if password has to be aligned with policy False otherwise.</returns>
        Public Property bUsePasswordPolicy() As Boolean Implements OLSysIInterop80.SecUser.bUsePasswordPolicy
            Get
                Return _realObject.UsePasswordPolicy
            End Get
            Set(value As Boolean)
                _realObject.UsePasswordPolicy = value
            End Set
        End Property

        ''' <summary>
        '''   Liefert ob die betreffenden Anwendungseigenschaften stetig gespeichert werden.
        ''' </summary>
        ''' <returns>Liefert True, wenn die betreffenden Anwendungseigenschaften stetig gespeichert werden.</returns>
        Public ReadOnly Property bAreAppPropertiesStored() As Boolean Implements OLSysIInterop80.SecUser.bAreAppPropertiesStored
            Get
                Return _realObject.AreAppPropertiesStored
            End Get
        End Property

#End Region

#Region " Unterobjekte "

#End Region

#Region " überschreibbare Methoden "

#Region " IRealObject "

        ''' <summary>
        '''   Creates a refernece to real object of visual basic world.
        ''' </summary>
        ''' <returns>Given <see cref="Global.Renlarex.OfficeLine.Security.SecUser"/> object.</returns>
        <ComVisible(False)>
        Function GetRealObject1() As Object Implements IRealObject.GetRealObject
            ' Returns the same real user as GetRealObject, typed as Object for IRealObject.
            ' ComVisible(False) keeps it off the COM interface.
            Return _realObject
        End Function

#End Region

#End Region

        Public Function vntUniversal80(nFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop80.SecUser.vntUniversal80
            Select Case nFunction
                Case Else
                    ' Every function number raises VB error 5; the Return below is never reached.
                    Err.Raise(5, "OLSysIInterop80.SecUser(vntUniversal)", "Nicht unterstützte Funktion " & nFunction.ToString() & "!")
            End Select
            Return Nothing
        End Function

    End Class

    ''' <summary>
    ''' COM wrapper for a plain list of users, such as the one returned by colDeputeed. Unlike
    ''' SecUsers it derives from VBCollectionBase, offers no append or delete, and exposes the real
    ''' collection as an IList.
    ''' </summary>
    <ProgId("OLSysIInterop80.SecUserCollection")>
    <Guid("23d79e66-0104-4620-8f07-9fdf238727bf")> _
    <ComDefaultInterface(GetType(OLSysIInterop80._SecUserCollection))> _
    <ClassInterface(ClassInterfaceType.None)> _
    Public Class SecUserCollection
        Inherits VBCollectionBase(Of SecUser, Global.Renlarex.OfficeLine.Security.SecUser)
        Implements OLSysIInterop80.SecUserCollection

        Private _realCollection As Global.Renlarex.OfficeLine.Security.SecUserCollection

#Region " Constructor "

        Friend Sub New(realCollection As Global.Renlarex.OfficeLine.Security.SecUserCollection)
            _realCollection = realCollection
        End Sub

#End Region

#Region " Datenbank-Zugriff "

        ''' <summary>
        '''   Liefert das reale Objekt. 
        '''   Access by code only; Not for COM Interop
        ''' </summary>
        ''' <value>Given <see cref="Global.Renlarex.OfficeLine.Security.SecUserCollection"/> Object.</value>
        <ComVisible(False)>
        Public ReadOnly Property GetRealObject() As Global.Renlarex.OfficeLine.Security.SecUserCollection
            Get
                Return _realCollection
            End Get
        End Property

#End Region

#Region " Überschreibbare Methoden "

#Region " Enumerator "

        ''' <summary>
        '''   Internal Item Enumerator.
        ''' </summary>
        ''' <remarks>Not for COM Interop.</remarks>
        Protected Overrides ReadOnly Property GetRealEnumerator() As System.Collections.IEnumerator
            Get
                Return _realCollection.GetEnumerator()
            End Get
        End Property

#End Region

#Region " Item "

        ''' <summary>
        '''   Internal Item Getter.
        ''' </summary>
        ''' <param name="key">Given Key.</param>
        ''' <value>Given <see cref="Global.Renlarex.OfficeLine.Security.SecUser"/> Object.</value>
        ''' <returns>Item by given Number (min 1).</returns>
        ''' <remarks>Not for COM Interop.</remarks>
        Protected Overrides ReadOnly Property GetRealItem(ByVal key As String) As Global.Renlarex.OfficeLine.Security.SecUser
            Get
                COMInteropHelper.HandleString(key)
                ' The key is converted with CInt, so only numeric text works. "3" reads the third
                ' user, as 3 does, "2.5" rounds to 2, and non-numeric text throws
                ' InvalidCastException.
                Return _realCollection(CInt(key) - 1)
            End Get
        End Property

#End Region

#Region " List "

        ''' <summary>
        '''   Internal List.
        ''' </summary>
        ''' <value>Given <see cref="Global.Renlarex.OfficeLine.Security.SecUser"/> Object.</value>
        ''' <remarks>Not for COM Interop.</remarks>
        Protected Overrides ReadOnly Property GetRealList() As IList(Of Global.Renlarex.OfficeLine.Security.SecUser)
            Get
                ' The real collection itself is returned as the IList, so the base class reads the
                ' live list and not a copy.
                Return _realCollection
            End Get
        End Property

#End Region

#End Region

#Region " Eigene Methoden "

        Public Shadows Function GetEnumerator() As System.Collections.IEnumerator Implements IEnumerable.GetEnumerator, OLSysIInterop80._SecUserCollection.GetEnumerator
            Return MyBase.GetEnumerator()
        End Function

        Public Shadows ReadOnly Property Item(index As Object) As OLSysIInterop80.SecUser Implements OLSysIInterop80.SecUserCollection.Item
            Get
                Return MyBase.Item(index)
            End Get
        End Property

        Public Function Count() As Integer Implements OLSysIInterop80.SecUserCollection.Count
            Return _realCollection.Count
        End Function

        Public Function vntUniversal80(lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop80.SecUserCollection.vntUniversal80
            Select Case lFunction
                Case Else
                    ' Every function number raises VB error 5.
                    Err.Raise(5, "OLSysIInterop80.SecUserCollection(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString() & "!")
            End Select
            Return Nothing
        End Function

#End Region

    End Class

    ''' <summary>
    ''' COM wrapper around the suite's SecUsers collection. Users are created from names with
    ''' oAppend and removed by position or key with bDelete; all data stays in the real collection.
    ''' </summary>
    <ProgId("OLSysIInterop80.SecUsers")>
    <Guid("35f7d680-7805-4641-8a5e-74283fa5078e")> _
    <ComDefaultInterface(GetType(OLSysIInterop80._SecUsers))> _
    <ClassInterface(ClassInterfaceType.None)> _
    Public Class SecUsers
        Inherits VBCustomCollection(Of SecUser, Global.Renlarex.OfficeLine.Security.SecUser)
        Implements OLSysIInterop80.SecUsers

        Private _realCollection As Global.Renlarex.OfficeLine.Security.SecUsers

#Region " Constructor "

        Friend Sub New(realCollection As Global.Renlarex.OfficeLine.Security.SecUsers)
            MyBase.New(True)
            _realCollection = realCollection
        End Sub

#End Region

#Region " Datenbank-Zugriff "

        ''' <summary>
        '''   Liefert das reale Objekt. 
        '''   Access by code only; Not for COM Interop
        ''' </summary>
        ''' <value>Given <see cref="Global.Renlarex.OfficeLine.Security.SecUsers"/> Object.</value>
        <ComVisible(False)>
        Public ReadOnly Property GetRealObject() As Global.Renlarex.OfficeLine.Security.SecUsers
            Get
                Return _realCollection
            End Get
        End Property

#End Region

#Region " Eigenschaftswerte "

#End Region

#Region " Unterobjekte "

#End Region

#Region " Überschreibbare Methoden "

#Region " Enumerator "

        ''' <summary>
        '''   Internal Item Enumerator. 
        ''' </summary>
        ''' <remarks>Not for COM Interop.</remarks>
        Protected Overrides ReadOnly Property DoGetRealEnumerator() As System.Collections.IEnumerator
            Get
                Return _realCollection.GetEnumerator()
            End Get
        End Property

#End Region

#Region " Item "

        ''' <summary>
        '''   Internal Key Item Getter. !ACHTUNG! 1. Character in key is 1 and no 0.
        ''' </summary>
        ''' <param name="key">Given Key.</param>
        ''' <value>Given <see cref="Global.Renlarex.OfficeLine.Security.SecUser"/> Object.</value>
        ''' <returns>Item by given key (min 1).</returns>
        ''' <remarks>Not for COM Interop.</remarks>
        Protected Overrides ReadOnly Property DoGetRealItem(ByVal key As String) As Global.Renlarex.OfficeLine.Security.SecUser
            Get
                COMInteropHelper.HandleString(key)
                ' Keyed lookup uses TryGetItem on the real collection, while SecRules uses the
                ' indexer. The result is returned as it is.
                Return _realCollection.TryGetItem(key)
            End Get
        End Property

        ''' <summary>
        '''   Internal Item Getter.
        ''' </summary>
        ''' <param name="index">Given Index.</param>
        ''' <value>Given <see cref="Global.Renlarex.OfficeLine.Security.SecUser"/> Object.</value>
        ''' <returns>Item indexed by given index (min 0).</returns>
        ''' <remarks>Not for COM Interop.</remarks>
        Protected Overrides ReadOnly Property DoGetRealItem(ByVal index As Integer) As Global.Renlarex.OfficeLine.Security.SecUser
            Get
                ' The index is passed to the real collection without adjustment.
                Return _realCollection(index)
            End Get
        End Property

#End Region

        Public Shadows Function GetEnumerator() As System.Collections.IEnumerator Implements IEnumerable.GetEnumerator, OLSysIInterop80._SecUsers.GetEnumerator
            Return MyBase.GetEnumerator()
        End Function

#Region " oAppend "

        ''' <summary>
        '''   Fügt einer Collection ein weiteres Element hinzu.
        ''' </summary>
        ''' <param name="sUser">gegebener Benutzername.</param>
        ''' <param name="sDisplayName">Display name.</param>
        ''' <param name="sDescription">Description.</param>
        ''' <param name="sEmail">Email address.</param>
        ''' <param name="sSagePassport">SagePassport.</param>
        ''' <param name="bUsePasswordPolicy">True if used password is to be aligned to policy.</param>
        ''' <returns>Appended new item.</returns>
        '''<example>
        '''   <autotest>
        '''     <setup>
        '''       <![CDATA[
        '''         dim bOk as boolean, oResult as Renlarex.OfficeLine.Security.SecUser
        '''           dim sName as string = "\ID" & Environment.TickCount
        '''         oResult = Users.oAppend(sName)
        '''       ]]>
        '''     </setup>
        '''     <assertion name="Name" operator="EqualString">
        '''       <actual><![CDATA[oResult.sName]]></actual>
        '''       <expected><![CDATA[sName]]></expected>
        '''     </assertion>
        '''     <cleanup>
        '''       <![CDATA[
        '''         bOk = Users.bDelete(sName)
        '''       ]]>
        '''     </cleanup>
        '''   </autotest>
        ''' </example>
        Public Function oAppend(sUser As String, Optional sDisplayName As String = "", Optional sDescription As String = "", Optional sEmail As String = "", Optional sSagePassport As String = "", Optional bUsePasswordPolicy As Boolean = False) As OLSysIInterop80.SecUser Implements OLSysIInterop80.SecUsers.oAppend
            ' Both the required name and every optional string, defaults included, go through
            ' HandleString before Append.
            COMInteropHelper.HandleString(sUser)
            COMInteropHelper.HandleString(sDisplayName)
            COMInteropHelper.HandleString(sDescription)
            COMInteropHelper.HandleString(sEmail)
            COMInteropHelper.HandleString(sSagePassport)
            Dim oUser As Global.Renlarex.OfficeLine.Security.SecUser = _realCollection.Append(sUser, sDisplayName, sDescription, sEmail, sSagePassport, bUsePasswordPolicy)
            ' When the real Append returns Nothing, COM gets Nothing instead of a wrapper around
            ' Nothing.
            If oUser Is Nothing Then Return Nothing
            Return New SecUser(oUser)
        End Function

#End Region

        ''' <summary>
        ''' Same rules as SecRules.bDelete. A boxed Integer or Short is a 1-based position (1 deletes real
        ''' index 0), a String is a key, and any other type returns False.
        ''' </summary>
        Public Function bDelete(vntIndex As Object) As Boolean Implements OLSysIInterop80.SecUsers.bDelete
            If TypeOf vntIndex Is Integer OrElse TypeOf vntIndex Is Short Then
                Return _realCollection.Delete(CInt(vntIndex) - 1)
            End If
            If TypeOf vntIndex Is String Then
                Dim sKey As String = CStr(vntIndex)
                COMInteropHelper.HandleString(sKey)
                Return _realCollection.Delete(CStr(vntIndex))
            End If
            Return False
        End Function

        Public Shadows ReadOnly Property Item(index As Object) As OLSysIInterop80.SecUser Implements OLSysIInterop80.SecUsers.Item
            Get
                Return MyBase.Item(index)
            End Get
        End Property

        Public Function lCount() As Integer Implements OLSysIInterop80.SecUsers.lCount
            Return _realCollection.Count
        End Function

        Public ReadOnly Property oItem(index As Object) As OLSysIInterop80.SecUser Implements OLSysIInterop80.SecUsers.oItem
            Get
                ' Alias of Item; both give the same result.
                Return Item(index)
            End Get
        End Property

        Public Function vntUniversal80(nFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop80.SecUsers.vntUniversal80
            Select Case nFunction
                Case Else
                    ' Every function number raises VB error 5.
                    Err.Raise(5, "OLSysIInterop80.SecUsers(vntUniversal)", "Nicht unterstützte Funktion " & nFunction.ToString() & "!")
            End Select
            Return Nothing
        End Function

#End Region

    End Class

End Namespace
