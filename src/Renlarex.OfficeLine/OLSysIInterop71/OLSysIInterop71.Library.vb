' The OLSysIInterop71 COM type library as the facade classes of this assembly implement it: interfaces, enums
' and event delegates, with the members the classes implement. Written beside the embedded definitions
' this folder already holds; the type library's own GUIDs and DispIds are not known here, so these carry none.
Imports System.Runtime.InteropServices

Namespace Global.OLSysIInterop71

   ''' <summary>
   ''' Field-level denied rights. The members are defined values rather than a count: 0, 1 and 4. No
   ''' member has the value 2. Because 1 and 4 sit on separate bits, a combined value such as 1 Or 4
   ''' = 5 can still be split back into both flags with And. The SecFormOption members below take a
   ''' single enFieldOptions in bValidate but a plain Integer in bSetDeniedRights and
   ''' lGetDeniedRights.
   ''' </summary>
   Public Enum enFieldOptions As Integer
      ' Values as Security.FieldRightOptions, which the classes pass them to.
      olFieldOptionNone = 0
      olFieldOptionVisiblePossible = 1
      ''' <summary>
      ''' The numbering jumps from 1 to 4 here, so code that loops over the values 0 to 4 would
      ''' reach 2 and 3, which are not members of this enum.
      ''' </summary>
      olFieldOptionEnablePossible = 4
   End Enum

   ''' <summary>
   ''' Takes no parameters and returns nothing, so AfterLoadUserGroups can only signal that the
   ''' event happened. A handler cannot report anything back through it.
   ''' </summary>
   Public Delegate Sub __OLSecurity_AfterLoadUserGroupsEventHandler()
   Public Delegate Sub __Task_DoBeepEventHandler()
   ''' <summary>
   ''' vntValue and bCancel are ByRef, so a handler can hand a value and a cancel flag back to the
   ''' code that raised the event. With several handlers attached, the delegate chain calls them in
   ''' order and passes the same variables along. If one handler sets bCancel = True and a later one
   ''' sets it back to False, the raiser sees False.
   ''' </summary>
   Public Delegate Sub __Task_GetValueEventHandler(ByVal sName As String, ByVal sPrompt As String, ByRef vntValue As Object, ByRef bCancel As Boolean)
   ''' <summary>
   ''' Has the same shape as the Message event plus a trailing ByVal MessageCode. Only nAnswer
   ''' travels back to the raiser, because it is the only ByRef parameter.
   ''' </summary>
   Public Delegate Sub __Task_Message2EventHandler(ByVal nTemplate As Short, ByVal sPrompt As String, ByRef nAnswer As Short, ByVal MessageCode As Integer)
   ''' <summary>
   ''' nTemplate arrives as a 16-bit Short and the handler's reply goes out through the ByRef
   ''' nAnswer. The answer stays whatever the raiser put in nAnswer if no handler writes to it.
   ''' </summary>
   Public Delegate Sub __Task_MessageEventHandler(ByVal nTemplate As Short, ByVal sPrompt As String, ByRef nAnswer As Short)
   ''' <summary>
   ''' Opens a progress display with a caption and an upper bound lMax. MeterUpdate later reports an
   ''' lCurrent against that bound and MeterRemove closes the display; this trio is declared
   ''' together in __Task_Event.
   ''' </summary>
   Public Delegate Sub __Task_MeterInitEventHandler(ByVal sMessage As String, ByVal lMax As Integer)
   Public Delegate Sub __Task_MeterRemoveEventHandler()
   ''' <summary>
   ''' lCurrent is passed by value and bCancel by reference. A handler can therefore stop the work
   ''' it is watching only by setting bCancel, not by changing the position.
   ''' </summary>
   Public Delegate Sub __Task_MeterUpdateEventHandler(ByVal lCurrent As Integer, ByRef bCancel As Boolean)
   ''' <summary>
   ''' Carries only the ByRef cancel flag, so an idle callback has nothing to report except whether
   ''' to stop.
   ''' </summary>
   Public Delegate Sub __Task_StatusIdleEventHandler(ByRef bCancel As Boolean)
   Public Delegate Sub __Task_StatusResetEventHandler()
   Public Delegate Sub __Task_StatusSetEventHandler(ByVal sMessage As String)
   ''' <summary>
   ''' dRate is the only ByRef parameter, so a QueryRate handler returns a rate for the given
   ''' lPeriode and nMode by writing to it. The raiser reads back whatever value is left in dRate
   ''' after the handlers have run.
   ''' </summary>
   Public Delegate Sub __Waehrung_QueryRateEventHandler(ByVal lPeriode As Integer, ByVal nMode As Short, ByRef dRate As Double)

   ''' <summary>
   ''' Abstract base with no implementation of its own. A concrete subclass must override every
   ''' MustOverride member, the three read/write properties included, or it will not compile. It is
   ''' a class, not an interface, so a type that already inherits another base class cannot also
   ''' take on this contract.
   ''' </summary>
   Public MustInherit Class BasicFunctionsWrapper
      Public MustOverride Function gbDebug() As Boolean
      ''' <summary>
      ''' Decimal version of gdRound below. The two differ only in the numeric type, so a caller
      ''' picks the one that matches its value and avoids a Decimal/Double conversion before
      ''' rounding.
      ''' </summary>
      Public MustOverride Function gcRound(ByVal c As Decimal, ByVal nDecimals As Short) As Decimal
      ''' <summary>
      ''' Unlike gcRound, which takes a count of decimals as a Short, this takes the rounding step
      ''' itself as a Decimal. The Double pair gdRound and gdRoundX repeats the same split.
      ''' </summary>
      Public MustOverride Function gcRoundX(ByVal cVal As Decimal, ByVal cRound As Decimal) As Decimal
      Public MustOverride Function gdRound(ByVal d As Double, ByVal nDecimals As Short) As Double
      Public MustOverride Function gdRoundX(ByVal dVal As Double, ByVal dRound As Double) As Double
      Public MustOverride Function gsAdminUser() As String
      Public MustOverride Function gsAppIDAbf() As String
      Public MustOverride Function gsAppIDBDE() As String
      Public MustOverride Function gsAppIDOLBI() As String
      Public MustOverride Function gsAppIDOLBI20() As String
      Public MustOverride Function gsAppIDOLBI25() As String
      Public MustOverride Function gsAppIDDMS() As String
      Public MustOverride Function gsAppIDRewe() As String
      Public MustOverride Function gsSubAppIDProduktion() As String
      Public MustOverride Function gsSubAppIDProduktkonfigurator() As String
      Public MustOverride Function gsSubAppIDSystem() As String
      Public MustOverride Function gsAppIDDMSExtern() As String
      Public MustOverride Function gsAppIDIntegration() As String
      Public MustOverride Function gsAppIDWorkflow() As String
      Public MustOverride Function gsDecrypt(ByVal sArg As String, ByVal sKey As String) As String
      Public MustOverride Function gsEncrypt(ByVal sArg As String, ByVal sKey As String) As String
      Public MustOverride Function gsEUR() As String
      Public MustOverride Function gsLibraryVersion() As String
      Public MustOverride Function gsMarketingName() As String
      ''' <summary>
      ''' Returns an Integer status and hands the computed value back through the ByRef cResult. The
      ''' caller therefore needs a Decimal variable, not a literal or a property. If the last
      ''' argument is left out, bSuppressNullDivision is False.
      ''' </summary>
      Public MustOverride Function glCalculate(ByVal sExpression As String, ByRef cResult As Decimal, Optional ByVal bSuppressNullDivision As Boolean = False) As Integer
      ''' <summary>
      ''' Both parameters are typed Object, so any two references can be compared without a cast.
      ''' The facade types' GetRealObject properties show that they wrap a separate real object, and
      ''' this function exists beside them for that comparison.
      ''' </summary>
      Public MustOverride Function gbSameRealObject(ByVal oWrapper1 As Object, ByVal oWrapper2 As Object) As Boolean
      Public MustOverride Function gsHtml2Rtf(ByVal sText As String) As String
      Public MustOverride Function gsHtml2PlainText(ByVal sText As String) As String
      Public MustOverride Function gbIsManagedService() As Boolean
      Public MustOverride Function gbIsSOOE() As Boolean
      ''' <summary>
      ''' Read/write, unlike gbIsTestModeQuestionAnswered and gbUseTestModeForPrinting, which are
      ''' read-only. Only this flag and gbIsActivationDelayed can be set through the wrapper.
      ''' </summary>
      Public MustOverride Property gbIsTestModeActivated As Boolean
      Public MustOverride ReadOnly Property gbIsTestModeQuestionAnswered As Boolean
      Public MustOverride Property gbIsActivationDelayed As Boolean
      Public MustOverride ReadOnly Property gbUseTestModeForPrinting As Boolean
      Public MustOverride Function gbCheckEmailAddress(ByVal sAddress As String) As Boolean
      ''' <summary>
      ''' Fourteen required parameters come first, then two optional ones that default to Nothing.
      ''' lPort is a Short, so a port value above 32767 cannot be passed without overflowing. Under
      ''' Visual Basic's default overflow checking, CShort(40000) throws OverflowException before
      ''' the call is ever made.
      ''' </summary>
      Public MustOverride Function gbSendMail(ByVal sServer As String, ByVal sSmtpUserName As String, ByVal sSmtpPassword As String, ByVal sAbsender As String, ByVal sEmpfaenger As String, ByVal sCc As String, ByVal sBCc As String, ByVal sSubject As String, ByVal sBody As String, ByVal lPort As Short, ByVal bUseSmtpOverTls As Boolean, ByVal bUseAuthentication As Boolean, ByVal bSkipCertValidation As Boolean, ByVal bIsBodyHTML As Boolean, Optional ByVal colAttachments As StringList = Nothing, Optional ByVal oSecUser As SecUser = Nothing) As Boolean
      Public MustOverride Function gsGetFullPath(ByVal sFileName As String) As String
      ''' <summary>
      ''' Read/write property among the functions. It is the only string value a caller can change
      ''' through the wrapper.
      ''' </summary>
      Public MustOverride Property sWorkerID As String
      Public MustOverride Function gsGetBuildInfoVersion() As String
      Public MustOverride Function gsGetRemoteRegistryPath() As String
      ''' <summary>
      ''' Returns pass or fail and fills the ByRef sMessages. A caller that wants the explanation
      ''' must pass a String variable.
      ''' </summary>
      Public MustOverride Function gbCheckPasswordPolicy(ByVal sPassword As String, ByRef sMessages As String) As Boolean
      Public MustOverride Function gsEinfacheUStIdPruefung(ByVal sEigeneUStId As String, ByVal sAngefragteUStId As String) As String
      Public MustOverride Function gsQualifizierteUStIdPruefung(ByVal sEigeneUStId As String, ByVal sAngefragteUStId As String, ByVal sFirmenName As String, ByVal sOrt As String, ByVal sPlz As String, ByVal sStrasse As String, ByVal sDruck As String) As String
      Public MustOverride Function gbPruefeUStIdFormat(ByVal sUStId As String, ByVal nCountry As Integer) As Boolean
      ''' <summary>
      ''' Returns False or True, with any error text written to the ByRef sErrorText, so the outcome
      ''' and its reason come back together.
      ''' </summary>
      Public MustOverride Function gbSetInfrastructurePassword(ByVal sOld As String, ByVal sNew As String, ByRef sErrorText As String) As Boolean
      Public MustOverride Function gbSEOSStartProgram(ByVal sURL As String) As Boolean
      Public MustOverride Function gbSEOSShowFile(ByVal sFileName As String) As Boolean
      ''' <summary>
      ''' The only member here that produces sSessionId, through a ByRef parameter. The signatures
      ''' of gUStIdPruefungATCheckUID and gUStIdPruefungATLogout take that value as ByVal input, so
      ''' the caller carries it from login to the check and then to the logout.
      ''' </summary>
      Public MustOverride Function gbUStIdPruefungATLogin(ByVal sTeilnehmerId As String, ByVal sBenutzerId As String, ByVal sPin As String, ByRef sSessionId As String, ByRef sReturnErrorText As String) As Boolean
      ''' <summary>
      ''' A Sub with no return value or ByRef output, so the caller gets no result back from the
      ''' logout.
      ''' </summary>
      Public MustOverride Sub gUStIdPruefungATLogout(ByVal sTeilnehmerId As String, ByVal sBenutzerId As String, ByVal sSessionId As String)
      ''' <summary>
      ''' All results come back through ByRef parameters: a numeric code, a text, a name and six
      ''' address lines. Each of those must be a String or Integer variable at the call site.
      ''' bWithAdresse is the only switch among the inputs.
      ''' </summary>
      Public MustOverride Sub gUStIdPruefungATCheckUID(ByVal sTeilnehmerId As String, ByVal sBenutzerId As String, ByVal sSessionId As String, ByVal sEigeneUStId As String, ByVal sAngefragteUStId As String, ByVal bWithAdresse As Boolean, ByRef lReturnCode As Integer, ByRef sReturnText As String, ByRef sName As String, ByRef sAdresse1 As String, ByRef sAdresse2 As String, ByRef sAdresse3 As String, ByRef sAdresse4 As String, ByRef sAdresse5 As String, ByRef sAdresse6 As String)
      ''' <summary>
      ''' The same name recurs on most interfaces below with an Integer selector and a ByRef
      ''' System.Array. The array itself is passed by reference, so an implementation can swap in a
      ''' different array that the caller then sees.
      ''' </summary>
      Public MustOverride Function vntUniversal71(ByVal nFunction As Integer, ByRef vntParams As System.Array) As Object
   End Class

   ''' <summary>
   ''' Adds no members of its own. A variable typed Adresse exposes exactly what _Adresse declares,
   ''' and the interfaces below that inherit from a single underscore interface follow the same
   ''' one-line pattern.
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

   Public Interface DataReader
      Inherits _DataReader
   End Interface

   Public Interface DataSourceSettings
      Inherits _DataSourceSettings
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

   ''' <summary>
   ''' Declares no members and inherits nothing. Through this type a caller can only hold the
   ''' reference, pass it on, for example as oErrors, or cast it to another type.
   ''' </summary>
   Public Interface ErrorCollection
   End Interface

   Public Interface ErrorItem
      Inherits _ErrorItem
   End Interface

   Public Interface GenericColumn
      Inherits _GenericColumn
   End Interface

   ''' <summary>
   ''' Empty like ErrorCollection. It is returned by _GenericRecordset.colFields, but no member can
   ''' be called on it without a cast.
   ''' </summary>
   Public Interface GenericColumnCollection
   End Interface

   Public Interface GenericRecordset
      Inherits _GenericRecordset
   End Interface

   Public Interface HistUser
      Inherits _HistUser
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

   ''' <summary>
   ''' No members, so _Session.oLicense hands back a reference that can only be passed along or
   ''' cast.
   ''' </summary>
   Public Interface License
   End Interface

   ''' <summary>
   ''' Empty, yet it is the return type of _Engine.oCreateMandant, oCreateMandantByDataSourceName
   ''' and _Session.oCreateMandant, as well as _Task.oMandant.
   ''' </summary>
   Public Interface Mandant
   End Interface

   ''' <summary>
   ''' Empty interface returned by _ServerMandant.oCreateNotification.
   ''' </summary>
   Public Interface Notification
   End Interface

   Public Interface OLDCMDef
      Inherits _OLDCMDef
   End Interface

   ''' <summary>
   ''' Empty interface returned by both colGetDCMDefList methods, so the result cannot be enumerated
   ''' or counted through this type.
   ''' </summary>
   Public Interface OLDCMDefCollection
   End Interface

   Public Interface OLDCMDefLists
      Inherits _OLDCMDefLists
   End Interface

   ''' <summary>
   ''' No members, although it is passed to and returned from many methods: oCreateSession, bCreate,
   ''' oOpenTemplate, oDS and the PublicDataSources members.
   ''' </summary>
   Public Interface OLDataSource
   End Interface

   Public Interface OLDataSourceCollection
      Inherits _OLDataSourceCollection
   End Interface

   ''' <summary>
   ''' Combines the _OLSecurity members with the AfterLoadUserGroups event from __OLSecurity_Event.
   ''' A class implementing OLSecurity must therefore declare that event too.
   ''' </summary>
   Public Interface OLSecurity
      Inherits _OLSecurity
      Inherits __OLSecurity_Event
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

   Public Interface RegistryAccess
      Inherits _RegistryAccess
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
   ''' Empty, while _SecRules takes and returns it in bAppend, Item and oItem.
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

   ''' <summary>
   ''' Joins _Task with __Task_Event. An implementing class must declare all ten events, and it
   ''' raises them through the matching Raise members of _Task.
   ''' </summary>
   Public Interface Task
      Inherits _Task
      Inherits __Task_Event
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
   ''' Joins _Waehrung with the QueryRate event from __Waehrung_Event, so an implementer must
   ''' declare QueryRate alongside the currency members.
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

   Public Interface _BIUpdate
      ''' <summary>
      ''' Besides the returned data source, the ByRef bMessage lets the implementation change the
      ''' caller's flag.
      ''' </summary>
      Function oOpenTemplate(ByRef bMessage As Boolean) As OLDataSource
      Function bInsertCubes(ByVal sClasse As String, ByVal sField As String, ByVal sTable As String, ByVal sCubesIDs As String) As Boolean
      Function bUpdateCubes(ByVal lCubeID As Integer, ByVal bSelected As Boolean, ByVal sXMLMusterDimension As String, ByVal sField As String, ByVal sClasse As String) As Boolean
      ''' <summary>
      ''' Both strings are ByRef, unlike the ByVal sClasse and sField of bInsertCubes and
      ''' bUpdateCubes. Callers must pass variables rather than literals if they want to see any
      ''' change.
      ''' </summary>
      Sub DeleteCubes(ByRef sClasse As String, ByRef sField As String)
      ''' <summary>
      ''' WriteOnly, so a data source can be assigned through this interface but never read back.
      ''' </summary>
      WriteOnly Property oDS As OLDataSource
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   ''' <summary>
   ''' Has no members and is not implemented by BasicFunctionsWrapper. The abstract class above is
   ''' what carries the functions.
   ''' </summary>
   Public Interface _BasicFunctionsWrapper
   End Interface

   Public Interface _Benutzer
      ReadOnly Property bValid As Boolean
      ''' <summary>
      ''' The preference is addressed by four strings: application, token, resource and property.
      ''' vntGetPreference reads it back with the same four keys.
      ''' </summary>
      Sub SetPreference(ByVal sAppName As String, ByVal sToken As String, ByVal sResource As String, ByVal sProperty As String, ByVal vntValue As Object)
      ReadOnly Property sName As String
      ''' <summary>
      ''' vntDefault is passed by value next to the four keys that SetPreference uses, and the
      ''' result is an untyped Object.
      ''' </summary>
      Function vntGetPreference(ByVal sAppName As String, ByVal sToken As String, ByVal sResource As String, ByVal sProperty As String, ByVal vntDefault As Object) As Object
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   ''' <summary>
   ''' Add takes an optional string key, which defaults to Nothing, while Remove takes only an
   ''' Integer. Item accepts an Object index, so it can take either kind at compile time.
   ''' </summary>
   Public Interface _BooleanCollection
      Inherits System.Collections.IEnumerable
      Sub Add(ByVal value As Boolean, Optional ByVal key As String = Nothing)
      Function Count() As Integer
      ''' <summary>
      ''' Shadows hides IEnumerable.GetEnumerator by name without removing it. An implementing class
      ''' must satisfy both, which one method can do with Implements
      ''' _BooleanCollection.GetEnumerator, System.Collections.IEnumerable.GetEnumerator. The same
      ''' applies to every Shadows GetEnumerator below.
      ''' </summary>
      Shadows Function GetEnumerator() As IEnumerator
      ReadOnly Property Item(ByVal index As Object) As Boolean
      Sub Remove(ByVal index As Integer)
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _ClientCallback
      Sub Create(ByVal callback As Object)
      Sub Terminate()
      Function bAllocTables(ByVal sTables As String) As Boolean
      Function sCreateSpt(ByVal sName As String, ByVal sSQL As String, ByVal bUseExtendedTimeout As Boolean) As String
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   ''' <summary>
   ''' Unlike _BooleanCollection, Item here takes an Integer index and Add has no key parameter, so
   ''' items can only be reached by position.
   ''' </summary>
   Public Interface _CurrencyList
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      ReadOnly Property Item(ByVal index As Integer) As Decimal
      Function Count() As Integer
      Sub Add(ByVal value As Decimal)
      Sub Remove(ByVal index As Integer)
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _DataReader
      Function bRead() As Boolean
      Sub ReaderClose()
      ReadOnly Property value(ByVal index As Object) As Object
      ReadOnly Property bHasRows As Boolean
      ReadOnly Property bIsDBNull(ByVal index As Object) As Boolean
      Function GetCurrency(ByVal index As Object) As Decimal
      Function GetDouble(ByVal index As Object) As Double
      ''' <summary>
      ''' GetInt returns a 16-bit Short and GetLong a 32-bit Integer. A value such as 40000 can be
      ''' returned as the GetLong result, but it is outside the range of GetInt's return type.
      ''' </summary>
      Function GetInt(ByVal index As Object) As Short
      Function GetLong(ByVal index As Object) As Integer
      Function GetSingle(ByVal index As Object) As Single
      Function GetString(ByVal index As Object) As String
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _DataSourceSettings
      Property Applications As String
      Property Args As String
      Property DatabaseName As String
      Property Description As String
      Property Name As String
      Property ServerName As String
      ''' <summary>
      ''' The only read-only setting here. ServerType can be read but not assigned through this
      ''' interface, while the other settings are read/write.
      ''' </summary>
      ReadOnly Property ServerType As Integer
      Property ServerVersion As Integer
      Property Station As String
      Property Tag As String
      Property MandantInfo As String
      Property ConnectionInfo As String
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   ''' <summary>
   ''' Lookup is by string key only, and the count is a function named nCount rather than Count.
   ''' </summary>
   Public Interface _Dictionary
      Inherits System.Collections.IEnumerable
      Function bExists(ByVal sKey As String) As Boolean
      Shadows Function GetEnumerator() As IEnumerator
      ReadOnly Property Item(ByVal sKey As String) As DictionaryItem
      Function nCount() As Integer
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _DictionaryItem
      Property Name As String
      Property value As String
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _Engine
      ''' <summary>
      ''' hWnd defaults to Nothing, which for an Integer is 0. oClientCallback and oErrors default
      ''' to null references.
      ''' </summary>
      Function oCreateSession(ByVal oDataSource As OLDataSource, ByVal sAppName As String, ByVal sBenutzer As String, ByVal sPasswort As String, Optional ByVal hWnd As Integer = Nothing, Optional ByVal oClientCallback As Object = Nothing, Optional ByVal oErrors As ErrorCollection = Nothing) As Session
      ''' <summary>
      ''' The Global. prefix makes DAO resolve from the root namespace, so a nested namespace or
      ''' type named DAO cannot take its place. The two trailing optionals let an Access database
      ''' and a linked-table list be passed as well.
      ''' </summary>
      Function oCreateSessionByDataSourceName(ByVal sDataSourceName As String, ByVal sAppName As String, ByVal sBenutzer As String, ByVal sPasswort As String, Optional ByVal hWnd As Integer = Nothing, Optional ByVal oClientCallback As Object = Nothing, Optional ByVal oErrors As ErrorCollection = Nothing, Optional ByVal oAccessDB As Global.DAO.Database = Nothing, Optional ByVal sLinkedTabelsList As String = Nothing) As Session
      ''' <summary>
      ''' nManID is an Integer here, while _Session.oCreateMandant takes a Short nManId. A caller
      ''' moving between the two must make sure the ID fits in 16 bits.
      ''' </summary>
      Function oCreateMandant(ByVal oDataSource As OLDataSource, ByVal sAppName As String, ByVal nManID As Integer, ByVal sBenutzer As String, ByVal sPassword As String, Optional ByVal hWnd As Integer = Nothing, Optional ByVal oClientCallback As Object = Nothing, Optional ByVal oSecurity As OLSecurity = Nothing) As Mandant
      Function oCreateMandantByDataSourceName(ByVal sDataSourceName As String, ByVal sAppName As String, ByVal nManID As Integer, ByVal sBenutzer As String, ByVal sPassword As String, Optional ByVal hWnd As Integer = Nothing, Optional ByVal oClientCallback As Object = Nothing, Optional ByVal oSecurity As OLSecurity = Nothing) As Mandant
      ''' <summary>
      ''' Both parameters are optional: sAppName defaults to an empty string and oErrors to Nothing.
      ''' </summary>
      Sub ValidateEnvironment(Optional ByVal sAppName As String = "", Optional ByVal oErrors As ErrorCollection = Nothing)
      Function oCreateApplicationDevice(ByVal oDataSource As DataSourceSettings) As OLDataSource
      Sub Dispose()
      ReadOnly Property oErrors As ErrorCollection
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _ErrorItem
      ReadOnly Property bWarning As Boolean
      Property lNumber As Integer
      Property sDescription As String
      Property sSource As String
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _GenericColumn
      ReadOnly Property lAdoDbDataType As AdoDbDataType
      ReadOnly Property lAdoNetDataType As AdoNetDataType
      ReadOnly Property bIstAutoIncrement As Boolean
      ReadOnly Property bIstRowVersion As Boolean
      ReadOnly Property lMaxLenght As Integer
      ReadOnly Property sName As String
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _GenericRecordset
      Sub CloseRs()
      Sub MoveFirst()
      Sub MoveLast()
      Sub MoveNext()
      Sub MovePrevious()
      ''' <summary>
      ''' lStartingPoint defaults to GenericRecordsetBookmarkEnum.Current when omitted, so Move(n)
      ''' moves relative to the current record.
      ''' </summary>
      Sub Move(ByVal lNbOfRecords As Integer, Optional ByVal lStartingPoint As GenericRecordsetBookmarkEnum = GenericRecordsetBookmarkEnum.Current)
      Sub AddNew()
      Sub Update()
      ''' <summary>
      ''' The brackets escape the Delete keyword so that it can be used as a member name. Callers
      ''' write rs.Delete() as usual.
      ''' </summary>
      Sub [Delete]()
      Sub CancelUpdate()
      ReadOnly Property EOF As Boolean
      ReadOnly Property BOF As Boolean
      ReadOnly Property RecordCount As Integer
      ReadOnly Property FieldCount As Integer
      ''' <summary>
      ''' A parameterized property that can be both read and assigned, with an Object index.
      ''' </summary>
      Property Value(ByVal index As Object) As Object
      ReadOnly Property colFields As GenericColumnCollection
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _HistUser
      ReadOnly Property sDisplayName As String
      ReadOnly Property sUserName As String
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _InputMask
      Function nEvalPresetLen(ByVal sKey As String) As Short
      ''' <summary>
      ''' The last optional parameter is ByRef. A caller passing a Boolean variable can read bValid
      ''' after the call, while a caller omitting it never sees the written value.
      ''' </summary>
      Function sFormat(ByVal sExp As String, Optional ByVal bPartial As Boolean = False, Optional ByRef bValid As Boolean = False) As String
      ReadOnly Property sLwb As String
      ReadOnly Property sMask As String
      ReadOnly Property sPresets As String
      ReadOnly Property sShortcuts As String
      ReadOnly Property sUpb As String
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _Int32Collection
      Inherits System.Collections.IEnumerable
      Sub Add(ByVal value As Int32, Optional ByVal key As String = Nothing)
      Function Count() As Integer
      Shadows Function GetEnumerator() As IEnumerator
      ReadOnly Property Item(ByVal index As Object) As Int32
      Sub Remove(ByVal index As Integer)
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _IntegerList
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      ReadOnly Property Item(ByVal index As Integer) As Integer
      Function Count() As Integer
      Sub Add(ByVal value As Integer)
      Sub Remove(ByVal index As Integer)
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _OLDCMDef
      Property sName As String
      Property sClass As String
      Property lPrio As Integer
      Property sDescription As String
      Property lLibraryModel As LibraryModelTyp
      Property sAssemblyIdentifier As String
      Property bCheckAssemblyVersion As Boolean
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _OLDCMDefLists
      ''' <summary>
      ''' There are two parallel families. The Customizing methods address a list by its name as a
      ''' String, while the others take a DCMDefListID value.
      ''' </summary>
      Function bAddDCMDefCustomizing(ByVal sDCMDefListName As String, ByVal oDCMDef As OLDCMDef) As Boolean
      Function bAddDCMDef(ByVal lDCMDefListID As DCMDefListID, ByVal oDCMDef As OLDCMDef) As Boolean
      Function bDeleteDCMDefCustomizing(ByVal sDCMDefListName As String, ByVal sDCMDefName As String) As Boolean
      Function bDeleteDCMDef(ByVal lDCMDefListID As DCMDefListID, ByVal sDCMDefName As String) As Boolean
      Function colGetDCMDefListCustomizing(ByVal sDCMDefListName As String) As OLDCMDefCollection
      Function colGetDCMDefList(ByVal lDCMDefListID As DCMDefListID) As OLDCMDefCollection
      ''' <summary>
      ''' Create and SaveFile take no arguments and return nothing. Neither their effects nor the
      ''' order in which they are called is visible through this interface.
      ''' </summary>
      Sub Create()
      Sub SaveFile()
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _OLDataSourceCollection
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As IEnumerator
      ReadOnly Property Item(ByVal key As String) As OLDataSource
      Function nCount() As Integer
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _OLSecurity
      Function bCreate(ByVal oDS As OLDataSource, Optional ByVal oSecurity As OLSecurity = Nothing, Optional ByVal oAccessProject As Object = Nothing) As Boolean
      Function bCreateForAzure(ByVal oDS As OLDataSource, ByVal oDSMaster As OLDataSource, Optional ByVal oSecurity As OLSecurity = Nothing, Optional ByVal oAccessProject As Object = Nothing) As Boolean
      ''' <summary>
      ''' Declared As Object despite the b prefix. Under Option Strict On, a caller needs an
      ''' explicit conversion such as CBool to use the result as a Boolean. bSetParentGroup is
      ''' declared the same way.
      ''' </summary>
      Function bDropParentGroup(ByVal sParentGroup As String, ByVal sChildGroup As String) As Object
      Function bSetParentGroup(ByVal sParentGroup As String, ByVal sChildGroup As String) As Object
      ''' <summary>
      ''' A read-only property with a parameter: colNTUser("name") returns a SecUserCollection for
      ''' that name.
      ''' </summary>
      ReadOnly Property colNTUser(ByVal sName As String) As SecUserCollection
      Sub Destroy()
      ReadOnly Property oClients As SecClients
      ReadOnly Property oErrors As ErrorCollection
      ReadOnly Property oFormPermissions As SecFormPermissions
      ReadOnly Property oGroups As SecGroups
      ReadOnly Property oPermissions As SecPermissions
      ReadOnly Property oUsers As SecUsers
      ''' <summary>
      ''' Returns the same collection type as colNTUser, with no arguments.
      ''' </summary>
      Function goGetAppendableUsers() As SecUserCollection
      Function vntUniversal71(ByVal nFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _ParameterBag
      Function bEmpty() As Boolean
      Function bExist(ByVal sKey As String) As Boolean
      Sub Clear()
      ''' <summary>
      ''' Typed accessors over one key space: sItem, lItem, nItem, cItem, oItem and vntItem all take
      ''' an sKey. lGetParamterTypeCode reports a ParameterBagTypeCodes value for a key.
      ''' </summary>
      Property sItem(ByVal sKey As String) As String
      Property lItem(ByVal sKey As String) As Integer
      Property nItem(ByVal sKey As String) As Short
      Property cItem(ByVal sKey As String) As Decimal
      ''' <summary>
      ''' WriteOnly, unlike its typed siblings. A VBA Collection can be stored under a key here but
      ''' not read back through colItem.
      ''' </summary>
      WriteOnly Property colItem(ByVal sKey As String) As Global.VBA.Collection
      Function colKeys() As ParameterBagKeys
      Property oItem(ByVal sKey As String) As Object
      Property vntItem(ByVal sKey As String) As Object
      Function lGetParamterTypeCode(ByVal sKey As String) As ParameterBagTypeCodes
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _ParameterBagKeys
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _Periode
      ReadOnly Property bBeginnIsValidDate As Boolean
      ReadOnly Property bGesperrt As Boolean
      ReadOnly Property dtBeginn As Date
      ReadOnly Property lPeriode As Integer
      ReadOnly Property nJahr As Short
      ReadOnly Property nPeriode As Short
      ReadOnly Property sBezeichnungJahr As String
      ReadOnly Property sBezeichnungKurz As String
      ReadOnly Property sBezeichnungPeriode As String
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _PeriodeCollection
      Inherits System.Collections.IEnumerable
      ''' <summary>
      ''' A second enumerator function beside the Shadows GetEnumerator. An implementer has to
      ''' provide both, and may return the same enumerator from each.
      ''' </summary>
      Function GetEnumerator1() As System.Collections.IEnumerator
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      Function Count() As Integer
      ReadOnly Property Item(ByVal index As Object) As Periode
      Function Exists(ByVal sKey As String) As Boolean
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _PublicDataSources
      Inherits System.Collections.IEnumerable
      ReadOnly Property oItem(ByVal index As Object) As OLDataSource
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      Function bAdd(ByVal oDatasource As OLDataSource) As Boolean
      Function bDelete(ByVal sName As String) As Boolean
      Function bRefresh(Optional ByVal sApplication As String = "") As Boolean
      Function bUpdate(ByVal oDatasource As OLDataSource) As Boolean
      ''' <summary>
      ''' The two counts have different types: lRegManCount is a 32-bit Integer, while nCount is a
      ''' 16-bit Short that tops out at 32767.
      ''' </summary>
      ReadOnly Property lRegManCount As Integer
      ReadOnly Property nCount As Short
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _RegistryAccess
      ''' <summary>
      ''' bAllUsers comes first in every member of this interface that reads or writes a registry
      ''' value. sKey is optional and defaults to an empty string.
      ''' </summary>
      Function colEnumKey(ByVal bAllUsers As Boolean, ByVal sSubKey As String, Optional ByVal sKey As String = "") As Global.VBA.Collection
      Function colEnumValue(ByVal bAllUsers As Boolean, ByVal sSubKey As String, Optional ByVal sKey As String = "") As Global.VBA.Collection
      Sub DeleteKey(ByVal bAllUsers As Boolean, ByVal sSubKey As String, Optional ByVal sKey As String = "")
      Sub DeleteValue(ByVal bAllUsers As Boolean, ByVal sSubKey As String, ByVal sValue As String, Optional ByVal sKey As String = "")
      Sub SetValueLong(ByVal bAllUsers As Boolean, ByVal sSubKey As String, ByVal sValue As String, ByVal lData As Integer, Optional ByVal sKey As String = "")
      Sub SetValueText(ByVal bAllUsers As Boolean, ByVal sSubKey As String, ByVal sValue As String, ByVal sData As String, Optional ByVal sKey As String = "")
      ''' <summary>
      ''' [Object] in brackets names the same type as Object. vntDefault is optional and defaults to
      ''' Nothing.
      ''' </summary>
      Function vntQueryValue(ByVal bAllUsers As Boolean, ByVal sSubKey As String, ByVal sValue As String, Optional ByVal vntDefault As [Object] = Nothing, Optional ByVal sKey As String = "") As Object
      Function GetRegDefaultKey() As String
      ''' <summary>
      ''' Takes an explicit sRoot string instead of the bAllUsers flag used by the other members of
      ''' this interface.
      ''' </summary>
      Function vntPublicQueryValue(ByVal sRoot As String, ByVal sSubKey As String, ByVal sValue As String, Optional ByVal vntDefault As [Object] = Nothing) As Object
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _RemoteRegistry
      ''' <summary>
      ''' Matches the RegistryAccess members without the leading bAllUsers flag. The same sSubKey,
      ''' sValue and optional sKey parameters remain.
      ''' </summary>
      Function  colEnumKey(ByVal sSubKey As String, Optional ByVal sKey As String = "") As Global.VBA.Collection
      Function  colEnumValue(ByVal sSubKey As String, Optional ByVal sKey As String = "") As Global.VBA.Collection
      Sub DeleteKey(ByVal sSubKey As String, Optional ByVal sKey As String = "")
      Sub DeleteValue(ByVal sSubKey As String, ByVal sValue As String, Optional ByVal sKey As String = "")
      Sub SetValueLong(ByVal sSubKey As String, ByVal sValue As String, ByVal lData As Integer, Optional ByVal sKey As String = "")
      Sub SetValueText(ByVal sSubKey As String, ByVal sValue As String, ByVal sData As String, Optional ByVal sKey As String = "")
      Function  vntQueryValue(ByVal sSubKey As String, ByVal sValue As String, Optional ByVal vntDefault As Object = Nothing, Optional ByVal sKey As String = "") As Object
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _SecClient
      Function bRefresh() As Boolean
      Function bUpdate() As Boolean
      Property nManID As Short
      Property nRight As SecClientEnum
      Property nUserType As SecUserEnum
      ReadOnly Property sKey As String
      Property sUserName As String
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _SecClients
      Inherits System.Collections.IEnumerable
      ''' <summary>
      ''' Exposes the Security namespace's SecClients object behind this interface, typed to that
      ''' class rather than to an interface. Code that uses it depends on the concrete class.
      ''' </summary>
      ReadOnly Property GetRealObject As Global.Renlarex.OfficeLine.Security.SecClients
      Shadows Function GetEnumerator() As IEnumerator
      Function bAppend(ByVal oClient As SecClient) As Boolean
      Function bDelete(ByVal vntIndex As Object) As Boolean
      ReadOnly Property Item(ByVal index As Object) As SecClient
      Function lCount() As Integer
      ''' <summary>
      ''' Returns a SecClientEnum rather than a Boolean. nValidateGroup has the same shape, with
      ''' sGroup in place of sUser.
      ''' </summary>
      Function nValidate(ByVal nManId As Short, ByVal nRight As SecRightsEnum, ByVal sUser As String) As SecClientEnum
      Function nValidateGroup(ByVal nManId As Short, ByVal nRight As SecRightsEnum, ByVal sGroup As String) As SecClientEnum
      ReadOnly Property oItem(ByVal index As Object) As SecClient
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _SecFormOption
      ''' <summary>
      ''' lDeniedRights is a plain Integer, while bValidate takes one enFieldOptions value. A
      ''' combined value such as 5 (1 Or 4) can therefore be stored here but not named by a single
      ''' enum member.
      ''' </summary>
      Function bSetDeniedRights(ByVal nUserType As SecUserEnum, ByVal sUserName As String, ByVal lDeniedRights As Integer) As Boolean
      Function bUpdate() As Boolean
      Function bValidate(ByVal nManId As Short, ByVal nDeniedRight As enFieldOptions, ByVal sUserName As String) As Boolean
      Function bValidateGroup(ByVal nManId As Short, ByVal nDeniedRight As enFieldOptions, ByVal sGroupName As String) As Boolean
      Function lGetDeniedRights(ByVal nUserType As SecUserEnum, ByVal sUserName As String) As Integer
      ''' <summary>
      ''' A Short here, while _SecOption.nMask is an Integer. Mask values above 32767 fit the option
      ''' type but not the form-option type.
      ''' </summary>
      Property nMask As Short
      Property sControlKey As String
      Property sDescription As String
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _SecFormOptions
      Inherits System.Collections.IEnumerable
      ReadOnly Property GetRealObject As Global.Renlarex.OfficeLine.Security.SecFormOptions
      Shadows Function GetEnumerator() As IEnumerator
      Function bAppend(ByVal oFormOption As SecFormOption) As Boolean
      Function bDelete(ByVal vntIndex As Object) As Boolean
      ReadOnly Property Item(ByVal index As Object) As SecFormOption
      Function lCount() As Integer
      ReadOnly Property oItem(ByVal index As Object) As SecFormOption
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _SecFormPermission
      Function bUpdate() As Boolean
      ReadOnly Property oFormOptions As SecFormOptions
      Property sDescription As String
      Property sFormName As String
      Property sGroup As String
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _SecFormPermissions
      Inherits System.Collections.IEnumerable
      ReadOnly Property GetRealObject As Global.Renlarex.OfficeLine.Security.SecFormPermissions
      Shadows Function GetEnumerator() As IEnumerator
      Function bAppend(ByVal oFormPermission As SecFormPermission) As Boolean
      Function bDelete(ByVal vntIndex As Object) As Boolean
      ReadOnly Property Item(ByVal index As Object) As SecFormPermission
      Function lCount() As Integer
      ReadOnly Property oItem(ByVal index As Object) As SecFormPermission
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _SecGroup
      Function bGroupIsGroupMember(ByVal sGroup As String) As Boolean
      ReadOnly Property oGroups As SecGroups
      ReadOnly Property oUsers As SecUsers
      Property sName As String
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _SecGroups
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As IEnumerator
      ''' <summary>
      ''' Takes a group name and returns the new SecGroup. Unlike bAppend in the other Sec
      ''' collections, no ready-made object is passed in.
      ''' </summary>
      Function oAppend(ByVal sGroup As String) As SecGroup
      Function bDelete(ByVal vntIndex As Object) As Boolean
      ReadOnly Property Item(ByVal index As Object) As SecGroup
      Function lCount() As Integer
      ReadOnly Property oItem(ByVal index As Object) As SecGroup
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _SecMethods
      ''' <summary>
      ''' Returns a Boolean. gSetUserPWD takes the same four arguments but returns nothing, so only
      ''' this variant reports the outcome as a value.
      ''' </summary>
      Function gbTrySetUserPWD(ByVal sDataSourceName As String, ByVal sUser As String, ByVal sPwdOld As String, ByVal sPwdNew As String) As Boolean
      Sub gSetUserPWD(ByVal sDataSourceName As String, ByVal sUser As String, ByVal sPwdOld As String, ByVal sPwdNew As String)
      Function gsOLUserName(ByVal sUser As String) As String
      Function vntUniversal71(ByVal nFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _SecOption
      Function bSetRights(ByVal nUserType As SecUserEnum, ByVal sUserName As String, ByVal lRights As Integer) As Boolean
      Function bUpdate() As Boolean
      Function bValidate(ByVal nManId As Short, ByVal nRight As SecRightsEnum, ByVal sUser As String) As Boolean
      Function bValidateGroup(ByVal nManId As Short, ByVal nRight As SecRightsEnum, ByVal sGroup As String) As Boolean
      Function lGetRights(ByVal nUserType As SecUserEnum, ByVal sUserName As String) As Integer
      Property nMask As Integer
      Property sDescription As String
      Property sName As String
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _SecOptions
      Inherits System.Collections.IEnumerable
      ReadOnly Property GetRealObject As Global.Renlarex.OfficeLine.Security.SecOptions
      Shadows Function GetEnumerator() As IEnumerator
      Function bAppend(ByVal oOption As SecOption) As Boolean
      Function bDelete(ByVal vntIndex As Object) As Boolean
      ReadOnly Property Item(ByVal index As Object) As SecOption
      Function lCount() As Integer
      ReadOnly Property oItem(ByVal index As Object) As SecOption
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _SecParameter
      Property lId As Integer
      Property nOperator As SecOperatorsEnum
      Property nUserType As SecUserEnum
      ReadOnly Property sKey As String
      Property sUserName As String
      Property vntValue1 As Object
      Property vntValue2 As Object
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _SecParameters
      Inherits System.Collections.IEnumerable
      ReadOnly Property GetRealObject As Global.Renlarex.OfficeLine.Security.SecParameters
      Shadows Function GetEnumerator() As IEnumerator
      Function bAppend(ByVal oParameter As SecParameter) As Boolean
      Function bDelete(ByVal vntIndex As Object) As Boolean
      ReadOnly Property Item(ByVal index As Object) As SecParameter
      Function lCount() As Integer
      ReadOnly Property oItem(ByVal index As Object) As SecParameter
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _SecPermission
      Function bUpdate() As Boolean
      ReadOnly Property oOptions As SecOptions
      ReadOnly Property oRules As SecRules
      Property sDescription As String
      Property sGroup As String
      Property sName As String
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _SecPermissions
      Inherits System.Collections.IEnumerable
      ReadOnly Property GetRealObject As Global.Renlarex.OfficeLine.Security.SecPermissions
      Shadows Function GetEnumerator() As IEnumerator
      Function bAppend(ByVal oPermission As SecPermission) As Boolean
      Function bDelete(ByVal vntIndex As Object) As Boolean
      ReadOnly Property Item(ByVal index As Object) As SecPermission
      Function lCount() As Integer
      ReadOnly Property oItem(ByVal index As Object) As SecPermission
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _SecRules
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      Function bAppend(ByVal oRule As SecRule) As Boolean
      Function bDelete(ByVal vntIndex As Object) As Boolean
      ReadOnly Property Item(ByVal index As Object) As SecRule
      Function lCount() As Integer
      ReadOnly Property oItem(ByVal index As Object) As SecRule
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _SecUser
      ''' <summary>
      ''' The deputy members are keyed by the pair nManId and sAppID. bSetDeputy takes the deputy as
      ''' an Object, while bIsDeputyOf takes a typed SecUser.
      ''' </summary>
      Function bIsDeputyOf(ByVal oDeputeedUser As SecUser, ByVal nManId As Short, ByVal sAppID As String) As Boolean
      Property bNTGroup As Boolean
      Function bSetDBRights(ByVal nDBRights As SecDBRightsEnum) As Boolean
      Function bSetDeputy(ByVal oDeputy As Object, ByVal nManId As Short, ByVal sAppID As String) As Boolean
      Function bSetDeputyState(ByVal nManId As Short, ByVal sAppID As String, ByVal lState As DeputyStateEnum) As Boolean
      Function bUpdate() As Boolean
      Function colDeputeed(ByVal nManId As Short, ByVal sAppID As String) As SecUserCollection
      Function nGetDBRights() As SecDBRightsEnum
      Function nGetDeputyState(ByVal nManId As Short, ByVal sAppID As String) As DeputyStateEnum
      ''' <summary>
      ''' Returns Object, mirroring the Object parameter of bSetDeputy. Callers must cast to SecUser
      ''' before calling its members.
      ''' </summary>
      Function oGetDeputy(ByVal nManId As Short, ByVal sAppID As String) As Object
      ReadOnly Property oGroups As SecGroups
      Property sDBName As String
      Property sDisplayName As String
      Property sDescription As String
      Property sEmail As String
      Property sSagePassport As String
      Property sName As String
      Sub SetSmtpAccess(ByVal sPassword As String)
      Property sSmtpUser As String
      Property bUsePasswordPolicy As Boolean
      Function vntUniversal71(ByVal nFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _SecUserCollection
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      ReadOnly Property Item(ByVal index As Object) As SecUser
      Function Count() As Integer
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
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
      Function vntUniversal71(ByVal nFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _Semaphore
      ReadOnly Property sName As String
      ReadOnly Property sAtom As String
      ReadOnly Property bFailed As Boolean
      Function bValidate() As Boolean
      Sub Retry()
      Function sDescription() As String
      ReadOnly Property sLockStation As String
      ReadOnly Property sLockUser As String
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _SemaphoreCollection
      ''' <summary>
      ''' A Sub with no return value, unlike _ServerMandant.oCreateSemaphore. The collection's
      ''' bFailed, sLockStation and sLockUser are what a caller reads afterwards.
      ''' </summary>
      Sub Add(ByVal sName As String, ByVal sAtom As String, ByVal nMode As SemaphoreEnum)
      Function bFailed() As Boolean
      Sub Retry()
      ReadOnly Property sDescription As String
      ReadOnly Property sLockStation As String
      ReadOnly Property sLockUser As String
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _ServerMandant
      Function bDump(ByVal sServer As String, ByVal sGuid As String, ByVal sFile As String) As Boolean
      ReadOnly Property bTerminalServerClient As Boolean
      ReadOnly Property lConnectionID As Integer
      Sub Notify(ByVal sSemaphore As String)
      ''' <summary>
      ''' hWnd defaults to 0 when omitted.
      ''' </summary>
      Function oCreateNotification(ByVal sSemaphore As String, Optional ByVal hWnd As Integer = 0) As Notification
      ''' <summary>
      ''' bWaitOnLock is optional and defaults to True, so callers that omit it get the waiting
      ''' behaviour. Pass False explicitly to avoid it.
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
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _Session
      ReadOnly Property nCountry As Short
      Function oCreateBenutzer(ByVal sName As String) As Benutzer
      ''' <summary>
      ''' All three trailing parameters are optional. bExclusive defaults to False, and oSecurity
      ''' and oAccessProject default to Nothing.
      ''' </summary>
      Function oCreateMandant(ByVal nManId As Short, Optional ByVal bExclusive As Boolean = False, Optional ByVal oSecurity As OLSecurity = Nothing, Optional ByVal oAccessProject As Object = Nothing) As Mandant
      ReadOnly Property oDevices As OLDataSourceCollection
      ReadOnly Property oLicense As License
      ReadOnly Property sAppName As String
      Sub Dispose()
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _StringCollection
      Inherits System.Collections.IEnumerable
      Sub Add(ByVal value As String, Optional ByVal key As String = Nothing)
      Function Count() As Integer
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      ReadOnly Property Item(ByVal index As Object) As String
      Sub Remove(ByVal index As Integer)
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _StringList
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      ReadOnly Property Item(ByVal index As Integer) As String
      Function Count() As Integer
      Sub Add(ByVal value As String)
      Sub Remove(ByVal index As Integer)
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _Task
      ''' <summary>
      ''' Read-only parameterized properties that take the default to use as an argument. oOptional
      ''' has the same signature.
      ''' </summary>
      ReadOnly Property vntOptional(ByVal sName As String, ByVal vntDefault As Object) As Object
      ReadOnly Property oOptional(ByVal sName As String, ByVal vntDefault As Object) As Object
      ''' <summary>
      ''' Read/write parameterized properties keyed by name. vntProperty and oProperty both take a
      ''' name and return Object.
      ''' </summary>
      Property vntProperty(ByVal sName As String) As Object
      Property oProperty(ByVal sName As String) As Object
      Function bExecute() As Boolean
      ''' <summary>
      ''' Declared as a trio with no arguments or results. Nothing here tracks whether a transaction
      ''' is open, so any pairing rules belong to the implementation.
      ''' </summary>
      Sub BeginTrans()
      Sub RollbackTrans()
      Sub CommitTrans()
      Sub Dispose()
      ReadOnly Property oMandant As Mandant
      ''' <summary>
      ''' Each Raise member corresponds to one event of __Task_Event, which lets code outside the
      ''' class trigger the events that only the class itself could raise.
      ''' </summary>
      Sub RaiseDoBeep()
      Sub RaiseGetValue(ByVal sName As String, ByVal sPrompt As String, ByRef oValue As Object, ByRef bCancel As Boolean)
      ''' <summary>
      ''' nTemplate is an Integer here but a Short in the Message delegate, so the implementer must
      ''' narrow it, for example with CShort. A value outside -32768 to 32767 then raises
      ''' OverflowException under Visual Basic's default checking.
      ''' </summary>
      Sub RaiseMessage(ByVal nTemplate As Integer, ByVal sPrompt As String, ByRef nAnswer As Short)
      Sub RaiseMessage2(ByVal nTemplate As Short, ByVal sPrompt As String, ByRef nAnswer As Short, ByVal MessageCode As Integer)
      Sub RaiseMeterInit(ByVal sMessage As String, ByVal lMax As Integer)
      Sub RaiseMeterRemove()
      ''' <summary>
      ''' Both parameters are optional, including the ByRef bCancel. When a caller omits it, the
      ''' cancel value a handler writes back is lost.
      ''' </summary>
      Sub RaiseMeterUpdate(Optional ByVal lCurrent As Integer = 0, Optional ByRef bCancel As Boolean = False)
      Sub RaiseStatusIdle(ByRef bCancel As Boolean)
      Sub RaiseStatusReset()
      Sub RaiseStatusSet(ByVal sMessage As String)
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _Umsatzsteuer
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
      ''' cSteuerBrutto and cSteuerNetto share a shape: an amount, a period and an optional
      ''' bCalcEuErwerb flag, which defaults to False.
      ''' </summary>
      Function cSteuerBrutto(ByVal cBrutto As Decimal, ByVal lPeriode As Integer, Optional ByVal bCalcEuErwerb As Boolean = False) As Decimal
      Function cSteuerNetto(ByVal cNetto As Decimal, ByVal lPeriode As Integer, Optional ByVal bCalcEuErwerb As Boolean = False) As Decimal
      Function nSteuercodeEval(ByVal lBelegperiode As Integer, ByVal lBuchungsperiode As Integer) As Short
      Function cSteuersatzPeriode(ByVal lPeriode As Integer) As Decimal
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _UserProperty
      ReadOnly Property Description As String
      Property Name As String
      ''' <summary>
      ''' The brackets escape the ReadOnly keyword so it can serve as the property's name.
      ''' </summary>
      ReadOnly Property [ReadOnly] As Boolean
      ReadOnly Property Size As Integer
      ReadOnly Property DefaultValue As String
      ReadOnly Property Nullable As Boolean
      Property value As Object
      ReadOnly Property IsWSEnabled As Boolean
      ReadOnly Property IsWSVisible As Boolean
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _UserPropertyCollection
      Inherits System.Collections.IEnumerable
      Function GetEnumerator1() As System.Collections.IEnumerator
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      Function Count() As Integer
      ReadOnly Property Item(ByVal index As Object) As UserProperty
      Function Exists(ByVal sKey As String) As Boolean
      ''' <summary>
      ''' Returns the coclass type UserPropertyCollection rather than the underscore interface, so
      ''' the result carries every member of this collection.
      ''' </summary>
      Function Clone() As UserPropertyCollection
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _Utils
      Function GetAssemblyResources(ByVal assemblyFullPath As String) As Dictionary
      ''' <summary>
      ''' Returns a String and writes the ByRef bInvalidLicense, so a caller gets the language and a
      ''' licence flag from one call.
      ''' </summary>
      Function GetUserLanguage(ByVal sAppName As String, ByVal sAppDevice As String, ByRef bInvalidLicense As Boolean) As String
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _Waehrung
      Function bConvertible(ByVal lPeriode As Integer, ByVal oCurrency As Waehrung) As Boolean
      Function bEUR() As Boolean
      Function bEURCompatible(ByVal lPeriode As Integer) As Boolean
      Function bEw(ByVal lPeriodeJahr As Integer) As Boolean
      Function bEwCompatible(ByVal lPeriode As Integer) As Boolean
      Function bFloating(ByVal lPeriode As Integer, ByVal oCurrency As Waehrung) As Boolean
      Function bFw(ByVal lPeriodeJahr As Integer) As Boolean
      Function bFwFloating(ByVal lPeriode As Integer) As Boolean
      Function cCalcBetrag(ByVal nManID As Short, ByVal lPeriode As Integer, ByVal cBetrag As Decimal, ByVal dRate As Double, ByVal oCurrency As Waehrung, ByVal nDecimals As Short) As Decimal
      Function cRound(ByVal cValue As Decimal) As Decimal
      Function cRoundCash(ByVal cValue As Decimal) As Decimal
      ReadOnly Property cRundung As Decimal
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
      ''' Parameterized property keyed by nManID, lPeriode and nMode. The rate can be read and
      ''' assigned for the same key.
      ''' </summary>
      Property dRate(ByVal nManID As Short, ByVal lPeriode As Integer, ByVal nMode As WaehrungEnums) As Double
      Function dUmrechnungEw(ByVal nManID As Short, ByVal lPeriodeJahr As Integer, ByVal nMode As WaehrungEnums) As Double
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _WaehrungCollection
      Inherits System.Collections.IEnumerable
      Function GetEnumerator1() As System.Collections.IEnumerator
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      Function Count() As Integer
      ReadOnly Property Item(ByVal index As Object) As Waehrung
      Function Exists(ByVal sKey As String) As Boolean
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _Waehrungsumrechnung
      ''' <summary>
      ''' cCalc and Clear take no rate or currency arguments. Whatever cCalc converts with must
      ''' already be held in the object.
      ''' </summary>
      Function cCalc(ByVal cBetrag As Decimal) As Decimal
      Sub Clear()
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   ''' <summary>
   ''' Payment-terms record with only read/write properties and no methods besides vntUniversal71.
   ''' </summary>
   Public Interface _Zahlungskondition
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
      Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   ''' <summary>
   ''' A Sub-based sink whose single member matches the __OLSecurity_AfterLoadUserGroupsEventHandler
   ''' signature, while __OLSecurity_Event declares the event form.
   ''' </summary>
   Public Interface __OLSecurity
      Sub AfterLoadUserGroups()
   End Interface

   ''' <summary>
   ''' Used as the second base of OLSecurity. Only this interface makes AfterLoadUserGroups an event
   ''' that handlers can attach to.
   ''' </summary>
   Public Interface __OLSecurity_Event
      Event AfterLoadUserGroups As __OLSecurity_AfterLoadUserGroupsEventHandler
   End Interface

   ''' <summary>
   ''' Each Sub mirrors the delegate of the same name above. For example, MeterUpdate(Integer, ByRef
   ''' Boolean) matches __Task_MeterUpdateEventHandler, so a sink object can forward events one to
   ''' one.
   ''' </summary>
   Public Interface __Task
      Sub DoBeep()
      Sub GetValue(ByVal sName As String, ByVal sPrompt As String, ByRef vntValue As Object, ByRef bCancel As Boolean)
      Sub Message(ByVal nTemplate As Short, ByVal sPrompt As String, ByRef nAnswer As Short)
      Sub Message2(ByVal nTemplate As Short, ByVal sPrompt As String, ByRef nAnswer As Short, ByVal MessageCode As Integer)
      Sub MeterInit(ByVal sMessage As String, ByVal lMax As Integer)
      Sub MeterRemove()
      Sub MeterUpdate(ByVal lCurrent As Integer, ByRef bCancel As Boolean)
      Sub StatusIdle(ByRef bCancel As Boolean)
      Sub StatusReset()
      Sub StatusSet(ByVal sMessage As String)
   End Interface

   ''' <summary>
   ''' Ten events, one for each delegate beginning with __Task_. They are raised through the Raise
   ''' members of _Task.
   ''' </summary>
   Public Interface __Task_Event
      Event DoBeep As __Task_DoBeepEventHandler
      Event GetValue As __Task_GetValueEventHandler
      Event Message As __Task_MessageEventHandler
      Event Message2 As __Task_Message2EventHandler
      Event MeterInit As __Task_MeterInitEventHandler
      Event MeterRemove As __Task_MeterRemoveEventHandler
      Event MeterUpdate As __Task_MeterUpdateEventHandler
      Event StatusIdle As __Task_StatusIdleEventHandler
      Event StatusReset As __Task_StatusResetEventHandler
      Event StatusSet As __Task_StatusSetEventHandler
   End Interface

   Public Interface __Waehrung
      ''' <summary>
      ''' Has the same parameter list as __Waehrung_QueryRateEventHandler, including the ByRef dRate
      ''' through which the rate is returned.
      ''' </summary>
      Sub QueryRate( ByVal lPeriode As Integer, ByVal nMode As Short, ByRef dRate As Double)
   End Interface

   ''' <summary>
   ''' The second base of Waehrung. It gives that coclass its QueryRate event.
   ''' </summary>
   Public Interface __Waehrung_Event
      Event QueryRate As __Waehrung_QueryRateEventHandler
   End Interface

End Namespace
