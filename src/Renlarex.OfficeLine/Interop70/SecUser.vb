' Exposes security data to COM callers: a user-history list, clients, form options, form
' permissions, groups, options and parameters, each wrapped in a class with a fixed GUID and
' ProgId. Every collection wrapper derives from VBCustomCollection and keeps the wrapped
' collection in _realCollection. It supplies the base class with an enumerator and two item
' lookups, one by string key and one by integer position. The public Item, oItem and GetEnumerator
' members route back through the base class. Append, delete, count and validation calls skip the
' base class and act on the wrapped collection directly, unwrapping COM arguments through
' GetRealObject where needed. SecGroup wraps a single group and builds its SecGroups and SecUsers
' wrappers only when they are first requested, and no vntUniversal70 method accepts any function
' code.
Imports System.Runtime.InteropServices
Imports Renlarex.OfficeLine.Data.Entities.Main
Imports Renlarex.OfficeLine.Interop
Imports Renlarex.OfficeLine.Security
Imports Renlarex.Core.Tools
Imports System.Linq
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.OfficeLine.Interop.SQLInteropModule
<Assembly: DevelopmentCodePage(DevelopmentCodePage.German)> 

Namespace Interop70

    ''' <summary>
    ''' Wraps a USysSecurityUserHistorySet for COM and presents each USysSecurityUserHistoryItem as
    ''' a HistoricalUser through the VBCustomCollection base. COM sees only count, item lookup and
    ''' enumeration; there is no append or delete here. Its constructor is Public, unlike the Friend
    ''' constructors of the security wrappers further down, so code outside this assembly can build
    ''' one.
    ''' </summary>
    <Guid("62e381f2-1fd6-409d-90d4-68d42ce9aa3a")> _
    <ProgId("OLSysIInterop70.HistUserCollection")> _
    <ComDefaultInterface(GetType(OLSysIInterop70._HistUserCollection))> _
    <ClassInterface(ClassInterfaceType.None)> _
    Public Class HistoricalUserCollection
        Inherits VBCustomCollection(Of HistoricalUser, Renlarex.OfficeLine.Data.Entities.Main.USysSecurityUserHistoryItem)
        Implements OLSysIInterop70.HistUserCollection


        '
        '= Private Variables.
        '
        Private _realCollection As Renlarex.OfficeLine.Data.Entities.Main.USysSecurityUserHistorySet


        '
        '= Constructors.
        '
        Public Sub New(ByVal realCollection As Renlarex.OfficeLine.Data.Entities.Main.USysSecurityUserHistorySet)
            MyBase.New(True)
            ' Every lookup, count and enumeration below reads through this field, and each of them
            ' casts it and then calls a member on it. A Nothing set therefore surfaces as a
            ' NullReferenceException at first use, not here.
            _realCollection = realCollection
        End Sub
        ''' <summary>
        ''' Hidden from COM; hands .NET code the wrapped set itself rather than this wrapper.
        ''' </summary>
        <ComVisible(False)> Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Data.Entities.Main.USysSecurityUserHistorySet
            Get
                Return _realCollection
            End Get
        End Property

        '
        '= Proteted methods that should get overridden from derived classes.
        '
        Protected Overrides ReadOnly Property DoGetRealEnumerator() As IEnumerator
            Get
                ' The set is viewed as a Collection(Of USysSecurityUserHistoryItem) for
                ' enumeration, positional lookup and counting. The same cast appears in all three
                ' places, so the set's type must stay convertible to that collection or each of
                ' them throws InvalidCastException at run time.
                Return (CType(_realCollection, System.Collections.ObjectModel.Collection(Of USysSecurityUserHistoryItem))).GetEnumerator
            End Get
        End Property


        Protected Overrides ReadOnly Property DoGetRealItem(ByVal key As String) As USysSecurityUserHistoryItem
            Get
                COMInteropHelper.HandleString(key)
                ' Looks up by user name, not by position. The first item whose UserName equals the
                ' key, ignoring case under the current culture, wins: with items "Admin" then
                ' "ADMIN", the key "admin" returns "Admin". When nothing matches, FirstOrDefault
                ' returns Nothing instead of throwing.
                Return _realCollection.FirstOrDefault(Function(x As USysSecurityUserHistoryItem) String.Compare(x.UserName, key, True) = 0)
            End Get
        End Property

        Protected Overrides ReadOnly Property DoGetRealItem(ByVal index As Integer) As USysSecurityUserHistoryItem
            Get
                ' Uses the Collection(Of T) indexer directly, so the index reaching this override
                ' is zero-based. An index outside 0 to Count - 1 throws
                ' ArgumentOutOfRangeException.
                Return (CType(_realCollection, System.Collections.ObjectModel.Collection(Of USysSecurityUserHistoryItem)))(index)
            End Get
        End Property


        ''' <summary>
        ''' Public alias for the base enumerator. GetEnumerator2 forwards here and GetEnumerator
        ''' also ends at MyBase.GetEnumerator, so COM and .NET callers walk the same sequence.
        ''' </summary>
        Public Function GetEnumerator1() As System.Collections.IEnumerator
            Return MyBase.GetEnumerator()
        End Function

        ''' <summary>
        ''' Private so it surfaces only through the COM interface it implements, not as a public
        ''' .NET member.
        ''' </summary>
        Private Function GetEnumerator2() As System.Collections.IEnumerator Implements OLSysIInterop70._HistUserCollection.GetEnumerator
            Return Me.GetEnumerator1()
        End Function

        ''' <summary>
        ''' The DoGetRealItem overrides are not called from this class itself; this property hands
        ''' the untyped index, a name or a number, to the base Item.
        ''' </summary>
        Public ReadOnly Property Item(ByVal index As Object) As HistoricalUser
            Get
                Return MyBase.Item(index)
            End Get
        End Property

        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return MyBase.GetEnumerator()
        End Function

        Public ReadOnly Property nCount() As Integer Implements OLSysIInterop70.HistUserCollection.nCount
            Get
                ' Counts the wrapped set on every call instead of keeping a cached number, so adds
                ' and removals made through the set show up at once.
                Return (CType(_realCollection, System.Collections.ObjectModel.Collection(Of USysSecurityUserHistoryItem))).Count()
            End Get
        End Property


        Public Function oItem(ByVal vntItem As Object) As OLSysIInterop70.HistUser Implements OLSysIInterop70.HistUserCollection.oItem
            ' Same lookup as Item, published under the COM interface's member name and returned
            ' typed as the HistUser interface.
            Return MyBase.Item(vntItem)
        End Function


        ''' <summary>
        ''' Extension hook taking a function code and a ByRef parameter array. No code is handled,
        ''' so every call reaches Case Else, and vntParams is never read or written.
        ''' </summary>
        Public Function vntUniversal70(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop70.HistUserCollection.vntUniversal70
            Select Case lFunction

            Case Else
                    ' Error number 5 is the standard VB "invalid procedure call or argument"
                    ' error; the German message names the rejected code, e.g. function 7 gives
                    ' "Nicht unterstützte Funktion 7!". Err.Raise throws, so the Return Nothing
                    ' below is never reached.
                    Err.Raise(5, "OLSysIInterop70.HistUserCollection(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
            End Select
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' Wraps the security layer's SecClients so COM code can list, look up, add and remove clients
    ''' and ask the wrapped collection whether a user or group holds a right. Append and delete act
    ''' on the wrapped collection directly, while reads go through the VBCustomCollection base.
    ''' </summary>
    <Guid("5dfb8355-ae03-4d3a-96ab-c3f5efcbaa4c")> _
    <ProgId("OLSysIInterop70.SecClients")> _
    <ComDefaultInterface(GetType(OLSysIInterop70._SecClients))> _
    <ClassInterface(ClassInterfaceType.None)> _
    Public Class SecClients
        Inherits VBCustomCollection(Of SecClient, Renlarex.OfficeLine.Security.SecClient)
        Implements OLSysIInterop70.SecClients

        '
        '= Private Variables.
        '
        Private _realCollection As Renlarex.OfficeLine.Security.SecClients


        '
        '= Constructors.
        '
        Friend Sub New(ByVal realCollection As Renlarex.OfficeLine.Security.SecClients)
            MyBase.New(True)
            ' The constructor is Friend, and with no public parameterless constructor COM callers
            ' receive instances from code in this assembly rather than create them.
            _realCollection = realCollection
        End Sub
        <ComVisible(False)> Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecClients
            Get
                Return _realCollection
            End Get
        End Property

        '
        '= Proteted methods that should get overridden from derived classes.
        '
        Protected Overrides ReadOnly Property DoGetRealEnumerator() As IEnumerator
            Get
                ' Enumerates the wrapped collection itself, so the base class sees items in the
                ' wrapped collection's own order.
                Return (_realCollection).GetEnumerator
            End Get
        End Property


        Protected Overrides ReadOnly Property DoGetRealItem(ByVal key As String) As Renlarex.OfficeLine.Security.SecClient
            Get
                ' Key lookup goes through TryGetItem, and its result is cast to SecClient. The key
                ' is passed on as given, without the HandleString call that the other wrappers in
                ' this file make first.
                Return CType(_realCollection.TryGetItem(key), Renlarex.OfficeLine.Security.SecClient)
            End Get
        End Property

        Protected Overrides ReadOnly Property DoGetRealItem(ByVal index As Integer) As Renlarex.OfficeLine.Security.SecClient
            Get
                ' Positional lookup uses the wrapped collection's own indexer with no adjustment
                ' in this wrapper, so that indexer's index base and range checks apply as they
                ' are.
                Return CType(_realCollection(index), Renlarex.OfficeLine.Security.SecClient)
            End Get
        End Property

        ''' <summary>
        ''' GetEnumerator1 and GetEnumerator2 below exist to satisfy the COM interface and
        ''' IEnumerable under their own names; both forward here, and this forwards to the base
        ''' enumerator.
        ''' </summary>
        Public Function GetEnumerator() As System.Collections.IEnumerator
            Return MyBase.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As System.Collections.IEnumerator Implements OLSysIInterop70._SecClients.GetEnumerator
            Return GetEnumerator()
        End Function

        Private Function GetEnumerator2() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        Public Function bAppend(ByVal oClient As OLSysIInterop70.SecClient) As Boolean Implements OLSysIInterop70.SecClients.bAppend
            ' The argument must be this assembly's SecClient wrapper. Another implementation of
            ' the interface makes the CType throw InvalidCastException, and Nothing leads to a
            ' NullReferenceException on GetRealObject.
            Dim client As Renlarex.OfficeLine.Security.SecClient = CType(oClient, SecClient).GetRealObject()
            ' The Boolean result comes straight from the wrapped Append; this wrapper adds no
            ' check of its own.
            Return _realCollection.Append(client)
        End Function



        Public Function bDelete(ByVal vntIndex As Object) As Boolean Implements OLSysIInterop70.SecClients.bDelete
            ' Only a boxed Int32, a Short (what a VB6 Integer arrives as) or a String is
            ' recognised. An Int64, a Double or Nothing falls through and returns False without
            ' deleting anything.
            If TypeOf (vntIndex) Is Int32 OrElse TypeOf (vntIndex) Is Int16 Then
                ' Worked example: bDelete(1) calls Delete(0), bDelete(3) calls Delete(2), and
                ' bDelete(0) passes -1 on to Delete unchanged. A boxed Short is converted to
                ' Integer by the CType before the subtraction.
                Return _realCollection.Delete(CType(vntIndex, Integer) - 1)
            ElseIf TypeOf (vntIndex) Is String Then
                COMInteropHelper.HandleString(CType(vntIndex, String))
                ' A string is treated as a key and passed on after HandleString, with no offset
                ' applied.
                Return _realCollection.Delete(CType(vntIndex, String))
            End If
            Return False
        End Function

        Public ReadOnly Property Item(ByVal index As Object) As OLSysIInterop70.SecClient
            Get
                ' Untyped index handed to the base class Item; oItem below is the COM-facing name
                ' for the same lookup.
                Return MyBase.Item(index)
            End Get
        End Property

        Public Function lCount() As Integer Implements OLSysIInterop70.SecClients.lCount
            ' Read from the wrapped collection on each call, not from the base class.
            Return _realCollection.Count()
        End Function

        Public Function nValidate(ByVal nManId As Short, ByVal nRight As OLSysIInterop70.SecRightsEnum, ByVal sUser As String) As OLSysIInterop70.SecClientEnum Implements OLSysIInterop70.SecClients.nValidate
            COMInteropHelper.HandleString(sUser)
            ' The rights check for a user is delegated to the wrapped collection. The mandant id,
            ' the right and the user name pass through unchanged, and the SecClientEnum result is
            ' returned as it comes.
            Return _realCollection.ValidateUser(nManId, nRight, sUser)
        End Function

        Public Function nValidateGroup(ByVal nManId As Short, ByVal nRight As OLSysIInterop70.SecRightsEnum, ByVal sGroup As String) As OLSysIInterop70.SecClientEnum Implements OLSysIInterop70.SecClients.nValidateGroup
            COMInteropHelper.HandleString(sGroup)
            ' Group counterpart of nValidate, with the same pass-through of arguments and result.
            Return _realCollection.ValidateGroup(nManId, nRight, sGroup)
        End Function

        Public ReadOnly Property oItem(ByVal index As Object) As OLSysIInterop70.SecClient Implements OLSysIInterop70.SecClients.oItem
            Get
                ' Routes through Item, so a change to Item's lookup reaches COM callers of oItem
                ' as well.
                Return Me.Item(index)
            End Get
        End Property


        ''' <summary>
        ''' Same dispatch stub as the other vntUniversal70 methods: no function code is handled, so
        ''' every call raises error 5, and rvntParams is left untouched.
        ''' </summary>
        Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object Implements OLSysIInterop70.SecClients.vntUniversal70
            Select Case lngFunction

            Case Else
                    ' Str puts a leading space before a non-negative number and LTrim strips it,
                    ' so code 7 appears as "7", the same text the history collection gets from
                    ' ToString.
                    Err.Raise(5, "OLSysIInterop70.SecClients(vntUniversal)", "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
            End Select
            Return Nothing
        End Function
    End Class


    ''' <summary>
    ''' COM wrapper for the security layer's SecFormOptions with the same shape as SecClients but
    ''' without the validation methods. It offers key and position lookups for the base class,
    ''' append of an unwrapped SecFormOption, delete by position or key, and a count.
    ''' </summary>
    <Guid("262215a6-7ad3-4ec3-9c07-d1e25a1e04b6")> _
    <ProgId("OLSysIInterop70.SecFormOptions")> _
    <ComDefaultInterface(GetType(OLSysIInterop70._SecFormOptions))> _
    <ClassInterface(ClassInterfaceType.None)> _
    Public Class SecFormOptions
        Inherits VBCustomCollection(Of SecFormOption, Renlarex.OfficeLine.Security.SecFormOption)
        Implements OLSysIInterop70.SecFormOptions

        '
        '= Private Variables.
        '
        Private _realCollection As Renlarex.OfficeLine.Security.SecFormOptions


        '
        '= Constructors.
        '
        Friend Sub New(ByVal realCollection As Renlarex.OfficeLine.Security.SecFormOptions)
            MyBase.New(True)
            _realCollection = realCollection
        End Sub
        ''' <summary>
        ''' Hidden from COM; exposes the wrapped collection to .NET code only.
        ''' </summary>
        <ComVisible(False)> Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecFormOptions
            Get
                Return _realCollection
            End Get
        End Property

        '
        '= Proteted methods that should get overridden from derived classes.
        '
        Protected Overrides ReadOnly Property DoGetRealEnumerator() As IEnumerator
            Get
                ' Enumeration order is the wrapped collection's order.
                Return (_realCollection).GetEnumerator
            End Get
        End Property


        Protected Overrides ReadOnly Property DoGetRealItem(ByVal key As String) As Renlarex.OfficeLine.Security.SecFormOption
            Get
                COMInteropHelper.HandleString(key)
                ' Returns whatever TryGetItem yields for the key, cast to SecFormOption. A plain
                ' CType of Nothing stays Nothing, so a missing key reaches the base class as
                ' Nothing instead of an exception here.
                Return CType(_realCollection.TryGetItem(key), Renlarex.OfficeLine.Security.SecFormOption)
            End Get
        End Property

        Protected Overrides ReadOnly Property DoGetRealItem(ByVal index As Integer) As Renlarex.OfficeLine.Security.SecFormOption
            Get
                ' Index passed through unchanged to the wrapped indexer.
                Return CType(_realCollection(index), Renlarex.OfficeLine.Security.SecFormOption)
            End Get
        End Property

        Public Function GetEnumerator() As System.Collections.IEnumerator
            Return MyBase.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As System.Collections.IEnumerator Implements OLSysIInterop70._SecFormOptions.GetEnumerator
            Return GetEnumerator()
        End Function

        Private Function GetEnumerator2() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        Public Function bAppend(ByVal oFormOption As OLSysIInterop70.SecFormOption) As Boolean Implements OLSysIInterop70.SecFormOptions.bAppend
            ' Only this assembly's SecFormOption wrapper can be unwrapped here; its GetRealObject
            ' supplies the object the wrapped Append receives.
            Dim secFormOption As Renlarex.OfficeLine.Security.SecFormOption = CType(oFormOption, SecFormOption).GetRealObject()
            Return _realCollection.Append(secFormOption)
        End Function


        Public Function bDelete(ByVal vntIndex As Object) As Boolean Implements OLSysIInterop70.SecFormOptions.bDelete
            ' Same rule as the other wrappers: only Int32, Int16 or String is accepted. Any other type
            ' returns False, and an integer is reduced by 1 before Delete.
            If TypeOf (vntIndex) Is Int32 OrElse TypeOf (vntIndex) Is Int16 Then
                ' For example, bDelete(2) calls Delete(1). The offset applies only on this branch,
                ' never to string keys.
                Return _realCollection.Delete(CType(vntIndex, Integer) - 1)
            ElseIf TypeOf (vntIndex) Is String Then
                COMInteropHelper.HandleString(CType(vntIndex, String))
                Return _realCollection.Delete(CType(vntIndex, String))
            End If
            Return False
        End Function

        Public ReadOnly Property Item(ByVal index As Object) As OLSysIInterop70.SecFormOption
            Get
                Return MyBase.Item(index)
            End Get
        End Property

        Public Function lCount() As Integer Implements OLSysIInterop70.SecFormOptions.lCount
            ' Counted on the wrapped collection each call.
            Return _realCollection.Count()
        End Function

        Public ReadOnly Property oItem(ByVal index As Object) As OLSysIInterop70.SecFormOption Implements OLSysIInterop70.SecFormOptions.oItem
            Get
                ' Routes through Item, so both members always return the same result for the same
                ' index.
                Return Me.Item(index)
            End Get
        End Property


        Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object Implements OLSysIInterop70.SecFormOptions.vntUniversal70
            Select Case lngFunction

            Case Else
                    ' Every function code ends here and raises error 5 naming SecFormOptions.
                    Err.Raise(5, "OLSysIInterop70.SecFormOptions(vntUniversal)", "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
            End Select
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' COM wrapper for SecFormPermissions, built the same way as SecFormOptions. The base class
    ''' enumerates and looks items up through the two DoGetRealItem overrides, while append, delete
    ''' and count act on the wrapped collection directly.
    ''' </summary>
    <Guid("68b79221-4e36-44c8-b284-c595f00e2f6c")> _
    <ProgId("OLSysIInterop70.SecFormPermissions")> _
    <ComDefaultInterface(GetType(OLSysIInterop70._SecFormPermissions))> _
    <ClassInterface(ClassInterfaceType.None)> _
    Public Class SecFormPermissions
        Inherits VBCustomCollection(Of SecFormPermission, Renlarex.OfficeLine.Security.SecFormPermission)
        Implements OLSysIInterop70.SecFormPermissions

        '
        '= Private Variables.
        '
        Private _realCollection As Renlarex.OfficeLine.Security.SecFormPermissions


        '
        '= Constructors.
        '
        Friend Sub New(ByVal realCollection As Renlarex.OfficeLine.Security.SecFormPermissions)
            MyBase.New(True)
            _realCollection = realCollection
        End Sub
        <ComVisible(False)> Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecFormPermissions
            Get
                Return _realCollection
            End Get
        End Property

        '
        '= Proteted methods that should get overridden from derived classes.
        '
        Protected Overrides ReadOnly Property DoGetRealEnumerator() As IEnumerator
            Get
                ' Enumeration order is the wrapped collection's order.
                Return (_realCollection).GetEnumerator
            End Get
        End Property


        Protected Overrides ReadOnly Property DoGetRealItem(ByVal key As String) As Renlarex.OfficeLine.Security.SecFormPermission
            Get
                COMInteropHelper.HandleString(key)
                ' A missing key comes back from TryGetItem and the CType as Nothing, not as an
                ' error raised in this wrapper.
                Return CType(_realCollection.TryGetItem(key), Renlarex.OfficeLine.Security.SecFormPermission)
            End Get
        End Property

        Protected Overrides ReadOnly Property DoGetRealItem(ByVal index As Integer) As Renlarex.OfficeLine.Security.SecFormPermission
            Get
                ' Index passed through unchanged to the wrapped indexer.
                Return CType(_realCollection(index), Renlarex.OfficeLine.Security.SecFormPermission)
            End Get
        End Property

        Public Function GetEnumerator() As System.Collections.IEnumerator
            Return MyBase.GetEnumerator()
        End Function

        ''' <summary>
        ''' The two private enumerator members here are declared in the reverse order of the other
        ''' wrappers but behave the same, both forwarding to GetEnumerator.
        ''' </summary>
        Private Function GetEnumerator2() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        Private Function GetEnumerator1() As System.Collections.IEnumerator Implements OLSysIInterop70._SecFormPermissions.GetEnumerator
            Return GetEnumerator()
        End Function

        Public Function bAppend(ByVal oFormPermission As OLSysIInterop70.SecFormPermission) As Boolean Implements OLSysIInterop70.SecFormPermissions.bAppend
            ' The CType requires this assembly's SecFormPermission wrapper; an argument from
            ' elsewhere fails with InvalidCastException before Append runs.
            Dim secFormPermission As Renlarex.OfficeLine.Security.SecFormPermission = CType(oFormPermission, SecFormPermission).GetRealObject()
            Return _realCollection.Append(secFormPermission)
        End Function


        Public Function bDelete(ByVal vntIndex As Object) As Boolean Implements OLSysIInterop70.SecFormPermissions.bDelete
            ' Only Int32, Int16 or String is accepted. Any other type returns False, and an integer is
            ' reduced by 1 before Delete.
            If TypeOf (vntIndex) Is Int32 OrElse TypeOf (vntIndex) Is Int16 Then
                ' For example, bDelete(1) calls Delete(0); a string key skips the offset.
                Return _realCollection.Delete(CType(vntIndex, Integer) - 1)
            ElseIf TypeOf (vntIndex) Is String Then
                COMInteropHelper.HandleString(CType(vntIndex, String))
                Return _realCollection.Delete(CType(vntIndex, String))
            End If
            Return False
        End Function

        Public ReadOnly Property Item(ByVal index As Object) As OLSysIInterop70.SecFormPermission
            Get
                Return MyBase.Item(index)
            End Get
        End Property

        Public Function lCount() As Integer Implements OLSysIInterop70.SecFormPermissions.lCount
            ' Counted on the wrapped collection each call.
            Return _realCollection.Count()
        End Function

        Public ReadOnly Property oItem(ByVal index As Object) As OLSysIInterop70.SecFormPermission Implements OLSysIInterop70.SecFormPermissions.oItem
            Get
                Return Me.Item(index)
            End Get
        End Property

        ''' <summary>
        ''' No function code is handled; every call raises error 5 naming SecFormPermissions.
        ''' </summary>
        Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object Implements OLSysIInterop70.SecFormPermissions.vntUniversal70
            Select Case lngFunction

            Case Else
                    Err.Raise(5, "OLSysIInterop70.SecFormPermissions(vntUniversal)", "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
            End Select
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' Wraps one security group rather than a collection. It forwards the name and the
    ''' group-membership check to the wrapped group. It hands out collection wrappers for the
    ''' group's member groups and users, creating each one only when first asked and keeping it in a
    ''' field. It implements IRealObject, so code that knows only that interface can still reach the
    ''' wrapped group.
    ''' </summary>
    <Guid("9dfd3b17-2a60-4f86-886b-92146ba1b6a2")> _
    <ProgId("OLSysIInterop70.SecGroup")> _
    <ComDefaultInterface(GetType(OLSysIInterop70._SecGroup))> _
    <ClassInterface(ClassInterfaceType.None)> _
    Public Class SecGroup
        Implements OLSysIInterop70.SecGroup, IRealObject

        '
        '= Private Variables.
        '
        Private _realObject As Renlarex.OfficeLine.Security.SecGroup
        ''' <summary>
        ''' Cached wrapper for the wrapped group's Groups. oGroups fills it on first use and resets
        ''' it to Nothing whenever the wrapped Groups is Nothing.
        ''' </summary>
        Private _externalGroups As SecGroups
        ''' <summary>
        ''' Cached wrapper for the wrapped group's Users, managed by oUsers under the same rules as
        ''' _externalGroups.
        ''' </summary>
        Private _externalUsers As SecUsers

        '
        '= Constructors.
        '
        Friend Sub New(ByVal realObject As Renlarex.OfficeLine.Security.SecGroup)
            ' Every member below dereferences the wrapped group, so it must not be Nothing.
            _realObject = realObject
        End Sub
        <ComVisible(False)> Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecGroup
            Get
                Return _realObject
            End Get
        End Property

        Public Function bGroupIsGroupMember(ByVal sGroup As String) As Boolean Implements OLSysIInterop70.SecGroup.bGroupIsGroupMember
            COMInteropHelper.HandleString(sGroup)
            ' Asks the wrapped group whether the named group is a member, after passing the name
            ' through HandleString.
            Return _realObject.IsGroupMemberInGroup(sGroup)
        End Function


        Public ReadOnly Property oGroups() As OLSysIInterop70.SecGroups Implements OLSysIInterop70.SecGroup.oGroups
            Get
                ' A Nothing Groups clears the cache, so a later non-Nothing Groups gets a freshly
                ' built wrapper.
                If _realObject.Groups Is Nothing Then
                    _externalGroups = Nothing
                    Return Nothing
                End If
                ' Reusing the cached wrapper gives COM callers the same object on each read, so
                ' two reads of oGroups are equal by reference. The cache is not compared with the
                ' current Groups, so if the wrapped group later returns a different non-Nothing
                ' collection, the cached wrapper still wraps the first one.
                If _externalGroups Is Nothing Then
                    _externalGroups = New SecGroups(_realObject.Groups)
                End If
                Return _externalGroups
            End Get
        End Property

        Public ReadOnly Property oUsers() As OLSysIInterop70.SecUsers Implements OLSysIInterop70.SecGroup.oUsers
            Get
                ' Same rule as oGroups: a Nothing Users clears the cached wrapper and returns
                ' Nothing.
                If _realObject.Users Is Nothing Then
                    _externalUsers = Nothing
                    Return Nothing
                End If
                ' The wrapper is built once and reused; like oGroups, it keeps the Users
                ' collection it was first built from.
                If _externalUsers Is Nothing Then
                    _externalUsers = New SecUsers(_realObject.Users)
                End If
                Return _externalUsers
            End Get
        End Property

        Public Property sName() As String Implements OLSysIInterop70.SecGroup.sName
            Get
                Return _realObject.Name
            End Get
            Set(ByVal value As String)
                ' The setter runs the value through HandleString before writing Name, while the
                ' getter returns Name unchanged.
                COMInteropHelper.HandleString(value)
                _realObject.Name = value
            End Set
        End Property

        ''' <summary>
        ''' Hidden from COM; the Object-typed IRealObject counterpart of GetRealObject, returning
        ''' the same wrapped group.
        ''' </summary>
        <ComVisible(False)> _
        Public Function GetRealObject1() As Object Implements Renlarex.OfficeLine.Shared.IRealObject.GetRealObject
            Return _realObject
        End Function

        Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object Implements OLSysIInterop70.SecGroup.vntUniversal70
            Select Case lngFunction

            Case Else
                    ' Every function code raises error 5 naming SecGroup; rvntParams is never
                    ' used.
                    Err.Raise(5, "OLSysIInterop70.SecGroup(vntUniversal)", "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
            End Select
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' COM wrapper for a collection of groups. It differs from the other collection wrappers in how
    ''' items are added: oAppend takes a group name, lets the wrapped collection create the group
    ''' and returns a new SecGroup wrapper for it.
    ''' </summary>
    <Guid("cbb1c134-e55b-40bf-8bfd-e9558890b2af")> _
    <ProgId("OLSysIInterop70.SecGroups")> _
    <ComDefaultInterface(GetType(OLSysIInterop70._SecGroups))> _
    <ClassInterface(ClassInterfaceType.None)> _
    Public Class SecGroups
        Inherits VBCustomCollection(Of SecGroup, Renlarex.OfficeLine.Security.SecGroup)
        Implements OLSysIInterop70.SecGroups

        '
        '= Private Variables.
        '
        Private _realCollection As Renlarex.OfficeLine.Security.SecGroups


        '
        '= Constructors.
        '
        Friend Sub New(ByVal realCollection As Renlarex.OfficeLine.Security.SecGroups)
            MyBase.New(True)
            _realCollection = realCollection
        End Sub
        <ComVisible(False)> Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecGroups
            Get
                Return _realCollection
            End Get
        End Property

        '
        '= Proteted methods that should get overridden from derived classes.
        '
        Protected Overrides ReadOnly Property DoGetRealEnumerator() As IEnumerator
            Get
                ' Enumeration order is the wrapped collection's order.
                Return (_realCollection).GetEnumerator
            End Get
        End Property


        Protected Overrides ReadOnly Property DoGetRealItem(ByVal key As String) As Renlarex.OfficeLine.Security.SecGroup
            Get
                COMInteropHelper.HandleString(key)
                ' A missing key yields Nothing through TryGetItem and the CType.
                Return CType(_realCollection.TryGetItem(key), Renlarex.OfficeLine.Security.SecGroup)
            End Get
        End Property

        Protected Overrides ReadOnly Property DoGetRealItem(ByVal index As Integer) As Renlarex.OfficeLine.Security.SecGroup
            Get
                Return CType(_realCollection(index), Renlarex.OfficeLine.Security.SecGroup)
            End Get
        End Property

        Public Function GetEnumerator() As System.Collections.IEnumerator
            Return MyBase.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As System.Collections.IEnumerator Implements OLSysIInterop70._SecGroups.GetEnumerator
            Return GetEnumerator()
        End Function

        Private Function GetEnumerator2() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        Public Function oAppend(ByVal sGroup As String) As OLSysIInterop70.SecGroup Implements OLSysIInterop70.SecGroups.oAppend
            COMInteropHelper.HandleString(sGroup)
            ' The wrapped collection builds the group from the name alone; no existing group
            ' object is passed in.
            Dim newGroup As Renlarex.OfficeLine.Security.SecGroup = _realCollection.Append(sGroup)
            ' A Nothing result from Append is passed back as Nothing instead of being wrapped.
            If newGroup Is Nothing Then Return Nothing
            ' Each call builds a new wrapper, which is not stored anywhere in this class.
            Return New SecGroup(newGroup)
        End Function


        Public Function bDelete(ByVal vntIndex As Object) As Boolean Implements OLSysIInterop70.SecGroups.bDelete
            ' Only Int32, Int16 or String is accepted. Any other type returns False, and an integer is
            ' reduced by 1 before Delete.
            If TypeOf (vntIndex) Is Int32 OrElse TypeOf (vntIndex) Is Int16 Then
                ' For example, bDelete(2) calls Delete(1); a group name skips the offset.
                Return _realCollection.Delete(CType(vntIndex, Integer) - 1)
            ElseIf TypeOf (vntIndex) Is String Then
                COMInteropHelper.HandleString(CType(vntIndex, String))
                Return _realCollection.Delete(CType(vntIndex, String))
            End If
            Return False
        End Function

        Public ReadOnly Property Item(ByVal index As Object) As OLSysIInterop70.SecGroup
            Get
                Return MyBase.Item(index)
            End Get
        End Property

        Public Function lCount() As Integer Implements OLSysIInterop70.SecGroups.lCount
            ' Counted on the wrapped collection each call.
            Return _realCollection.Count()
        End Function

        Public ReadOnly Property oItem(ByVal index As Object) As OLSysIInterop70.SecGroup Implements OLSysIInterop70.SecGroups.oItem
            Get
                ' Routes through Item, so both members always return the same result for the same
                ' index.
                Return Me.Item(index)
            End Get
        End Property

        Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object Implements OLSysIInterop70.SecGroups.vntUniversal70
            Select Case lngFunction

            Case Else
                    ' No function code is handled; every call raises error 5 naming SecGroups.
                    Err.Raise(5, "OLSysIInterop70.SecGroups(vntUniversal)", "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
            End Select
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' COM wrapper for SecOptions with the same shape as SecFormOptions. It offers key and position
    ''' lookups for the base class, append of an unwrapped SecOption, delete by position or key, and
    ''' a count.
    ''' </summary>
    <Guid("11909d13-ed9f-4917-b3ed-4ac713ac004a")> _
    <ProgId("OLSysIInterop70.SecOptions")> _
    <ComDefaultInterface(GetType(OLSysIInterop70._SecOptions))> _
    <ClassInterface(ClassInterfaceType.None)> _
    Public Class SecOptions
        Inherits VBCustomCollection(Of SecOption, Renlarex.OfficeLine.Security.SecOption)
        Implements OLSysIInterop70.SecOptions

        '
        '= Private Variables.
        '
        Private _realCollection As Renlarex.OfficeLine.Security.SecOptions


        '
        '= Constructors.
        '
        Friend Sub New(ByVal realCollection As Renlarex.OfficeLine.Security.SecOptions)
            MyBase.New(True)
            _realCollection = realCollection
        End Sub
        <ComVisible(False)> Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecOptions
            Get
                Return _realCollection
            End Get
        End Property

        '
        '= Proteted methods that should get overridden from derived classes.
        '
        Protected Overrides ReadOnly Property DoGetRealEnumerator() As IEnumerator
            Get
                ' Enumeration order is the wrapped collection's order.
                Return (_realCollection).GetEnumerator
            End Get
        End Property


        Protected Overrides ReadOnly Property DoGetRealItem(ByVal key As String) As Renlarex.OfficeLine.Security.SecOption
            Get
                COMInteropHelper.HandleString(key)
                ' A missing key yields Nothing through TryGetItem and the CType.
                Return CType(_realCollection.TryGetItem(key), Renlarex.OfficeLine.Security.SecOption)
            End Get
        End Property

        Protected Overrides ReadOnly Property DoGetRealItem(ByVal index As Integer) As Renlarex.OfficeLine.Security.SecOption
            Get
                Return CType(_realCollection(index), Renlarex.OfficeLine.Security.SecOption)
            End Get
        End Property

        Public Function GetEnumerator() As System.Collections.IEnumerator
            Return MyBase.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As System.Collections.IEnumerator Implements OLSysIInterop70._SecOptions.GetEnumerator
            Return GetEnumerator()
        End Function

        Private Function GetEnumerator2() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        Public Function bAppend(ByVal oOption As OLSysIInterop70.SecOption) As Boolean Implements OLSysIInterop70.SecOptions.bAppend
            ' Only this assembly's SecOption wrapper can be unwrapped here; a Nothing argument
            ' fails with NullReferenceException on GetRealObject.
            Dim secOption As Renlarex.OfficeLine.Security.SecOption = CType(oOption, SecOption).GetRealObject()
            Return _realCollection.Append(secOption)
        End Function


        Public Function bDelete(ByVal vntIndex As Object) As Boolean Implements OLSysIInterop70.SecOptions.bDelete
            ' Only Int32, Int16 or String is accepted. Any other type returns False, and an integer is
            ' reduced by 1 before Delete.
            If TypeOf (vntIndex) Is Int32 OrElse TypeOf (vntIndex) Is Int16 Then
                ' For example, bDelete(3) calls Delete(2); a string key skips the offset.
                Return _realCollection.Delete(CType(vntIndex, Integer) - 1)
            ElseIf TypeOf (vntIndex) Is String Then
                COMInteropHelper.HandleString(CType(vntIndex, String))
                Return _realCollection.Delete(CType(vntIndex, String))
            End If
            Return False
        End Function

        Public ReadOnly Property Item(ByVal index As Object) As OLSysIInterop70.SecOption
            Get
                Return MyBase.Item(index)
            End Get
        End Property

        Public Function lCount() As Integer Implements OLSysIInterop70.SecOptions.lCount
            ' Counted on the wrapped collection each call.
            Return _realCollection.Count()
        End Function

        Public ReadOnly Property oItem(ByVal index As Object) As OLSysIInterop70.SecOption Implements OLSysIInterop70.SecOptions.oItem
            Get
                Return Me.Item(index)
            End Get
        End Property

        Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object Implements OLSysIInterop70.SecOptions.vntUniversal70
            Select Case lngFunction

            Case Else
                    ' No function code is handled; every call raises error 5 naming SecOptions.
                    Err.Raise(5, "OLSysIInterop70.SecOptions(vntUniversal)", "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
            End Select
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' COM wrapper for SecParameters. It matches SecOptions except in how a key is resolved.
    ''' </summary>
    <Guid("f90977be-8d3f-4cc7-9212-01e24314521f")> _
    <ProgId("OLSysIInterop70.SecParameters")> _
    <ComDefaultInterface(GetType(OLSysIInterop70._SecParameters))> _
    <ClassInterface(ClassInterfaceType.None)> _
    Public Class SecParameters
        Inherits VBCustomCollection(Of SecParameter, Renlarex.OfficeLine.Security.SecParameter)
        Implements OLSysIInterop70.SecParameters

        '
        '= Private Variables.
        '
        Private _realCollection As Renlarex.OfficeLine.Security.SecParameters


        '
        '= Constructors.
        '
        Friend Sub New(ByVal realCollection As Renlarex.OfficeLine.Security.SecParameters)
            MyBase.New(True)
            _realCollection = realCollection
        End Sub
        <ComVisible(False)> Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecParameters
            Get
                Return _realCollection
            End Get
        End Property

        '
        '= Proteted methods that should get overridden from derived classes.
        '
        Protected Overrides ReadOnly Property DoGetRealEnumerator() As IEnumerator
            Get
                Return (_realCollection).GetEnumerator
            End Get
        End Property


        Protected Overrides ReadOnly Property DoGetRealItem(ByVal key As String) As Renlarex.OfficeLine.Security.SecParameter
            Get
                COMInteropHelper.HandleString(key)
                ' Resolves the key through the wrapped collection's string indexer instead of
                ' TryGetItem, so a missing key gets that indexer's behaviour, not a TryGetItem
                ' result.
                Return CType(_realCollection(key), Renlarex.OfficeLine.Security.SecParameter)
            End Get
        End Property

        Protected Overrides ReadOnly Property DoGetRealItem(ByVal index As Integer) As Renlarex.OfficeLine.Security.SecParameter
            Get
                ' Index passed through unchanged to the wrapped indexer.
                Return CType(_realCollection(index), Renlarex.OfficeLine.Security.SecParameter)
            End Get
        End Property

        Public Function GetEnumerator() As System.Collections.IEnumerator
            Return MyBase.GetEnumerator()
        End Function

        Private Function GetEnumerator2() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        Private Function GetEnumerator1() As System.Collections.IEnumerator Implements OLSysIInterop70._SecParameters.GetEnumerator
            Return GetEnumerator()
        End Function

        Public Function bAppend(ByVal oParameter As OLSysIInterop70.SecParameter) As Boolean Implements OLSysIInterop70.SecParameters.bAppend
            ' The CType requires this assembly's SecParameter wrapper; its GetRealObject supplies
            ' the parameter appended.
            Dim secParameter As Renlarex.OfficeLine.Security.SecParameter = CType(oParameter, SecParameter).GetRealObject()
            Return _realCollection.Append(secParameter)
        End Function


        Public Function bDelete(ByVal vntIndex As Object) As Boolean Implements OLSysIInterop70.SecParameters.bDelete
            ' Only Int32, Int16 or String is accepted. Any other type returns False.
            If TypeOf (vntIndex) Is Int32 OrElse TypeOf (vntIndex) Is Int16 Then
                ' The caller's number is reduced by 1 before Delete sees it, as in the other
                ' security wrappers in this file.
                Return _realCollection.Delete(CType(vntIndex, Integer) - 1)
            ElseIf TypeOf (vntIndex) Is String Then
                COMInteropHelper.HandleString(CType(vntIndex, String))
                ' A string is treated as a key and is not offset.
                Return _realCollection.Delete(CType(vntIndex, String))
            End If
            Return False
        End Function

        Public ReadOnly Property Item(ByVal index As Object) As OLSysIInterop70.SecParameter
            Get
                Return MyBase.Item(index)
            End Get
        End Property

        Public Function lCount() As Integer Implements OLSysIInterop70.SecParameters.lCount
            ' Counted on the wrapped collection each call.
            Return _realCollection.Count()
        End Function

        Public ReadOnly Property oItem(ByVal index As Object) As OLSysIInterop70.SecParameter Implements OLSysIInterop70.SecParameters.oItem
            Get
                ' Routes through Item, so both members always return the same result for the same
                ' index.
                Return Me.Item(index)
            End Get
        End Property

        Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object Implements OLSysIInterop70.SecParameters.vntUniversal70
            Select Case lngFunction

            Case Else
                    ' No function code is handled; every call raises error 5 naming SecParameters,
                    ' and the Return Nothing below is never reached.
                    Err.Raise(5, "OLSysIInterop70.SecParameters(vntUniversal)", "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
            End Select
            Return Nothing
        End Function
    End Class
End Namespace
