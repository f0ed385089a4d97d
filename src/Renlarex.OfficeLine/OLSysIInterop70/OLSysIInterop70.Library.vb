' The OLSysIInterop70 COM type library as the facade classes of this assembly implement it: interfaces, enums
' and event delegates, with the members the classes implement. Written beside the embedded definitions
' this folder already holds; the type library's own GUIDs and DispIds are not known here, so these carry none.
Imports System.Runtime.InteropServices

Namespace Global.OLSysIInterop70

   ''' <summary>
   ''' Values run from 1 through 22 with no gaps and no member for 0, so an Integer left at its
   ''' default of 0 names no property. _Adresse.vntProperty and vntProperty2 take these values as
   ''' their index.
   ''' </summary>
   Public Enum AdressePropEnum As Integer
      olAdrPropMatchcode = 1
      olAdrPropAnrede = 2
      olAdrPropName1 = 3
      olAdrPropName2 = 4
      olAdrPropLieferZusatz = 5
      olAdrPropLieferStrasse = 6
      olAdrPropLieferLand = 7
      olAdrPropLieferPlz = 8
      olAdrPropLieferOrt = 9
      olAdrPropPostZusatz = 10
      olAdrPropPostStrasse = 11
      olAdrPropPostLand = 12
      olAdrPropPostPlz = 13
      olAdrPropPostOrt = 14
      olAdrPropAnsprache = 15
      olAdrPropTelefon = 16
      olAdrPropTelefax = 17
      olAdrPropMobilfunk = 18
      olAdrPropEmail = 19
      olAdrPropSprache = 20
      olAdrPropReferenz = 21
      olAdrPropHomepage = 22
   End Enum

   ''' <summary>
   ''' Used as lState in _SecUser.bSetDeputyState and returned by nGetDeputyState. Inactive is 0, so
   ''' a variable initialised to zero reads as inactive.
   ''' </summary>
   Public Enum DeputyStateEnum As Integer
      olDeputyInActive = 0
      olDeputyActive = 1
   End Enum

   ''' <summary>
   ''' The type of _OLDCMDef.lLibraryModel. olUndefined is 0, so a new variable of this enum starts
   ''' as undefined.
   ''' </summary>
   Public Enum LibraryModelTyp As Integer
      olUndefined = 0
      olLibraryModelCom = 1
      olLibraryModelDotNet = 2
   End Enum

   ''' <summary>
   ''' The values are neither consecutive nor in declaration order, so code must compare against the
   ''' named members and not loop over a range. _ParameterBag.lGetParamterTypeCode returns these
   ''' values.
   ''' </summary>
   Public Enum ParameterBagTypeCodes As Integer
      olStringParameter = 18
      olIntegerParameter = 7
      olLongParameter = 9
      olDecimalParameter = 15
      olObjectParameter = 1
   End Enum

   ''' <summary>
   ''' Returned by _SecClients.nValidate and nValidateGroup and held in _SecClient.nRight. The
   ''' values rise from 0 to 3 in the order the names are listed.
   ''' </summary>
   Public Enum SecClientEnum As Integer
      olClientNone = 0
      olClientReadOnly = 1
      olClientDefault = 2
      olClientUnlimited = 3
   End Enum

   ''' <summary>
   ''' Passed to _SecUser.bSetDBRights and returned by nGetDBRights. Default is 0, so an unset value
   ''' means the default rights.
   ''' </summary>
   Public Enum SecDBRightsEnum As Integer
      olSecDBRightsDefault = 0
      olSecDBRightsRead = 1
   End Enum

   ''' <summary>
   ''' The type of _SecParameter.nOperator. That interface carries the operands in two separate
   ''' Object properties, vntValue1 and vntValue2.
   ''' </summary>
   Public Enum SecOperatorsEnum As Integer
      olOperatorEqual = 0
      olOperatorLess = 1
      olOperatorLessEqual = 2
      olOperatorGreater = 3
      olOperatorGreaterEqual = 4
      olOperatorNotEqual = 5
      olOperatorBetween = 6
   End Enum

   ''' <summary>
   ''' Each value is a distinct power of two, so several rights fit into one Integer with Or. For
   ''' example, olRightRead Or olRightUpdate gives 1 Or 4 = 5, and 5 And olRightDelete gives 0.
   ''' _SecOption.bSetRights and lGetRights pass such Integers, while bValidate takes a single
   ''' SecRightsEnum.
   ''' </summary>
   Public Enum SecRightsEnum As Integer
      olRightRead = 1
      olRightInsert = 2
      olRightUpdate = 4
      olRightDelete = 8
   End Enum

   ''' <summary>
   ''' Chooses between a user and a group wherever a member has an nUserType parameter or property,
   ''' as in _SecClient, _SecParameter, _SecOption.bSetRights and _SecFormOption.bSetDeniedRights.
   ''' </summary>
   Public Enum SecUserEnum As Integer
      olSecUser = 0
      olSecGroup = 1
   End Enum

   ''' <summary>
   ''' Supplies the nMode argument for _ServerMandant.oCreateSemaphore and _SemaphoreCollection.Add.
   ''' </summary>
   Public Enum SemaphoreEnum As Integer
      olLockModeRead = 0
      olLockModeWrite = 1
      olLockModeExclusive = 2
   End Enum

   ''' <summary>
   ''' Supplies nMode for _Waehrung.dRate and dUmrechnungEw. olCurrTageskurs is 0, so an unset mode
   ''' variable selects it.
   ''' </summary>
   Public Enum WaehrungEnums As Integer
      olCurrTageskurs = 0
      olCurrMittelkurs = 1
      olCurrBriefkurs = 2
   End Enum

   Public Enum enFieldOptions As Integer
      ' Values as Security.FieldRightOptions, which the classes pass them to.
      olFieldOptionNone = 0
      ''' <summary>
      ''' The value 2 is skipped, so the two options occupy separate bits. For example, 1 Or 4 = 5
      ''' carries both, and 5 And olFieldOptionEnablePossible = 4 tests one of them.
      ''' _SecFormOption.bValidate and bValidateGroup take these values as nDeniedRight.
      ''' </summary>
      olFieldOptionVisiblePossible = 1
      olFieldOptionEnablePossible = 4
   End Enum

   ''' <summary>
   ''' Matches __Waehrung.QueryRate parameter for parameter. dRate is ByRef, so a handler can assign
   ''' a rate that the code raising the event can then read. nMode is a Short here, not a
   ''' WaehrungEnums value.
   ''' </summary>
   Public Delegate Sub __Waehrung_QueryRateEventHandler(ByVal lPeriode As Integer, ByVal nMode As Short, ByRef dRate As Double)

   ''' <summary>
   ''' Adresse, like most interfaces below without a leading underscore, only inherits its
   ''' underscore counterpart and declares nothing of its own. An implementing class must therefore
   ''' provide every member of _Adresse.
   ''' </summary>
   Public Interface Adresse
      Inherits _Adresse
   End Interface

   Public Interface AdvancedSearchDef
      Inherits _AdvancedSearchDef
   End Interface

   Public Interface AdvancedSearchField
      Inherits _AdvancedSearchField
   End Interface

   Public Interface AdvancedSearchFields
      Inherits _AdvancedSearchFields
   End Interface

   Public Interface AdvancedSearchParams
      Inherits _AdvancedSearchParams
   End Interface

   Public Interface AdvancedSearchQuery
      Inherits _AdvancedSearchQuery
   End Interface

   Public Interface BIUpdate
      Inherits _BIUpdate
   End Interface

   Public Interface Benutzer
      Inherits _Benutzer
   End Interface

   Public Interface BooleanCollection
      Inherits _BooleanCollection
   End Interface

   Public Interface ClientCallback
      Inherits _ClientCallback
   End Interface

   Public Interface CurrencyList
      Inherits _CurrencyList
   End Interface

   ''' <summary>
   ''' Declares no members and inherits nothing, so an implementing class owes nothing and a
   ''' variable of this type exposes no members. _Engine.oCreateApplicationDevice takes it as a
   ''' parameter.
   ''' </summary>
   Public Interface DataSourceSettings
   End Interface

   Public Interface Dictionary
      Inherits _Dictionary
   End Interface

   Public Interface DictionaryItem
      Inherits _DictionaryItem
   End Interface

   Public Interface Engine
      Inherits _Engine
   End Interface

   Public Interface ErrorCollection
      Inherits _ErrorCollection
   End Interface

   Public Interface ErrorItem
      Inherits _ErrorItem
   End Interface

   ''' <summary>
   ''' Empty, like DataSourceSettings. _GenericColumnCollection.Item returns it.
   ''' </summary>
   Public Interface GenericColumn
   End Interface

   Public Interface GenericColumnCollection
      Inherits _GenericColumnCollection
   End Interface

   Public Interface HistUser
      Inherits _HistUser
   End Interface

   Public Interface HistUserCollection
      Inherits _HistUserCollection
   End Interface

   Public Interface InputMask
      Inherits _InputMask
   End Interface

   Public Interface Int32Collection
      Inherits _Int32Collection
   End Interface

   Public Interface IntegerList
      Inherits _IntegerList
   End Interface

   Public Interface Konto
      Inherits _Konto
   End Interface

   ''' <summary>
   ''' Empty. _Session.oLicense returns it.
   ''' </summary>
   Public Interface License
   End Interface

   ''' <summary>
   ''' Declares no members, yet many signatures pass or return it, such as _Engine.oCreateMandant,
   ''' _Konto.bRead and _MandantCollection.Item.
   ''' </summary>
   Public Interface Mandant
   End Interface

   Public Interface MandantCollection
      Inherits _MandantCollection
   End Interface

   ''' <summary>
   ''' Empty. _ServerMandant.oCreateNotification returns it.
   ''' </summary>
   Public Interface Notification
   End Interface

   Public Interface OLDCMDef
      Inherits _OLDCMDef
   End Interface

   Public Interface OLDCMDefCollection
      Inherits _OLDCMDefCollection
   End Interface

   ''' <summary>
   ''' Empty, yet it is the data source type used throughout, by _Engine.oCreateSession,
   ''' _OLSecurity.bCreate, _PublicDataSources and _BIUpdate.
   ''' </summary>
   Public Interface OLDataSource
   End Interface

   Public Interface OLDataSourceCollection
      Inherits _OLDataSourceCollection
   End Interface

   Public Interface OLSecurity
      Inherits _OLSecurity
   End Interface

   Public Interface ParameterBag
      Inherits _ParameterBag
   End Interface

   Public Interface ParameterBagKeys
      Inherits _ParameterBagKeys
   End Interface

   Public Interface Periode
      Inherits _Periode
   End Interface

   Public Interface PeriodeCollection
      Inherits _PeriodeCollection
   End Interface

   Public Interface PublicDataSources
      Inherits _PublicDataSources
   End Interface

   Public Interface RemoteRegistry
      Inherits _RemoteRegistry
   End Interface

   Public Interface SecClient
      Inherits _SecClient
   End Interface

   Public Interface SecClients
      Inherits _SecClients
   End Interface

   Public Interface SecFormOption
      Inherits _SecFormOption
   End Interface

   Public Interface SecFormOptions
      Inherits _SecFormOptions
   End Interface

   Public Interface SecFormPermission
      Inherits _SecFormPermission
   End Interface

   Public Interface SecFormPermissions
      Inherits _SecFormPermissions
   End Interface

   Public Interface SecGroup
      Inherits _SecGroup
   End Interface

   Public Interface SecGroups
      Inherits _SecGroups
   End Interface

   Public Interface SecMethods
      Inherits _SecMethods
   End Interface

   Public Interface SecOption
      Inherits _SecOption
   End Interface

   Public Interface SecOptions
      Inherits _SecOptions
   End Interface

   Public Interface SecParameter
      Inherits _SecParameter
   End Interface

   Public Interface SecParameters
      Inherits _SecParameters
   End Interface

   Public Interface SecPermission
      Inherits _SecPermission
   End Interface

   Public Interface SecPermissions
      Inherits _SecPermissions
   End Interface

   ''' <summary>
   ''' Empty. _SecRules appends it, deletes it and returns it.
   ''' </summary>
   Public Interface SecRule
   End Interface

   Public Interface SecRules
      Inherits _SecRules
   End Interface

   Public Interface SecUser
      Inherits _SecUser
   End Interface

   Public Interface SecUserCollection
      Inherits _SecUserCollection
   End Interface

   Public Interface SecUsers
      Inherits _SecUsers
   End Interface

   Public Interface Semaphore
      Inherits _Semaphore
   End Interface

   Public Interface SemaphoreCollection
      Inherits _SemaphoreCollection
   End Interface

   Public Interface ServerMandant
      Inherits _ServerMandant
   End Interface

   Public Interface Session
      Inherits _Session
   End Interface

   Public Interface StringCollection
      Inherits _StringCollection
   End Interface

   Public Interface StringList
      Inherits _StringList
   End Interface

   Public Interface Umsatzsteuer
      Inherits _Umsatzsteuer
   End Interface

   Public Interface UserProperty
      Inherits _UserProperty
   End Interface

   Public Interface UserPropertyCollection
      Inherits _UserPropertyCollection
   End Interface

   Public Interface Utils
      Inherits _Utils
   End Interface

   ''' <summary>
   ''' The only interface here with two bases. Besides _Waehrung it inherits __Waehrung_Event, so an
   ''' implementing class must also declare the QueryRate event.
   ''' </summary>
   Public Interface Waehrung
      Inherits _Waehrung
      Inherits __Waehrung_Event
   End Interface

   Public Interface WaehrungCollection
      Inherits _WaehrungCollection
   End Interface

   Public Interface Waehrungsumrechnung
      Inherits _Waehrungsumrechnung
   End Interface

   Public Interface Zahlungskondition
      Inherits _Zahlungskondition
   End Interface

   Public Interface _Adresse
      Sub AddNew(ByVal nType As Short)
      Function bUpdate() As Boolean
      ''' <summary>
      ''' bOwner defaults to False, and nType is a Short, as in AddNew.
      ''' </summary>
      Function bUpdateLink(ByVal nType As Short, ByVal sKey As String, Optional ByVal bOwner As Boolean = False) As Boolean
      ''' <summary>
      ''' vntProperty2 takes an optional vntDefault in addition to the AdressePropEnum index.
      ''' vntProperty below is a parameterized read-write property keyed by the same enum.
      ''' </summary>
      Function vntProperty2(ByVal nProperty As AdressePropEnum, Optional ByVal vntDefault As Object = Nothing) As Object
      ReadOnly Property bValid As Boolean
      ReadOnly Property hHandle As Integer
      Property vntProperty(ByVal nProperty As AdressePropEnum) As Object
      ''' <summary>
      ''' The optional defaults are 7 for nHeight and False for bLieferanschrift, so a call to
      ''' sFormat() behaves as sFormat(7, False).
      ''' </summary>
      Function sFormat(Optional ByVal nHeight As Short = 7, Optional ByVal bLieferanschrift As Boolean = False) As String
      ''' <summary>
      ''' Every interface with a single leading underscore declares a vntUniversal70 function taking
      ''' an Integer and a ByRef Array. Parameter names differ between interfaces, which does not
      ''' matter to implementers because Implements matches by signature, not by name.
      ''' </summary>
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _AdvancedSearchDef
      ReadOnly Property sError As String
      ''' <summary>
      ''' sApplicationID is ByRef, so the callee can write a value back into the caller's variable.
      ''' </summary>
      Function bCreate(ByVal oMandant As Mandant, ByVal sClass As String, ByRef sApplicationID As String) As Boolean
      ReadOnly Property Fields As AdvancedSearchFields
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object
   End Interface

   Public Interface _AdvancedSearchField
      Property bActive As Boolean
      ReadOnly Property sClassName As String
      ReadOnly Property sDescription As String
      ReadOnly Property sDomainDescription As String
      ReadOnly Property sLocator As String
      ReadOnly Property sName As String
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object
   End Interface

   ''' <summary>
   ''' Inherits IEnumerable without redeclaring GetEnumerator, so the inherited
   ''' IEnumerable.GetEnumerator is the only enumerator member implementers provide.
   ''' </summary>
   Public Interface _AdvancedSearchFields
      Inherits System.Collections.IEnumerable
      ''' <summary>
      ''' Here the count is a function named lCount. Across these collection interfaces it is named
      ''' Count, lCount or nCount, and nCount is a property in some of them and a function in
      ''' others.
      ''' </summary>
      Function lCount() As Integer
      ReadOnly Property oItem(ByVal index As Object) As AdvancedSearchField
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object
   End Interface

   Public Interface _AdvancedSearchParams
      ReadOnly Property sError As String
      Function bCreate(ByVal text As String, ByVal definition As AdvancedSearchDef, ByVal minLength As Integer) As Boolean
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object
   End Interface

   Public Interface _AdvancedSearchQuery
      Function sGetQuery(ByVal parameters As AdvancedSearchParams, ByVal definition As AdvancedSearchDef, ByVal masterQuery As String) As String
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object
   End Interface

   Public Interface _BIUpdate
      Function oOpenTemplate(ByRef bMessage As Boolean) As OLDataSource
      Function bInsertCubes(ByVal sClasse As String, ByVal sField As String, ByVal sTable As String, ByVal sCubesIDs As String) As Boolean
      Function bUpdateCubes(ByVal lCubeID As Integer, ByVal bSelected As Boolean, ByVal sXMLMusterDimension As String, ByVal sField As String, ByVal sClasse As String) As Boolean
      ''' <summary>
      ''' DeleteCubes takes its strings ByRef, unlike bInsertCubes and bUpdateCubes, which take the
      ''' same names ByVal.
      ''' </summary>
      Sub DeleteCubes(ByRef sClasse As String, ByRef sField As String)
      ''' <summary>
      ''' oDS is write-only, so a caller can set the data source through this interface but cannot
      ''' read it back.
      ''' </summary>
      WriteOnly Property oDS As OLDataSource
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object
   End Interface

   Public Interface _Benutzer
      ReadOnly Property bValid As Boolean
      ''' <summary>
      ''' SetPreference and vntGetPreference take the same four String keys. The getter also needs
      ''' vntDefault, which is not optional here.
      ''' </summary>
      Sub SetPreference(ByVal sAppName As String, ByVal sToken As String, ByVal sResource As String, ByVal sProperty As String, ByVal vntValue As Object)
      ReadOnly Property sName As String
      Function vntGetPreference(ByVal sAppName As String, ByVal sToken As String, ByVal sResource As String, ByVal sProperty As String, ByVal vntDefault As Object) As Object
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _BooleanCollection
      ''' <summary>
      ''' Add's key defaults to Nothing. Item takes an Object index, while Remove takes an Integer.
      ''' </summary>
      Sub Add(ByVal value As Boolean, Optional ByVal key As String = Nothing)
      Function Count() As Integer
      ''' <summary>
      ''' GetEnumerator is an ordinary member here. _BooleanCollection does not inherit IEnumerable,
      ''' so it does not implement IEnumerable.GetEnumerator through this interface.
      ''' </summary>
      Function GetEnumerator() As System.Collections.IEnumerator
      ReadOnly Property Item(ByVal index As Object) As Boolean
      Sub Remove(ByVal index As Integer)
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _ClientCallback
      Sub Create(ByVal callback As Object)
      Sub Terminate()
      Function bAllocTables(ByVal sTables As String) As Boolean
      Function sCreateSpt(ByVal sName As String, ByVal sSQL As String, ByVal bUseExtendedTimeout As Boolean) As String
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object
   End Interface

   Public Interface _CurrencyList
      Inherits System.Collections.IEnumerable
      ''' <summary>
      ''' Item is indexed by Integer only and Add takes no key, unlike _BooleanCollection.
      ''' </summary>
      ReadOnly Property Item(ByVal index As Integer) As Decimal
      Function Count() As Integer
      Sub Add(ByVal value As Decimal)
      Sub Remove(ByVal index As Integer)
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _Dictionary
      Inherits System.Collections.IEnumerable
      Function bExists(ByVal sKey As String) As Boolean
      ''' <summary>
      ''' Shadows declares a second GetEnumerator beside the one inherited from IEnumerable. An
      ''' implementing class must implement both, and one method can do so by naming both in its
      ''' Implements clause.
      ''' </summary>
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      ReadOnly Property Item(ByVal sKey As String) As DictionaryItem
      Function nCount() As Integer
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _DictionaryItem
      Property Name As String
      ''' <summary>
      ''' value is written in lower case, but VB names ignore case, so an implementing member named
      ''' Value satisfies it.
      ''' </summary>
      Property value As String
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _Engine
      ''' <summary>
      ''' hWnd defaults to 0, and the callback and error collection default to Nothing, so only the
      ''' first four arguments are required.
      ''' </summary>
      Function oCreateSession(ByVal oDataSource As OLDataSource, ByVal sAppName As String, ByVal sBenutzer As String, ByVal sPasswort As String, Optional ByVal hWnd As Integer = 0, Optional ByVal oClientCallback As Object = Nothing, Optional ByVal oErrors As ErrorCollection = Nothing) As Session
      ''' <summary>
      ''' Extends oCreateSession's parameter list with an optional DAO Database and a linked-tables
      ''' string after oErrors. Positional callers must keep this order.
      ''' </summary>
      Function oCreateSessionByDataSourceName(ByVal sDataSourceName As String, ByVal sAppName As String, ByVal sBenutzer As String, ByVal sPasswort As String, Optional ByVal hWnd As Integer = 0, Optional ByVal oClientCallback As Object = Nothing, Optional ByVal oErrors As ErrorCollection = Nothing, Optional ByVal oAccessDB As Global.DAO.Database = Nothing, Optional ByVal sLinkedTabelsList As String = Nothing) As Session
      ''' <summary>
      ''' nManID is an Integer here, while _Session.oCreateMandant takes nManId as a Short.
      ''' </summary>
      Function oCreateMandant(ByVal oDataSource As OLDataSource, ByVal sAppName As String, ByVal nManID As Integer, ByVal sBenutzer As String, ByVal sPassword As String, Optional ByVal hWnd As Integer = 0, Optional ByVal oClientCallback As Object = Nothing, Optional ByVal oSecurity As OLSecurity = Nothing) As Mandant
      Function oCreateMandantByDataSourceName(ByVal sDataSourceName As String, ByVal sAppName As String, ByVal nManID As Integer, ByVal sBenutzer As String, ByVal sPassword As String, Optional ByVal hWnd As Integer = 0, Optional ByVal oClientCallback As Object = Nothing, Optional ByVal oSecurity As OLSecurity = Nothing) As Mandant
      ''' <summary>
      ''' Both parameters are optional.
      ''' </summary>
      Sub ValidateEnvironment(Optional ByVal sAppName As String = "", Optional ByVal oErrors As ErrorCollection = Nothing)
      Function oCreateApplicationDevice(ByVal oDataSource As DataSourceSettings) As OLDataSource
      Sub Dispose()
      ReadOnly Property oErrors As ErrorCollection
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _ErrorCollection
      Function GetEnumerator() As System.Collections.IEnumerator
      ReadOnly Property nCount As Integer
      ''' <summary>
      ''' Default makes errs(0) the same as errs.Item(0). The item type here is the class
      ''' Renlarex.OfficeLine.Interop70.ErrorItem, while oItem, oItemError and oItemWarning return
      ''' this namespace's ErrorItem interface.
      ''' </summary>
      Default ReadOnly Property Item(ByVal index As Object) As Global.Renlarex.OfficeLine.Interop70.ErrorItem
      Sub Clear()
      ''' <summary>
      ''' nErrors and nWarnings are functions, while nCount is a read-only property.
      ''' </summary>
      Function nErrors() As Integer
      Function nWarnings() As Integer
      ''' <summary>
      ''' Up to twelve optional Object arguments follow bWarning. oAdd2 takes only three, plus an
      ''' optional sSource, and its bWarning defaults to False.
      ''' </summary>
      Function oAdd(ByVal lNumber As Integer, ByVal sDescription As String, ByVal bWarning As Boolean, Optional ByVal vntArg1 As Object = Nothing, Optional ByVal vntArg2 As Object = Nothing, Optional ByVal vntArg3 As Object = Nothing, Optional ByVal vntArg4 As Object = Nothing, Optional ByVal vntArg5 As Object = Nothing, Optional ByVal vntArg6 As Object = Nothing, Optional ByVal vntArg7 As Object = Nothing, Optional ByVal vntArg8 As Object = Nothing, Optional ByVal vntArg9 As Object = Nothing, Optional ByVal vntArg10 As Object = Nothing, Optional ByVal vntArg11 As Object = Nothing, Optional ByVal vntArg12 As Object = Nothing) As ErrorItem
      Function oAdd2(ByVal lNumber As Integer, ByVal sDescription As String, Optional ByVal sSource As String = "", Optional ByVal bWarning As Boolean = False, Optional ByVal vntArg1 As Object = Nothing, Optional ByVal vntArg2 As Object = Nothing, Optional ByVal vntArg3 As Object = Nothing) As ErrorItem
      ''' <summary>
      ''' Takes a VBA ErrObject directly, with an optional source string.
      ''' </summary>
      Function oAddErr(ByVal errObj As Global.VBA.ErrObject, Optional ByVal sSource As String = "") As ErrorItem
      Function oItem(ByVal nItem As Integer) As ErrorItem
      Function oItemError(ByVal nItem As Integer) As ErrorItem
      Function oItemWarning(ByVal nItem As Integer) As ErrorItem
      Function sDescription() As String
      Sub Merge(ByVal oErrors As ErrorCollection)
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object
   End Interface

   Public Interface _ErrorItem
      ReadOnly Property bWarning As Boolean
      Property lNumber As Integer
      Property sDescription As String
      Property sSource As String
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _GenericColumnCollection
      ''' <summary>
      ''' Default again, so cols(i) is the same as cols.Item(i).
      ''' </summary>
      Default ReadOnly Property Item(ByVal index As Object) As GenericColumn
      Function lCount() As Integer
      Function GetEnumerator() As System.Collections.IEnumerator
      Function vntUniversal70(ByVal nFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _HistUser
      ReadOnly Property sDisplayName As String
      ReadOnly Property sUserName As String
      Function vntUniversal70(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _HistUserCollection
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      ReadOnly Property nCount As Integer
      ''' <summary>
      ''' oItem is a function taking an Object, not a property.
      ''' </summary>
      Function oItem(ByVal vntItem As Object) As HistUser
      Function vntUniversal70(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _InputMask
      Function nEvalPresetLen(ByVal sKey As String) As Short
      ''' <summary>
      ''' bValid is Optional and ByRef, so a caller that passes a variable can read what the callee
      ''' stores in it. bPartial defaults to False.
      ''' </summary>
      Function sFormat(ByVal sExp As String, Optional ByVal bPartial As Boolean = False, Optional ByRef bValid As Boolean = False) As String
      ReadOnly Property sLwb As String
      ReadOnly Property sMask As String
      ReadOnly Property sPresets As String
      ReadOnly Property sShortcuts As String
      ReadOnly Property sUpb As String
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _Int32Collection
      ''' <summary>
      ''' Same shape as _BooleanCollection, with Integer values.
      ''' </summary>
      Sub Add(ByVal value As Integer, Optional ByVal key As String = Nothing)
      Function Count() As Integer
      Function GetEnumerator() As System.Collections.IEnumerator
      ReadOnly Property Item(ByVal index As Object) As Integer
      Sub Remove(ByVal index As Integer)
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _IntegerList
      Inherits System.Collections.IEnumerable
      ''' <summary>
      ''' Same shape as _CurrencyList, with Integer items.
      ''' </summary>
      ReadOnly Property Item(ByVal index As Integer) As Integer
      Function Count() As Integer
      Sub Add(ByVal value As Integer)
      Sub Remove(ByVal index As Integer)
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _Konto
      Property bAkz As Boolean
      Property bBilanzkonto As Boolean
      ''' <summary>
      ''' bCurrencyFw and sWkz take lPeriodeJahr, so their answers depend on the year passed.
      ''' </summary>
      Function bCurrencyFw(ByVal lPeriodeJahr As Integer) As Boolean
      Property bEinmalkto As Boolean
      ''' <summary>
      ''' Typed as a Short, not a Boolean, so it holds a number. oClone takes nErloescode as a Short
      ''' as well.
      ''' </summary>
      Property bErloescode As Short
      Function bGesperrt(ByVal nJournal As Short) As Boolean
      Property bKstRechnung As Boolean
      Function bRead(ByVal oMandant As Mandant, Optional ByVal sWkz As String = "") As Boolean
      Property bValid As Boolean
      Property bVorzeichentausch As Boolean
      Property cHabenEw As Decimal
      Property cHabenFw As Decimal
      Property cKreditlimit As Decimal
      ''' <summary>
      ''' These properties share names and types with _Zahlungskondition: cSkontoprozent1 and 2,
      ''' sInkassoart, sNettobedingung, sSkontobedingung1 and 2, sVertreter and sZahlungskond.
      ''' </summary>
      Property cSkontoprozent1 As Decimal
      Property cSkontoprozent2 As Decimal
      Property cSollEw As Decimal
      Property cSollFw As Decimal
      Property cVortragEw As Decimal
      Property cVortragFw As Decimal
      Property dtFestkontoGueltigAb As Date
      Property hAdresse As Integer
      Property lAttrib As Integer
      Property lBebuchbarkeit As Integer
      Property nBesteuerung As Short
      Property nFestkonto As Short
      Property nFestkontoSteuercode As Short
      Property nSammelkto As Short
      Property nSammelkto1 As Short
      Property nSteuercode As Short
      Property nSteuerklasse As Short
      Property nTyp As Short
      ''' <summary>
      ''' oClone needs a Mandant and an nErloescode value, while oClone2 takes no arguments.
      ''' </summary>
      Function oClone(ByVal oMandant As Mandant, ByVal nErloescode As Short) As Konto
      Function oClone2() As Konto
      Sub ReadAkz(ByVal oMandant As Mandant)
      Sub RefreshWkz(ByVal oMandant As Mandant)
      ''' <summary>
      ''' Both take an lPeriode, and SaldoEvalJournal adds an nJournal.
      ''' </summary>
      Sub SaldoEval(ByVal oMandant As Mandant, ByVal lPeriode As Integer)
      Sub SaldoEvalJournal(ByVal oMandant As Mandant, ByVal lPeriode As Integer, ByVal nJournal As Short)
      Property sArt As String
      Property sBezeichnung As String
      Property sGruppe As String
      Property sInkassoart As String
      Property sKstStelle As String
      Property sKstTraeger As String
      Property sKto As String
      Property sLand As String
      Property sNettobedingung As String
      Function sPreset() As String
      Function sSaldoInfo() As String
      Property sSkontobedingung1 As String
      Property sSkontobedingung2 As String
      Property sVertreter As String
      Function sWkz(ByVal lPeriodeJahr As Integer) As String
      Property sWkzIntern As String
      Property sZahlungskond As String
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object
   End Interface

   Public Interface _MandantCollection
      ''' <summary>
      ''' Default Item takes an Object index. Add requires an sKey, and Exists takes a String key.
      ''' </summary>
      Default ReadOnly Property Item(ByVal index As Object) As Mandant
      Function Count() As Integer
      Sub Add(ByVal oItem As Mandant, ByVal sKey As String)
      Function Exists(ByVal sKey As String) As Boolean
      Sub Clear()
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _OLDCMDef
      Property sName As String
      Property sClass As String
      Property lPrio As Integer
      Property sDescription As String
      Property lLibraryModel As LibraryModelTyp
      Property sAssemblyIdentifier As String
      Property bCheckAssemblyVersion As Boolean
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _OLDCMDefCollection
      Default ReadOnly Property Item(ByVal index As Object) As OLDCMDef
      Function Count() As Integer
      Function GetEnumerator() As System.Collections.IEnumerator
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object
   End Interface

   Public Interface _OLDataSourceCollection
      ''' <summary>
      ''' The enumerator is named GetEnumerator1 and this interface does not inherit IEnumerable, so
      ''' callers must call GetEnumerator1 by that name to enumerate.
      ''' </summary>
      Function GetEnumerator1() As System.Collections.IEnumerator
      ReadOnly Property Item(ByVal key As String) As OLDataSource
      Function nCount() As Integer
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _OLSecurity
      Function bCreate(ByVal oDS As OLDataSource, Optional ByVal oSecurity As OLSecurity = Nothing, Optional ByVal oAccessProject As Object = Nothing) As Boolean
      Function bCreateForAzure(ByVal oDS As OLDataSource, ByVal oDSMaster As OLDataSource, Optional ByVal oSecurity As OLSecurity = Nothing, Optional ByVal oAccessProject As Object = Nothing) As Boolean
      ''' <summary>
      ''' bDropParentGroup and bSetParentGroup return Object, not Boolean, so callers must convert
      ''' the result.
      ''' </summary>
      Function bDropParentGroup(ByVal sParentGroup As String, ByVal sChildGroup As String) As Object
      Function bSetParentGroup(ByVal sParentGroup As String, ByVal sChildGroup As String) As Object
      ReadOnly Property colNTUser(ByVal sName As String) As SecUserCollection
      Sub Destroy()
      ReadOnly Property oClients As SecClients
      ReadOnly Property oErrors As ErrorCollection
      ReadOnly Property oFormPermissions As SecFormPermissions
      ReadOnly Property oGroups As SecGroups
      ReadOnly Property oPermissions As SecPermissions
      ReadOnly Property oUsers As SecUsers
      Function goGetAppendableUsers() As SecUserCollection
      ''' <summary>
      ''' AfterLoadUserGroups is declared as an event here and as a Sub on __OLSecurity. The
      ''' OLSecurity interface inherits only _OLSecurity.
      ''' </summary>
      Event AfterLoadUserGroups()
      Function vntUniversal70(ByVal nFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _ParameterBag
      Function bEmpty() As Boolean
      Function bExist(ByVal sKey As String) As Boolean
      Sub Clear()
      ''' <summary>
      ''' Each typed accessor takes a String key. lGetParamterTypeCode reports a key's type as a
      ''' ParameterBagTypeCodes value.
      ''' </summary>
      Property sItem(ByVal sKey As String) As String
      Property lItem(ByVal sKey As String) As Integer
      Property nItem(ByVal sKey As String) As Short
      Property cItem(ByVal sKey As String) As Decimal
      ''' <summary>
      ''' colItem is write-only, so a VBA Collection can be stored under a key but not read back
      ''' through this property.
      ''' </summary>
      WriteOnly Property colItem(ByVal sKey As String) As Global.VBA.Collection
      Function colKeys() As ParameterBagKeys
      Property oItem(ByVal sKey As String) As Object
      Property vntItem(ByVal sKey As String) As Object
      Function lGetParamterTypeCode(ByVal sKey As String) As ParameterBagTypeCodes
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object
   End Interface

   Public Interface _ParameterBagKeys
      Inherits System.Collections.IEnumerable
      ''' <summary>
      ''' Uses the same Shadows pattern as _Dictionary.
      ''' </summary>
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      Function Count() As Integer
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object
   End Interface

   Public Interface _Periode
      ''' <summary>
      ''' GetRealObject is a member of the interface here, so every implementer must provide it. The
      ''' Interop80 wrappers instead keep it as a ComVisible(False) class property outside their
      ''' interface.
      ''' </summary>
      ReadOnly Property GetRealObject As Global.Renlarex.OfficeLine.Engine.Periode
      ReadOnly Property bBeginnIsValidDate As Boolean
      ReadOnly Property bGesperrt As Boolean
      ReadOnly Property dtBeginn As Date
      ReadOnly Property lPeriode As Integer
      ReadOnly Property nJahr As Short
      ReadOnly Property nPeriode As Short
      ReadOnly Property sBezeichnungJahr As String
      ReadOnly Property sBezeichnungKurz As String
      ReadOnly Property sBezeichnungPeriode As String
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _PeriodeCollection
      Inherits System.Collections.IEnumerable
      ''' <summary>
      ''' Default Item takes an Object index, and GetRealObject returns the engine's
      ''' PeriodenCollection.
      ''' </summary>
      Default ReadOnly Property Item(ByVal index As Object) As Periode
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      Function Count() As Integer
      ''' <summary>
      ''' Exists takes a String key, while Item takes an Object.
      ''' </summary>
      Function Exists(ByVal sKey As String) As Boolean
      ReadOnly Property GetRealObject As Global.Renlarex.OfficeLine.Engine.PeriodenCollection
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _PublicDataSources
      Inherits System.Collections.IEnumerable
      ReadOnly Property oItem(ByVal index As Object) As OLDataSource
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object
      Function bDelete(ByVal sName As String) As Boolean
      Function bAdd(ByVal oDatasource As OLDataSource) As Boolean
      Function bRefresh(Optional ByVal sApplication As String = "") As Boolean
      Function bUpdate(ByVal oDatasource As OLDataSource) As Boolean
      ReadOnly Property lRegManCount As Integer
      ''' <summary>
      ''' nCount is a Short property, while lRegManCount is an Integer.
      ''' </summary>
      ReadOnly Property nCount As Short
   End Interface

   Public Interface _RemoteRegistry
      ''' <summary>
      ''' Every member takes an optional trailing sKey after its required sub-key and value
      ''' arguments.
      ''' </summary>
      Function colEnumKey(ByVal sSubKey As String, Optional ByVal sKey As String = "") As Global.VBA.Collection
      Function colEnumValue(ByVal sSubKey As String, Optional ByVal sKey As String = "") As Global.VBA.Collection
      Sub DeleteKey(ByVal sSubKey As String, Optional ByVal sKey As String = "")
      Sub DeleteValue(ByVal sSubKey As String, ByVal sValue As String, Optional ByVal sKey As String = "")
      ''' <summary>
      ''' SetValueLong takes an Integer lData and SetValueText takes a String sData. vntQueryValue
      ''' returns an Object and has an optional vntDefault.
      ''' </summary>
      Sub SetValueLong(ByVal sSubKey As String, ByVal sValue As String, ByVal lData As Integer, Optional ByVal sKey As String = "")
      Sub SetValueText(ByVal sSubKey As String, ByVal sValue As String, ByVal sData As String, Optional ByVal sKey As String = "")
      Function vntQueryValue(ByVal sSubKey As String, ByVal sValue As String, Optional ByVal vntDefault As Object = Nothing, Optional ByVal sKey As String = "") As Object
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object
   End Interface

   Public Interface _SecClient
      Function bRefresh() As Boolean
      Function bUpdate() As Boolean
      Property nManID As Short
      Property nRight As SecClientEnum
      Property nUserType As SecUserEnum
      ''' <summary>
      ''' sKey is read-only, while nManID, nRight, nUserType and sUserName are writable.
      ''' </summary>
      ReadOnly Property sKey As String
      Property sUserName As String
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _SecClients
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      Function bAppend(ByVal oClient As SecClient) As Boolean
      Function bDelete(ByVal vntIndex As Object) As Boolean
      Function lCount() As Integer
      ''' <summary>
      ''' nValidate takes a user name and nValidateGroup a group name. Both take a single
      ''' SecRightsEnum and return a SecClientEnum level.
      ''' </summary>
      Function nValidate(ByVal nManId As Short, ByVal nRight As SecRightsEnum, ByVal sUser As String) As SecClientEnum
      Function nValidateGroup(ByVal nManId As Short, ByVal nRight As SecRightsEnum, ByVal sGroup As String) As SecClientEnum
      ReadOnly Property oItem(ByVal index As Object) As SecClient
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _SecFormOption
      Function bSetDeniedRights(ByVal nUserType As SecUserEnum, ByVal sUserName As String, ByVal lDeniedRights As Integer) As Boolean
      Function bUpdate() As Boolean
      ''' <summary>
      ''' nDeniedRight is an enFieldOptions value, while bSetDeniedRights and lGetDeniedRights use a
      ''' plain Integer that can hold an Or-combination of those values.
      ''' </summary>
      Function bValidate(ByVal nManId As Short, ByVal nDeniedRight As enFieldOptions, ByVal sUserName As String) As Boolean
      Function bValidateGroup(ByVal nManId As Short, ByVal nDeniedRight As enFieldOptions, ByVal sGroupName As String) As Boolean
      Function lGetDeniedRights(ByVal nUserType As SecUserEnum, ByVal sUserName As String) As Integer
      ''' <summary>
      ''' nMask is a Short here, while _SecOption.nMask is an Integer.
      ''' </summary>
      Property nMask As Short
      Property sControlKey As String
      Property sDescription As String
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _SecFormOptions
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      Function bAppend(ByVal oFormOption As SecFormOption) As Boolean
      Function bDelete(ByVal vntIndex As Object) As Boolean
      Function lCount() As Integer
      ReadOnly Property oItem(ByVal index As Object) As SecFormOption
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _SecFormPermission
      Function bUpdate() As Boolean
      ReadOnly Property oFormOptions As SecFormOptions
      Property sDescription As String
      Property sFormName As String
      Property sGroup As String
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _SecFormPermissions
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      Function bAppend(ByVal oFormPermission As SecFormPermission) As Boolean
      Function bDelete(ByVal vntIndex As Object) As Boolean
      Function lCount() As Integer
      ReadOnly Property oItem(ByVal index As Object) As SecFormPermission
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _SecGroup
      Function bGroupIsGroupMember(ByVal sGroup As String) As Boolean
      ReadOnly Property oGroups As SecGroups
      ReadOnly Property oUsers As SecUsers
      Property sName As String
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _SecGroups
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      ''' <summary>
      ''' oAppend takes a group name and returns a SecGroup, unlike the bAppend methods, which take
      ''' an object and return a Boolean.
      ''' </summary>
      Function oAppend(ByVal sGroup As String) As SecGroup
      Function bDelete(ByVal vntIndex As Object) As Boolean
      Function lCount() As Integer
      ReadOnly Property oItem(ByVal index As Object) As SecGroup
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _SecMethods
      Function gbTrySetUserPWD(ByVal sDataSourceName As String, ByVal sUser As String, ByVal sPwdOld As String, ByVal sPwdNew As String) As Boolean
      ''' <summary>
      ''' gSetUserPWD and gbTrySetUserPWD take the same four arguments, and only the Try form
      ''' returns a Boolean.
      ''' </summary>
      Sub gSetUserPWD(ByVal sDataSourceName As String, ByVal sUser As String, ByVal sPwdOld As String, ByVal sPwdNew As String)
      Function gsOLUserName(ByVal sUser As String) As String
      Function vntUniversal70(ByVal nFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _SecOption
      ''' <summary>
      ''' lRights is a plain Integer, wide enough for any Or-combination of SecRightsEnum. For
      ''' example, 1 Or 2 Or 8 = 11.
      ''' </summary>
      Function bSetRights(ByVal nUserType As SecUserEnum, ByVal sUserName As String, ByVal lRights As Integer) As Boolean
      Function bUpdate() As Boolean
      Function bValidate(ByVal nManId As Short, ByVal nRight As SecRightsEnum, ByVal sUser As String) As Boolean
      Function bValidateGroup(ByVal nManId As Short, ByVal nRight As SecRightsEnum, ByVal sGroup As String) As Boolean
      Function lGetRights(ByVal nUserType As SecUserEnum, ByVal sUserName As String) As Integer
      Property nMask As Integer
      Property sDescription As String
      Property sName As String
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _SecOptions
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      Function bAppend(ByVal oOption As SecOption) As Boolean
      Function bDelete(ByVal vntIndex As Object) As Boolean
      Function lCount() As Integer
      ReadOnly Property oItem(ByVal index As Object) As SecOption
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _SecParameter
      Property lId As Integer
      Property nOperator As SecOperatorsEnum
      Property nUserType As SecUserEnum
      ReadOnly Property sKey As String
      Property sUserName As String
      ''' <summary>
      ''' vntValue1 and vntValue2 are typed Object, so the caller decides the type of value stored.
      ''' </summary>
      Property vntValue1 As Object
      Property vntValue2 As Object
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _SecParameters
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      Function bAppend(ByVal oParameter As SecParameter) As Boolean
      Function bDelete(ByVal vntIndex As Object) As Boolean
      Function lCount() As Integer
      ReadOnly Property oItem(ByVal index As Object) As SecParameter
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _SecPermission
      Function bUpdate() As Boolean
      ReadOnly Property oOptions As SecOptions
      ReadOnly Property oRules As SecRules
      Property sDescription As String
      Property sGroup As String
      Property sName As String
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _SecPermissions
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      Function bAppend(ByVal oPermission As SecPermission) As Boolean
      Function bDelete(ByVal vntIndex As Object) As Boolean
      ''' <summary>
      ''' Declares both Item and oItem with the same parameter and return type, so an implementer
      ''' must satisfy both. _SecRules and _SecUsers do the same.
      ''' </summary>
      ReadOnly Property Item(ByVal index As Object) As SecPermission
      Function lCount() As Integer
      ReadOnly Property oItem(ByVal index As Object) As SecPermission
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object
   End Interface

   Public Interface _SecRules
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      Function bAppend(ByVal oRule As SecRule) As Boolean
      Function bDelete(ByVal vntIndex As Object) As Boolean
      ReadOnly Property Item(ByVal index As Object) As SecRule
      Function lCount() As Integer
      ReadOnly Property oItem(ByVal index As Object) As SecRule
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object
   End Interface

   Public Interface _SecUser
      ''' <summary>
      ''' bIsDeputyOf takes a SecUser, while bSetDeputy takes a plain Object and oGetDeputy returns
      ''' one.
      ''' </summary>
      Function bIsDeputyOf(ByVal oDeputeedUser As SecUser, ByVal nManId As Short, ByVal sAppID As String) As Boolean
      Property bNTGroup As Boolean
      Function bSetDBRights(ByVal nDBRights As SecDBRightsEnum) As Boolean
      Function bSetDeputy(ByVal oDeputy As Object, ByVal nManId As Short, ByVal sAppID As String) As Boolean
      ''' <summary>
      ''' Each deputy member here takes both nManId and sAppID.
      ''' </summary>
      Function bSetDeputyState(ByVal nManId As Short, ByVal sAppID As String, ByVal lState As DeputyStateEnum) As Boolean
      Function bUpdate() As Boolean
      Function colDeputeed(ByVal nManId As Short, ByVal sAppID As String) As SecUserCollection
      Function nGetDBRights() As SecDBRightsEnum
      Function nGetDeputyState(ByVal nManId As Short, ByVal sAppID As String) As DeputyStateEnum
      Function oGetDeputy(ByVal nManId As Short, ByVal sAppID As String) As Object
      ReadOnly Property oGroups As SecGroups
      Property sDBName As String
      Property sDisplayName As String
      Property sDescription As String
      Property sEmail As String
      Property sSagePassport As String
      Property sName As String
      ''' <summary>
      ''' SetSmtpAccess is a Sub that takes the password and has no matching readable property.
      ''' sSmtpUser is read-write.
      ''' </summary>
      Sub SetSmtpAccess(ByVal sPassword As String)
      Property sSmtpUser As String
      Property bUsePasswordPolicy As Boolean
      Function vntUniversal70(ByVal nFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _SecUserCollection
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      ReadOnly Property Item(ByVal index As Object) As SecUser
      Function Count() As Integer
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object
   End Interface

   Public Interface _SecUsers
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      ''' <summary>
      ''' Only sUser is required. The other five parameters are optional, and bUsePasswordPolicy
      ''' defaults to False.
      ''' </summary>
      Function oAppend(ByVal sUser As String, Optional ByVal sDisplayName As String = "", Optional ByVal sDescription As String = "", Optional ByVal sEmail As String = "", Optional ByVal sSagePassport As String = "", Optional ByVal bUsePasswordPolicy As Boolean = False) As SecUser
      Function bDelete(ByVal vntIndex As Object) As Boolean
      ReadOnly Property Item(ByVal index As Object) As SecUser
      Function lCount() As Integer
      ReadOnly Property oItem(ByVal index As Object) As SecUser
      Function vntUniversal70(ByVal nFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _Semaphore
      ReadOnly Property sName As String
      ReadOnly Property sAtom As String
      ''' <summary>
      ''' On _Semaphore, bFailed is a property and sDescription a function. _SemaphoreCollection
      ''' reverses both.
      ''' </summary>
      ReadOnly Property bFailed As Boolean
      Function bValidate() As Boolean
      Sub Retry()
      Function sDescription() As String
      ReadOnly Property sLockStation As String
      ReadOnly Property sLockUser As String
      Sub Dispose()
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object
   End Interface

   Public Interface _SemaphoreCollection
      ''' <summary>
      ''' Add takes the same name, atom and mode as _ServerMandant.oCreateSemaphore, but it has no
      ''' bWaitOnLock parameter and no return value.
      ''' </summary>
      Sub Add(ByVal sName As String, ByVal sAtom As String, ByVal nMode As SemaphoreEnum)
      Function bFailed() As Boolean
      Sub Retry()
      ReadOnly Property sDescription As String
      ReadOnly Property sLockStation As String
      ReadOnly Property sLockUser As String
      Sub Dispose()
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object
   End Interface

   Public Interface _ServerMandant
      Function bDump(ByVal sServer As String, ByVal sGuid As String, ByVal sFile As String) As Boolean
      ReadOnly Property bTerminalServerClient As Boolean
      ReadOnly Property lConnectionID As Integer
      Sub Notify(ByVal sSemaphore As String)
      Function oCreateNotification(ByVal sSemaphore As String, Optional ByVal hWnd As Integer = 0) As Notification
      ''' <summary>
      ''' bWaitOnLock defaults to True. It is the only Optional Boolean in these interfaces whose
      ''' default is True, so omitting it has a different effect from omitting the other Boolean
      ''' options.
      ''' </summary>
      Function oCreateSemaphore(ByVal sName As String, ByVal sAtom As String, ByVal nMode As SemaphoreEnum, Optional ByVal bWaitOnLock As Boolean = True) As Semaphore
      Function oCreateSemaphoreCollection() As SemaphoreCollection
      ReadOnly Property oPublicDataSources As PublicDataSources
      ReadOnly Property oRegistry As RemoteRegistry
      ReadOnly Property sAppName As String
      Function sGetConnectionInfo(ByVal sApp As String, ByVal sUser As String) As String
      Function bResetConnectionInfo(ByVal sApp As String) As Boolean
      Function bSetConnectionInfo(ByVal sApp As String, ByVal sUser As String, ByVal sDatabase As String, ByVal sPWD As String) As Boolean
      ReadOnly Property sName As String
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object
   End Interface

   Public Interface _Session
      ReadOnly Property GetRealObject As Global.Renlarex.OfficeLine.Engine.Session
      ReadOnly Property nCountry As Short
      Function oCreateBenutzer(ByVal sName As String) As Benutzer
      ''' <summary>
      ''' nManId is a Short here. bExclusive defaults to False, and oSecurity and oAccessProject
      ''' both default to Nothing.
      ''' </summary>
      Function oCreateMandant(ByVal nManId As Short, Optional ByVal bExclusive As Boolean = False, Optional ByVal oSecurity As OLSecurity = Nothing, Optional ByVal oAccessProject As Object = Nothing) As Mandant
      ReadOnly Property oDevices As OLDataSourceCollection
      ReadOnly Property oLicense As License
      ReadOnly Property sAppName As String
      Sub Dispose()
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _StringCollection
      Sub Add(ByVal value As String, Optional ByVal key As String = Nothing)
      Function Count() As Integer
      Function GetEnumerator() As System.Collections.IEnumerator
      ReadOnly Property Item(ByVal index As Object) As String
      Sub Remove(ByVal index As Integer)
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _StringList
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      ReadOnly Property Item(ByVal index As Integer) As String
      Function Count() As Integer
      Sub Add(ByVal value As String)
      Sub Remove(ByVal index As Integer)
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object
   End Interface

   Public Interface _Umsatzsteuer
      ReadOnly Property GetRealObject As Global.Renlarex.OfficeLine.Engine.Umsatzsteuer
      ReadOnly Property bAnzahlungsrechnung As Boolean
      ReadOnly Property bIstIstVersteuerung As Boolean
      ReadOnly Property bZM As Boolean
      ReadOnly Property cSteuersatz As Decimal
      ReadOnly Property lGueltigAb As Integer
      ReadOnly Property nAltBuchenAuf As Short
      ReadOnly Property nAltBuchenVariante As Short
      ReadOnly Property nSteuerberechnung As Short
      ReadOnly Property nSteuercode As Short
      ReadOnly Property nSteuertyp As Short
      ReadOnly Property oWKz As Waehrung
      ''' <summary>
      ''' cSteuerBrutto and cSteuerNetto each take an amount and a period, and bCalcEuErwerb
      ''' defaults to False.
      ''' </summary>
      Function cSteuerBrutto(ByVal cBrutto As Decimal, ByVal lPeriode As Integer, Optional ByVal bCalcEuErwerb As Boolean = False) As Decimal
      Function cSteuerNetto(ByVal cNetto As Decimal, ByVal lPeriode As Integer, Optional ByVal bCalcEuErwerb As Boolean = False) As Decimal
      Function nSteuercodeEval(ByVal lBelegperiode As Integer, ByVal lBuchungsperiode As Integer) As Short
      Function cSteuersatzPeriode(ByVal lPeriode As Integer) As Decimal
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _UserProperty
      ReadOnly Property GetRealObject As Global.Renlarex.OfficeLine.Engine.UserDefinedField
      ReadOnly Property Description As String
      Property Name As String
      ''' <summary>
      ''' The brackets escape the keyword ReadOnly so that it can serve as a property name.
      ''' </summary>
      ReadOnly Property [ReadOnly] As Boolean
      ReadOnly Property Size As Integer
      ReadOnly Property DefaultValue As String
      ReadOnly Property Nullable As Boolean
      Property Value As Object
      ReadOnly Property IsWSEnabled As Boolean
      ReadOnly Property IsWSVisible As Boolean
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _UserPropertyCollection
      Inherits System.Collections.IEnumerable
      Default ReadOnly Property Item(ByVal index As Object) As UserProperty
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      Function Count() As Integer
      Function Exists(ByVal sKey As String) As Boolean
      ''' <summary>
      ''' Clone returns the UserPropertyCollection interface type, not the engine collection that
      ''' GetRealObject returns.
      ''' </summary>
      Function Clone() As UserPropertyCollection
      ReadOnly Property GetRealObject As Global.Renlarex.OfficeLine.Engine.UserDefinedFieldCollection
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _Utils
      Function GetAssemblyResources(ByVal assemblyFullPath As String) As Dictionary
      ''' <summary>
      ''' bInvalidLicense is ByRef, so the callee can report a value back through the caller's
      ''' variable alongside the String result.
      ''' </summary>
      Function GetUserLanguage(ByVal sAppName As String, ByVal sAppDevice As String, ByRef bInvalidLicense As Boolean) As String
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _Waehrung
      ReadOnly Property GetRealObject As Global.Renlarex.OfficeLine.Engine.Waehrung
      Function bConvertible(ByVal lPeriode As Integer, ByVal oCurrency As Waehrung) As Boolean
      Function bEUR() As Boolean
      Function bEURCompatible(ByVal lPeriode As Integer) As Boolean
      ''' <summary>
      ''' bEw and bFw take lPeriodeJahr, while the compatibility and floating checks take lPeriode.
      ''' </summary>
      Function bEw(ByVal lPeriodeJahr As Integer) As Boolean
      Function bEwCompatible(ByVal lPeriode As Integer) As Boolean
      Function bFloating(ByVal lPeriode As Integer, ByVal oCurrency As Waehrung) As Boolean
      Function bFw(ByVal lPeriodeJahr As Integer) As Boolean
      Function bFwFloating(ByVal lPeriode As Integer) As Boolean
      Function cCalcBetrag(ByVal nManID As Short, ByVal lPeriode As Integer, ByVal cBetrag As Decimal, ByVal dRate As Double, ByVal oCurrency As Waehrung, ByVal nDecimals As Short) As Decimal
      Function cRound(ByVal cValue As Decimal) As Decimal
      Function cRoundCash(ByVal cValue As Decimal) As Decimal
      ReadOnly Property cRundung As Decimal
      ''' <summary>
      ''' oCurrency is optional and defaults to Nothing.
      ''' </summary>
      Function dCalcRate(ByVal lPeriode As Integer, ByVal cBetragA As Decimal, ByVal cBetragB As Decimal, Optional ByVal oCurrency As Waehrung = Nothing) As Double
      Function dRateInfo(ByVal lPeriode As Integer, ByVal dRate As Double) As Double
      ReadOnly Property lBeitritt As Integer
      Function nBezug(ByVal lPeriode As Integer) As Integer
      ReadOnly Property nNks As Integer
      Function sAmountInLetters(ByVal cAmount As Decimal) As String
      Function sRate(ByVal lPeriode As Integer, ByVal dRate As Double) As String
      ReadOnly Property sWkz As String
      Function sWkzRate(ByVal lPeriode As Integer) As String
      ''' <summary>
      ''' dRate is a read-write property with three parameters, so both reading and writing name the
      ''' manID, the period and the mode, as in w.dRate(1, p, olCurrMittelkurs) = 1.5.
      ''' </summary>
      Property dRate(ByVal nManID As Short, ByVal lPeriode As Integer, ByVal nMode As WaehrungEnums) As Double
      Function dUmrechnungEw(ByVal nManID As Short, ByVal lPeriodeJahr As Integer, ByVal nMode As WaehrungEnums) As Double
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object
   End Interface

   Public Interface _WaehrungCollection
      Inherits System.Collections.IEnumerable
      ReadOnly Property Item(ByVal index As Object) As Waehrung
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      Function Count() As Integer
      Function Exists(ByVal sKey As String) As Boolean
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object
   End Interface

   Public Interface _Waehrungsumrechnung
      ''' <summary>
      ''' These are the same cCalc and Clear members that the Interop80 Waehrungsumrechnung wrapper
      ''' forwards to Engine.WaehrungUmrechnung.Calculate and Clear.
      ''' </summary>
      Function cCalc(ByVal cBetrag As Decimal) As Decimal
      Sub Clear()
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object
   End Interface

   Public Interface _Zahlungskondition
      ''' <summary>
      ''' Declares the same seventeen property names and types that the Interop80 Zahlungskondition
      ''' wrapper implements, and has no GetRealObject.
      ''' </summary>
      Property cSkontoprozent1 As Decimal
      Property cSkontoprozent2 As Decimal
      Property dtZessionDatum As Date
      Property nKKGueltigkeit As Short
      Property nZession As Short
      Property sAzv As String
      Property sInkassoart As String
      Property sKKGenehmigung As String
      Property sKKGesellschaft As String
      Property sKKInhaber As String
      Property sKKNummer As String
      Property sNettobedingung As String
      Property sSkontobedingung1 As String
      Property sSkontobedingung2 As String
      Property sVertreter As String
      Property sZahlungskond As String
      Property sZessionar As String
      Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object
   End Interface

   Public Interface __OLSecurity
      ''' <summary>
      ''' The Sub form of the AfterLoadUserGroups event declared on _OLSecurity.
      ''' </summary>
      Sub AfterLoadUserGroups()
   End Interface

   Public Interface __Waehrung
      ''' <summary>
      ''' Takes the same parameters as __Waehrung_QueryRateEventHandler, including the ByRef dRate.
      ''' </summary>
      Sub QueryRate(ByVal lPeriode As Integer, ByVal nMode As Short, ByRef dRate As Double)
   End Interface

   Public Interface __Waehrung_Event
      ''' <summary>
      ''' Declared with the delegate type, so handlers receive dRate ByRef, and Waehrung
      ''' implementers expose the event through this base.
      ''' </summary>
      Event QueryRate As __Waehrung_QueryRateEventHandler
   End Interface

End Namespace
