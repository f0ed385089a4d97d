' The OLSysIInterop80 COM type library as the facade classes of this assembly implement it: interfaces, enums
' and event delegates, with the members the classes implement. Written beside the embedded definitions
' this folder already holds; the type library's own GUIDs and DispIds are not known here, so these carry none.
Imports System.Runtime.InteropServices

Namespace Global.OLSysIInterop80

   ''' <summary>
   ''' Each member carries an explicit value, so reordering the lines changes no number. The values
   ''' are sparse: 8 to 10, 13 to 15 and 17 to 19 fall between 2 and 20 but belong to no member. An
   ''' Integer outside the list can still be converted to this type; it simply has no name.
   ''' </summary>
   Public Enum AdoDbDataType As Integer
      adSmallInt = 2
      adInteger = 3
      adSingle = 4
      adDouble = 5
      adCurrency = 6
      adDate = 7
      adBoolean = 11
      adVariant = 12
      adTinyInt = 16
      adBigInt = 20
      adBinary = 128
      adVarChar = 200
      adLongVarChar = 201
   End Enum

   ''' <summary>
   ''' The values leave 6, 7, 9, 13 and 14 unnamed between 1 and 16. This enum and AdoDbDataType
   ''' share numbers under different names: 11 is dbInt32 here but adBoolean there, and 3 is
   ''' dbBoolean here but adInteger there. A raw number therefore means something only together with
   ''' the enum it came from.
   ''' </summary>
   Public Enum AdoNetDataType As Integer
      dbBinary = 1
      dbByte = 2
      dbBoolean = 3
      dbCurrency = 4
      dbDate = 5
      dbDouble = 8
      dbInt16 = 10
      dbInt32 = 11
      dbInt64 = 12
      dbSingle = 15
      dbString = 16
   End Enum

   ''' <summary>
   ''' This is the index type of _Adresse.vntProperty and vntProperty2. The members run from 1 to 22
   ''' without a gap and none is 0, so a variable of this type that was never assigned holds a value
   ''' that names no field.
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
   ''' This is the nTextType argument of _Mandant.sAbfArtikelVariantenText. olVariantenTextOnly is
   ''' 0, so a variable of this type that is left unassigned selects that member.
   ''' </summary>
   Public Enum ArtikelVariantenTextType As Integer
      olVariantenTextOnly = 0
      olVariantenTextWithTitles = 1
      olVariantenTextWithTitlesSingleLines = 2
   End Enum

   ''' <summary>
   ''' _Mandant.bExecuteDCM uses this type to pick a list, and so do _OLDCMDefLists.bAddDCMDef,
   ''' bDeleteDCMDef and colGetDCMDefList. The *Customizing counterparts of those members take a
   ''' list name as a String instead. Undefined is 0, the value an unassigned variable of this type
   ''' holds.
   ''' </summary>
   Public Enum DCMDefListID As Integer
      Undefined = 0
      BuchungLoad = 1
      BuchungBeforeSave = 2
      BuchungAfterSave = 3
      BuchungClear = 4
      BuchungConfirm = 5
      EKBelegAfterFibuUebergabe = 6
      EKBelegCreate = 7
      EKBelegInitialize = 8
      EKBelegLoad = 9
      EKBelegLoadArchive = 10
      EKBelegTransform = 11
      EKBelegClear = 12
      EKBelegDelete = 13
      EKBelegValidate = 14
      EKBelegBeforeSave = 15
      EKBelegSave = 16
      EKBelegRecalculate = 17
      EKBelegInitAutoTexte = 18
      EKBelegSetAdresse = 19
      EKBelegSetKonto = 20
      EKBelegSetInteressentenvorlage = 21
      EKBelegSetZkd = 22
      EKBelegSaveProjekt = 23
      EKBelegRecalculateProjekt = 24
      EKBelegCalculateRoherloes = 25
      EKBelegCalculateProvision = 26
      EKBelegLagerplatzzuordnung = 27
      ''' <summary>
      ''' The value here jumps from 27 to 29 because 28 is assigned further down, to
      ''' EKBelegPositionSetArtikel.
      ''' </summary>
      EKBelegClone = 29
      EKBelegCopyValues = 30
      EKBelegPositionCreate = 31
      EKBelegPositionChangeArtikelnummer = 32
      EKBelegPositionInitialize = 33
      EKBelegPositionLoad = 34
      EKBelegPositionClear = 35
      EKBelegPositionRecalculate = 36
      EKBelegPositionCalculateRoherloes = 37
      EKBelegPositionCalculateProvision = 38
      EKBelegPositionLagerplatzzuordnung = 39
      ''' <summary>
      ''' The value 28 appears here, out of numeric order, between 39 and 41, and no member takes
      ''' 40. Only the explicit value counts, so [Enum].GetName with 28 still returns
      ''' EKBelegPositionSetArtikel wherever the line sits.
      ''' </summary>
      EKBelegPositionSetArtikel = 28
      EKBelegPositionSave = 41
      EKBelegPositionDelete = 42
      EKBelegPositionClone = 43
      EKBelegPositionCopyValues = 44
      PrintEKBelegKopf = 45
      PrintEKArtikelpos = 46
      PrintEKFusstext = 47
      PrintVKBelegKopf = 48
      PrintVKArtikelpos = 49
      PrintVKFusstext = 50
      TransaktionPost = 51
      TransaktionDelete = 52
      TransaktionReverse = 53
      VKBelegAfterFibuUebergabe = 54
      VKBelegCreate = 55
      VKBelegInitialize = 56
      VKBelegLoad = 57
      VKBelegLoadArchive = 58
      VKBelegTransform = 59
      VKBelegClear = 60
      VKBelegDelete = 61
      VKBelegValidate = 62
      VKBelegBeforeSave = 63
      VKBelegSave = 64
      VKBelegRecalculate = 65
      VKBelegInitAutoTexte = 66
      VKBelegSetAdresse = 67
      VKBelegSetKonto = 68
      VKBelegSetInteressentenvorlage = 69
      VKBelegSetZkd = 70
      VKBelegSaveProjekt = 71
      VKBelegRecalculateProjekt = 72
      VKBelegCalculateRoherloes = 73
      VKBelegCalculateProvision = 74
      VKBelegLagerplatzzuordnung = 75
      ''' <summary>
      ''' The value jumps from 75 to 77 because 76 belongs to VKBelegPositionSetArtikel below.
      ''' </summary>
      VKBelegClone = 77
      VKBelegCopyValues = 78
      VKBelegPositionCreate = 79
      VKBelegPositionChangeArtikelnummer = 80
      VKBelegPositionInitialize = 81
      VKBelegPositionLoad = 82
      VKBelegPositionClear = 83
      VKBelegPositionRecalculate = 84
      VKBelegPositionCalculateRoherloes = 85
      VKBelegPositionCalculateProvision = 86
      VKBelegPositionLagerplatzzuordnung = 87
      ''' <summary>
      ''' The value 76 sits between 87 and 89, and no member takes 88. This mirrors the EK block,
      ''' where each VK value is its EK partner plus 48: 28 and 76 here, 7 and 55 for EKBelegCreate
      ''' and VKBelegCreate.
      ''' </summary>
      VKBelegPositionSetArtikel = 76
      VKBelegPositionSave = 89
      VKBelegPositionDelete = 90
      VKBelegPositionClone = 91
      VKBelegPositionCopyValues = 92
      VKStuecklisteCopyValues = 93
      VKStuecklisteLagerplatzzuordnung = 94
      PrintEKTextPos = 95
      PrintVKTextPos = 96
      TransaktionUpdate = 97
      FFEKBelegAfterSave = 98
      RueckmeldungAfterSave = 99
      RueckmeldungAfterSaveBatch = 100
      RueckmeldungBeforeDelete = 101
      RueckmeldungBeforeSave = 102
      RueckmeldungBeforeSaveBatch = 103
      VorgaengeUpdate = 104
      ''' <summary>
      ''' From 93 onward the plus-48 pairing no longer holds. Here the VK member (105) comes before
      ''' its EK partner (106), and the later pairs are adjacent numbers. A VK value therefore
      ''' cannot be computed from an EK value; code has to name the member.
      ''' </summary>
      VKBelegPositionLoadForTransform = 105
      EKBelegPositionLoadForTransform = 106
      EKBelegBeforeFibuUebergabe = 107
      VKBelegBeforeFibuUebergabe = 108
      LagerplatzBuchungSave = 109
      FertigungsauftragBeforeSave = 110
      FertigungsauftragAfterSave = 111
      FertigungsauftragBeforeDelete = 112
      FertigungsauftragBeforeTerminieren = 113
      FertigungsauftragAfterTerminieren = 114
      FertigungsauftragBeforeEinlasten = 115
      FertigungsauftragAfterEinlasten = 116
      FertigungsauftragBeforeCreate = 117
      EKBelegSaveArchiv = 118
      VKBelegSaveArchiv = 119
      EKBelegPositionGetStuecklisteArtikel = 120
      VKBelegPositionGetStuecklisteArtikel = 121
      EKBelegPositionRefreshGewicht = 122
      VKBelegPositionRefreshGewicht = 123
      EKBelegPositionRefreshArtikelpreis = 124
      VKBelegPositionRefreshArtikelpreis = 125
      EKBelegPositionCalculateStuecklistenelement = 126
      VKBelegPositionCalculateStuecklistenelement = 127
      PrintVKPrepareBeleg = 128
      PrintEKPrepareBeleg = 129
      PrintVKPrepareBelegPositionCollection = 130
      PrintVKAddBelegPosition = 131
      PrintEKAddBelegPosition = 132
      PrintVKInitTables = 133
      PrintEKInitTables = 134
      FfEkBelegBeforeSave = 135
      RueckmeldungAfterDelete = 136
      RueckmeldungAfterDeleteBatch = 137
      GetEinzelpreisVK = 138
      GetEinzelpreisEK = 139
      InventurBeforeUebernahme = 140
      InventurAfterUebernahme = 141
      FertigungsauftragLoad = 142
      FertigungsauftragBeforeEnd = 143
      FertigungsauftragAfterEnd = 144
      MahnstapelAfterCreate = 145
      RueckmeldungBeforeSaveOnInit = 146
      BankverbindungBeforeSave = 147
      EKBelegFibuUebergabeBeforeRechnungsobjekt = 148
      VKBelegFibuUebergabeBeforeRechnungsobjekt = 149
      GetSepaMandatNummer = 150
      PrintVKUpdateTables = 151
      PrintEKUpdateTables = 152
      EKBelegReadObligatorischeZuschlaegeAfterRead = 153
      VKBelegReadObligatorischeZuschlaegeAfterRead = 154
      FertigungsauftragBeforeReaktivieren = 155
      FertigungsauftragAfterReaktivieren = 156
      ReportAfterRender = 157
      ReportBeforeRender = 158
      ''' <summary>
      ''' At 159 this is the highest value. Across 0 to 159, only 40 and 88 belong to no member.
      ''' </summary>
      ReportBeforePrintRequest = 159
   End Enum

   ''' <summary>
   ''' This is the type of the lState argument to _SecUser.bSetDeputyState and of the result of
   ''' nGetDeputyState. olDeputyInActive is 0, so an unassigned variable of this type reads as
   ''' inactive.
   ''' </summary>
   Public Enum DeputyStateEnum As Integer
      olDeputyInActive = 0
      olDeputyActive = 1
   End Enum

   ''' <summary>
   ''' The three values are consecutive from 0, and Current is the value an unassigned variable of
   ''' this type holds.
   ''' </summary>
   Public Enum GenericRecordsetBookmarkEnum As Integer
      Current = 0
      First = 1
      Last = 2
   End Enum

   ''' <summary>
   ''' This is the type of _OLDCMDef.lLibraryModel. olUndefined is 0, so an unassigned variable of
   ''' this type names neither library model.
   ''' </summary>
   Public Enum LibraryModelTyp As Integer
      olUndefined = 0
      olLibraryModelCom = 1
      olLibraryModelDotNet = 2
   End Enum

   ''' <summary>
   ''' This is the return type of _ParameterBag.lGetParamterTypeCode. The members are not declared
   ''' in value order and leave gaps (1, 7, 9, 15, 18), so a result is tested against the members by
   ''' name. A result of 0, for example, matches none of them.
   ''' </summary>
   Public Enum ParameterBagTypeCodes As Integer
      olStringParameter = 18
      olIntegerParameter = 7
      olLongParameter = 9
      olDecimalParameter = 15
      olObjectParameter = 1
   End Enum

   ''' <summary>
   ''' This is the return type of _SecClients.nValidate and nValidateGroup. The values rise in
   ''' declared order from olClientNone 0 to olClientUnlimited 3, so a test such as result &gt;=
   ''' olClientReadOnly holds for 1, 2 and 3 and fails only for olClientNone.
   ''' </summary>
   Public Enum SecClientEnum As Integer
      olClientNone = 0
      olClientReadOnly = 1
      olClientDefault = 2
      olClientUnlimited = 3
   End Enum

   ''' <summary>
   ''' This is the argument of _SecUser.bSetDBRights and the result of nGetDBRights.
   ''' olSecDBRightsDefault is 0, which is what an unassigned variable of this type holds.
   ''' </summary>
   Public Enum SecDBRightsEnum As Integer
      olSecDBRightsDefault = 0
      olSecDBRightsRead = 1
   End Enum

   ''' <summary>
   ''' The values run from 0 to 6 without a gap, and olOperatorEqual, being 0, is the value of an
   ''' unassigned variable of this type.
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
   ''' Each value is a separate bit, so rights can be combined with Or and tested with And. For
   ''' example, olRightRead Or olRightUpdate gives 5, 5 And olRightInsert gives 0, and 5 And
   ''' olRightUpdate gives 4. No member is 0. _SecClients.nValidate and nValidateGroup take this
   ''' type as nRight.
   ''' </summary>
   Public Enum SecRightsEnum As Integer
      olRightRead = 1
      olRightInsert = 2
      olRightUpdate = 4
      olRightDelete = 8
   End Enum

   ''' <summary>
   ''' The two values are 0 and 1, so an unassigned variable of this type holds olSecUser.
   ''' </summary>
   Public Enum SecUserEnum As Integer
      olSecUser = 0
      olSecGroup = 1
   End Enum

   ''' <summary>
   ''' This is the lock mode for oCreateSemaphore on _OLServer and _ServerMandant, for
   ''' _SemaphoreCollection.Add and for _Mandant.oCreateMandantIndepententSemaphore.
   ''' _OLServer.bSemaphoreLock and SemaphoreUnlock take the mode as Short instead. There the caller
   ''' passes the number, for example CShort(SemaphoreEnum.olLockModeWrite), which is 1.
   ''' </summary>
   Public Enum SemaphoreEnum As Integer
      olLockModeRead = 0
      olLockModeWrite = 1
      olLockModeExclusive = 2
   End Enum

   ''' <summary>
   ''' This is the nMode argument of _Waehrung.dRate and dUmrechnungEw. The QueryRate members of
   ''' __Waehrung and __Waehrung_Event carry the mode as Short, so a handler receives a number such
   ''' as 0 for olCurrTageskurs rather than the enum.
   ''' </summary>
   Public Enum WaehrungEnums As Integer
      olCurrTageskurs = 0
      olCurrMittelkurs = 1
      olCurrBriefkurs = 2
   End Enum

   ''' <summary>
   ''' The non-zero values are separate bits, so olFieldOptionVisiblePossible Or
   ''' olFieldOptionEnablePossible gives 5. The value 2 belongs to no member.
   ''' </summary>
   Public Enum enFieldOptions As Integer
      ' Values as Security.FieldRightOptions, which the classes pass them to.
      olFieldOptionNone = 0
      olFieldOptionVisiblePossible = 1
      olFieldOptionEnablePossible = 4
   End Enum

   ''' <summary>
   ''' This is the type of _License.lCustomerStatus and _LicenseInfo.lStatus. _License.lStatus is a
   ''' separate member declared as a plain Integer. An unassigned variable of this type holds
   ''' olStatusUnbekannt, 0.
   ''' </summary>
   Public Enum enStatus As Integer
      ' Values as Core.Licensing.LicenseCustomerStatus, which the classes hand back.
      olStatusUnbekannt = 0
      olStatusFachhaendler = 1
      olStatusEndkunde = 2
   End Enum

   ''' <summary>
   ''' This is the type of _OLDataSource.lLastErrorNumber. The catch-all olDataLastErrorUnknown is
   ''' -1, so a test for "any error" compares against olDataLastErrorNone, not against a positive
   ''' value; a check for greater than 0 would miss -1.
   ''' </summary>
   Public Enum olDataLastErrorEnum As Integer
      ' Values as Data.GenericConnectionError.
      olDataLastErrorNone = 0
      olDataLastErrorUnknown = -1
      olDataLastErrorPrimaryKeyViolation = 1
      olDataLastErrorSecondaryKeyViolation = 2
      olDataLastErrorConstraintViolation = 10
      olDataLastErrorConcurrencyError = 11
      olDataLastErrorDataWouldBeTruncated = 100
      olDataLastErrorUserDefinedError = 1000
   End Enum

   ''' <summary>
   ''' This is the type of the nOptions argument of _OLDataSource.rsOpenRecordset, which defaults
   ''' there to olDataRSOptionUseClient, 0.
   ''' </summary>
   Public Enum olDataRSOptionEnum As Integer
      ' Values as Data.DataRecordsetOption.
      olDataRSOptionUseClient = 0
      olDataRSOptionUseServer = 1
   End Enum

   ''' <summary>
   ''' This is the type of _OLDataSource.nServerType. _DataSourceSettings.ServerType is a plain
   ''' Integer. Going from this enum to Integer widens implicitly, but going back needs CType when
   ''' Option Strict is on.
   ''' </summary>
   Public Enum olDataServerEnum As Integer
      ' Values as Data.Configuration.DataServerType.
      olDataServerUnknown = 0
      olDataServerSql = 1
      olDataServerJet = 2
      olDataServerAzureSql = 3
   End Enum

   ''' <summary>
   ''' This is the type of _OLDataSource.nServerVersion; _DataSourceSettings.ServerVersion is a
   ''' plain Integer. The values are not consecutive: the MsSql members run from 70 to 140 in steps
   ''' of 10, the Jet members are 35 and 40, and olDataServerVersionAzureSql110 is 1110. A test such
   ''' as version &gt;= olDataServerVersionMsSql110 is therefore also true for the AzureSql member.
   ''' </summary>
   Public Enum olDataServerVersionEnum As Integer
      ' Values as Data.Configuration.DataServerVersion.
      olDataServerVersionUnknown = 0
      olDataServerVersionJet35 = 35
      olDataServerVersionJet40 = 40
      olDataServerVersionMsSql70 = 70
      olDataServerVersionMsSql80 = 80
      olDataServerVersionMsSql90 = 90
      olDataServerVersionMsSql100 = 100
      olDataServerVersionMsSql110 = 110
      olDataServerVersionMsSql120 = 120
      olDataServerVersionMsSql130 = 130
      olDataServerVersionMsSql140 = 140
      olDataServerVersionAzureSql110 = 1110
   End Enum

   ''' <summary>
   ''' This delegate has no parameters and matches __OLSecurity.AfterLoadUserGroups.
   ''' </summary>
   Public Delegate Sub __OLSecurity_AfterLoadUserGroupsEventHandler()
   Public Delegate Sub __Task_DoBeepEventHandler()
   ''' <summary>
   ''' vntValue and bCancel are ByRef, so a handler can write a value and a cancel flag back to the
   ''' code raising the event. With several handlers attached, each sees what the previous ones
   ''' wrote, and the raiser sees the last write. sName and sPrompt only flow toward the handler.
   ''' </summary>
   Public Delegate Sub __Task_GetValueEventHandler(ByVal sName As String, ByVal sPrompt As String, ByRef vntValue As Object, ByRef bCancel As Boolean)
   ''' <summary>
   ''' This is the Message delegate plus a ByVal MessageCode. nAnswer is its only ByRef parameter,
   ''' the one path by which a handler's answer reaches the raiser.
   ''' </summary>
   Public Delegate Sub __Task_Message2EventHandler(ByVal nTemplate As Short, ByVal sPrompt As String, ByRef nAnswer As Short, ByVal MessageCode As Integer)
   Public Delegate Sub __Task_MessageEventHandler(ByVal nTemplate As Short, ByVal sPrompt As String, ByRef nAnswer As Short)
   ''' <summary>
   ''' lMax is an Integer, so a limit can reach 2,147,483,647. MeterUpdate below reports its
   ''' position in the same Integer range.
   ''' </summary>
   Public Delegate Sub __Task_MeterInitEventHandler(ByVal sMessage As String, ByVal lMax As Integer)
   Public Delegate Sub __Task_MeterRemoveEventHandler()
   ''' <summary>
   ''' lCurrent is ByVal and bCancel is ByRef, so only the cancel flag travels back from a handler
   ''' to the raiser.
   ''' </summary>
   Public Delegate Sub __Task_MeterUpdateEventHandler(ByVal lCurrent As Integer, ByRef bCancel As Boolean)
   ''' <summary>
   ''' The delegate's only parameter is the ByRef bCancel, so a handler's only influence on the
   ''' raiser is setting that flag.
   ''' </summary>
   Public Delegate Sub __Task_StatusIdleEventHandler(ByRef bCancel As Boolean)
   Public Delegate Sub __Task_StatusResetEventHandler()
   Public Delegate Sub __Task_StatusSetEventHandler(ByVal sMessage As String)

   ' Base of the 8.0 facade class OLSecurity, which derives from it and offers its members through its
   ' own public members; the default interface _OLSecurity names them for COM.
   Public MustInherit Class OLSecurity
   End Class

   ' Base of the 8.0 facade class SecClient, which derives from it and offers its members through its
   ' own public members; the default interface _SecClient names them for COM.
   Public MustInherit Class SecClient
   End Class

   ' Base of the 8.0 facade class SecFormOption, which derives from it and offers its members through its
   ' own public members; the default interface _SecFormOption names them for COM.
   Public MustInherit Class SecFormOption
   End Class

   ' Base of the 8.0 facade class SecFormPermission, which derives from it and offers its members through its
   ' own public members; the default interface _SecFormPermission names them for COM.
   Public MustInherit Class SecFormPermission
   End Class

   ' Base of the 8.0 facade class SecMethods, which derives from it and offers its members through its
   ' own public members; the default interface _SecMethods names them for COM.
   Public MustInherit Class SecMethods
   End Class

   ' Base of the 8.0 facade class SecOption, which derives from it and offers its members through its
   ' own public members; the default interface _SecOption names them for COM.
   Public MustInherit Class SecOption
   End Class

   ' Base of the 8.0 facade class SecParameter, which derives from it and offers its members through its
   ' own public members; the default interface _SecParameter names them for COM.
   Public MustInherit Class SecParameter
   End Class

   ' Base of the 8.0 facade class SecPermission, which derives from it and offers its members through its
   ' own public members; the default interface _SecPermission names them for COM.
   Public MustInherit Class SecPermission
   End Class

   ''' <summary>
   ''' Adresse adds no member of its own and only inherits _Adresse. A class implementing Adresse
   ''' must therefore implement every member of _Adresse, and a variable typed Adresse exposes
   ''' exactly those members. An Adresse can be passed where _Adresse is expected, but not the
   ''' reverse. Every interface from here to Zahlungskondition follows this pattern, and Task and
   ''' Waehrung also inherit an event interface.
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

   Public Interface BasicFunctionsWrapper
      Inherits _BasicFunctionsWrapper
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

   Public Interface ErrorCollection
      Inherits _ErrorCollection
   End Interface

   Public Interface ErrorItem
      Inherits _ErrorItem
   End Interface

   Public Interface GenericColumn
      Inherits _GenericColumn
   End Interface

   Public Interface GenericColumnCollection
      Inherits _GenericColumnCollection
   End Interface

   Public Interface GenericRecordset
      Inherits _GenericRecordset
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

   Public Interface License
      Inherits _License
   End Interface

   Public Interface LicenseInfo
      Inherits _LicenseInfo
   End Interface

   Public Interface Mandant
      Inherits _Mandant
   End Interface

   Public Interface MandantCollection
      Inherits _MandantCollection
   End Interface

   Public Interface Notification
      Inherits _Notification
   End Interface

   Public Interface OLDCMDef
      Inherits _OLDCMDef
   End Interface

   Public Interface OLDCMDefCollection
      Inherits _OLDCMDefCollection
   End Interface

   Public Interface OLDCMDefLists
      Inherits _OLDCMDefLists
   End Interface

   Public Interface OLDataSource
      Inherits _OLDataSource
   End Interface

   Public Interface OLDataSourceCollection
      Inherits _OLDataSourceCollection
   End Interface

   Public Interface OLServer
      Inherits _OLServer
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

   Public Interface SecClients
      Inherits _SecClients
   End Interface

   Public Interface SecFormOptions
      Inherits _SecFormOptions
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

   Public Interface SecOptions
      Inherits _SecOptions
   End Interface

   Public Interface SecParameters
      Inherits _SecParameters
   End Interface

   Public Interface SecPermissions
      Inherits _SecPermissions
   End Interface

   Public Interface SecRule
      Inherits _SecRule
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

   Public Interface SlsEntitlement
      Inherits _SlsEntitlement
   End Interface

   Public Interface StringCollection
      Inherits _StringCollection
   End Interface

   Public Interface StringList
      Inherits _StringList
   End Interface

   ''' <summary>
   ''' Task also inherits __Task_Event, so an implementer must provide the ten Raise* methods of
   ''' _Task and the ten events. A variable typed Task can be declared WithEvents to handle them;
   ''' one typed _Task cannot, because _Task declares no events.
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
   ''' Waehrung also inherits __Waehrung_Event, so an implementer must declare its QueryRate event
   ''' in addition to every member of _Waehrung.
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
      ''' <summary>
      ''' AddNew takes a Short type code, as do bUpdateLink here and _Mandant.oCreateAdresse. An
      ''' Integer variable passed to it needs CShort when Option Strict is on.
      ''' </summary>
      Sub AddNew(ByVal nType As Short)
      Function bUpdate() As Boolean
      ''' <summary>
      ''' When bOwner is omitted in a call through this interface, False is passed, whatever default
      ''' the implementing class declares, because the default comes from the declaration the call
      ''' binds to.
      ''' </summary>
      Function bUpdateLink(ByVal nType As Short, ByVal sKey As String, Optional ByVal bOwner As Boolean = False) As Boolean
      ReadOnly Property bValid As Boolean
      ReadOnly Property hHandle As Integer
      ''' <summary>
      ''' Both arguments are optional. A call through this interface that omits them passes 7 and
      ''' False.
      ''' </summary>
      Function sFormat(Optional ByVal nHeight As Short = 7, Optional ByVal bLieferanschrift As Boolean = False) As String
      ''' <summary>
      ''' vntProperty can be read and written, indexed by AdressePropEnum. vntProperty2 is a
      ''' function that only reads and adds vntDefault, passed as Nothing when omitted.
      ''' </summary>
      Property vntProperty(ByVal nProperty As AdressePropEnum) As Object
      Function vntProperty2(ByVal nProperty As AdressePropEnum, Optional ByVal vntDefault As Object = Nothing) As Object
      ''' <summary>
      ''' vntParams is ByRef, so the implementation may replace the whole array, not just its
      ''' elements, and the caller's variable then refers to the new array. Every vntUniversal80 in
      ''' this namespace has this shape.
      ''' </summary>
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _AdvancedSearchDef
      ReadOnly Property sError As String
      ''' <summary>
      ''' sApplicationID is ByRef, so the call may change a string variable passed for it. The
      ''' signatures chain the search types together: _AdvancedSearchParams.bCreate takes a
      ''' definition, and _AdvancedSearchQuery.sGetQuery takes both a parameters object and a
      ''' definition.
      ''' </summary>
      Function bCreate(ByVal oMandant As Mandant, ByVal sClass As String, ByRef sApplicationID As String) As Boolean
      ReadOnly Property Fields As AdvancedSearchFields
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _AdvancedSearchField
      Property bActive As Boolean
      ReadOnly Property sClassName As String
      ReadOnly Property sDescription As String
      ReadOnly Property sDomainDescription As String
      ReadOnly Property sLocator As String
      ReadOnly Property sName As String
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _AdvancedSearchFields
      Inherits System.Collections.IEnumerable
      ''' <summary>
      ''' IEnumerable.GetEnumerator is redeclared with Shadows, so an implementing class must
      ''' satisfy both. One method can do this by listing both members in its Implements clause.
      ''' GetEnumerator1 is a third member with the same signature and is implemented the same way
      ''' or separately. For Each over a variable of this type binds to the shadowing member.
      ''' </summary>
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      Function GetEnumerator1() As System.Collections.IEnumerator
      ''' <summary>
      ''' lCount is a function, not a property. oItem takes an Object index but is not Default, so
      ''' the shorthand coll(x) does not compile against this interface; oItem must be named.
      ''' </summary>
      Function lCount() As Integer
      ReadOnly Property oItem(ByVal index As Object) As AdvancedSearchField
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _AdvancedSearchParams
      ReadOnly Property sError As String
      ''' <summary>
      ''' This ties the search text to a definition. minLength is a plain Integer with no default,
      ''' so every caller supplies one.
      ''' </summary>
      Function bCreate(ByVal text As String, ByVal definition As AdvancedSearchDef, ByVal minLength As Integer) As Boolean
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _AdvancedSearchQuery
      ''' <summary>
      ''' The generated query comes back as a String built from the parameters, the definition and
      ''' masterQuery. All three arguments are required.
      ''' </summary>
      Function sGetQuery(ByVal parameters As AdvancedSearchParams, ByVal definition As AdvancedSearchDef, ByVal masterQuery As String) As String
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _BIUpdate
      ''' <summary>
      ''' bMessage is ByRef, so the call can change the caller's Boolean along with returning the
      ''' data source.
      ''' </summary>
      Function oOpenTemplate(ByRef bMessage As Boolean) As OLDataSource
      Function bInsertCubes(ByVal sClasse As String, ByVal sField As String, ByVal sTable As String, ByVal sCubesIDs As String) As Boolean
      Function bUpdateCubes(ByVal lCubeID As Integer, ByVal bSelected As Boolean, ByVal sXMLMusterDimension As String, ByVal sField As String, ByVal sClasse As String) As Boolean
      ''' <summary>
      ''' Both strings are ByRef here, unlike the ByVal sClasse and sField of bInsertCubes and
      ''' bUpdateCubes. A variable passed to DeleteCubes can therefore be changed by the call.
      ''' </summary>
      Sub DeleteCubes(ByRef sClasse As String, ByRef sField As String)
      ''' <summary>
      ''' oDS is write-only: a data source can be assigned through this interface but not read back
      ''' through it.
      ''' </summary>
      WriteOnly Property oDS As OLDataSource
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _BasicFunctionsWrapper
      Function gbDebug() As Boolean
      ''' <summary>
      ''' nDecimals is Int16, that is Short, for both gcRound on Decimal and gdRound on Double.
      ''' gcRoundX and gdRoundX take a second value of the same type as the first instead of a digit
      ''' count.
      ''' </summary>
      Function gcRound(ByVal c As Decimal, ByVal nDecimals As Int16) As Decimal
      Function gcRoundX(ByVal cVal As Decimal, ByVal cRound As Decimal) As Decimal
      Function gdRound(ByVal d As Double, ByVal nDecimals As Int16) As Double
      Function gdRoundX(ByVal dVal As Double, ByVal dRound As Double) As Double
      Function gsAdminUser() As String
      Function gsAppIDAbf() As String
      Function gsAppIDBDE() As String
      Function gsAppIDOLBI() As String
      Function gsAppIDOLBI20() As String
      Function gsAppIDOLBI25() As String
      Function gsAppIDDMS() As String
      Function gsAppIDRewe() As String
      Function gsSubAppIDProduktion() As String
      Function gsSubAppIDProduktkonfigurator() As String
      Function gsSubAppIDSystem() As String
      Function gsAppIDDMSExtern() As String
      Function gsAppIDIntegration() As String
      Function gsAppIDWorkflow() As String
      Function gsDecrypt(ByVal sArg As String, ByVal sKey As String) As String
      Function gsEncrypt(ByVal sArg As String, ByVal sKey As String) As String
      Function gsEUR() As String
      Function gsLibraryVersion() As String
      Function gsMarketingName() As String
      ''' <summary>
      ''' The Integer return value and the computed result are separate. The result comes back
      ''' through the ByRef cResult. bSuppressNullDivision is False when omitted through this
      ''' interface.
      ''' </summary>
      Function glCalculate(ByVal sExpression As String, ByRef cResult As Decimal, Optional ByVal bSuppressNullDivision As Boolean = False) As Integer
      Function gbSameRealObject(ByVal oWrapper1 As Object, ByVal oWrapper2 As Object) As Boolean
      Function gsHtml2Rtf(ByVal sText As String) As String
      Function gsHtml2PlainText(ByVal sText As String) As String
      Function gbIsManagedService() As Boolean
      Function gbIsSOOE() As Boolean
      ''' <summary>
      ''' gbIsTestModeActivated and gbIsActivationDelayed can be read and written.
      ''' gbIsTestModeQuestionAnswered and gbUseTestModeForPrinting are read-only.
      ''' </summary>
      Property gbIsTestModeActivated As Boolean
      ReadOnly Property gbIsTestModeQuestionAnswered As Boolean
      Property gbIsActivationDelayed As Boolean
      ReadOnly Property gbUseTestModeForPrinting As Boolean
      Function gbCheckEmailAddress(ByVal sAddress As String) As Boolean
      ''' <summary>
      ''' lPort is Short, so only ports from 0 to 32767 can be passed. 587 fits, but 50000 does not
      ''' convert. colAttachments and oSecUser are Nothing when omitted through this interface.
      ''' </summary>
      Function gbSendMail(ByVal sServer As String, ByVal sSmtpUserName As String, ByVal sSmtpPassword As String, ByVal sAbsender As String, ByVal sEmpfaenger As String, ByVal sCc As String, ByVal sBCc As String, ByVal sSubject As String, ByVal sBody As String, ByVal lPort As Short, ByVal bUseSmtpOverTls As Boolean, ByVal bUseAuthentication As Boolean, ByVal bSkipCertValidation As Boolean, ByVal bIsBodyHTML As Boolean, Optional ByVal colAttachments As StringList = Nothing, Optional ByVal oSecUser As SecUser = Nothing) As Boolean
      Function gsGetFullPath(ByVal sFileName As String) As String
      Property sWorkerID As String
      Function gsGetBuildInfoVersion() As String
      Function gsGetRemoteRegistryPath() As String
      ''' <summary>
      ''' The Boolean result and the text in sMessages come back separately, sMessages through its
      ''' ByRef parameter.
      ''' </summary>
      Function gbCheckPasswordPolicy(ByVal sPassword As String, ByRef sMessages As String) As Boolean
      Function gsEinfacheUStIdPruefung(ByVal sEigeneUStId As String, ByVal sAngefragteUStId As String) As String
      Function gsQualifizierteUStIdPruefung(ByVal sEigeneUStId As String, ByVal sAngefragteUStId As String, ByVal sFirmenName As String, ByVal sOrt As String, ByVal sPlz As String, ByVal sStrasse As String, ByVal sDruck As String) As String
      Function gbPruefeUStIdFormat(ByVal sUStId As String, ByVal nCountry As Integer) As Boolean
      ''' <summary>
      ''' Besides the Boolean result, sErrorText is ByRef and carries text back to the caller's
      ''' variable.
      ''' </summary>
      Function gbSetInfrastructurePassword(ByVal sOld As String, ByVal sNew As String, ByRef sErrorText As String) As Boolean
      Function gbSEOSStartProgram(ByVal sURL As String) As Boolean
      Function gbSEOSShowFile(ByVal sFileName As String) As Boolean
      ''' <summary>
      ''' The session id comes back through the ByRef sSessionId. gUStIdPruefungATLogout and
      ''' gUStIdPruefungATCheckUID take it ByVal, together with the same sTeilnehmerId and
      ''' sBenutzerId, so those two calls consume what this one produces.
      ''' </summary>
      Function gbUStIdPruefungATLogin(ByVal sTeilnehmerId As String, ByVal sBenutzerId As String, ByVal sPin As String, ByRef sSessionId As String, ByRef sReturnErrorText As String) As Boolean
      Sub gUStIdPruefungATLogout(ByVal sTeilnehmerId As String, ByVal sBenutzerId As String, ByVal sSessionId As String)
      ''' <summary>
      ''' This is a Sub, so every result comes back through ByRef parameters: lReturnCode,
      ''' sReturnText, sName and the six address lines. bWithAdresse is ByVal.
      ''' </summary>
      Sub gUStIdPruefungATCheckUID(ByVal sTeilnehmerId As String, ByVal sBenutzerId As String, ByVal sSessionId As String, ByVal sEigeneUStId As String, ByVal sAngefragteUStId As String, ByVal bWithAdresse As Boolean, ByRef lReturnCode As Integer, ByRef sReturnText As String, ByRef sName As String, ByRef sAdresse1 As String, ByRef sAdresse2 As String, ByRef sAdresse3 As String, ByRef sAdresse4 As String, ByRef sAdresse5 As String, ByRef sAdresse6 As String)
      Function gsAddPlainTextToRtf(ByVal source As String, ByVal toAppend As String) As String
      Function vntUniversal80(ByVal nFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _Benutzer
      ReadOnly Property bValid As Boolean
      ''' <summary>
      ''' SetPreference and vntGetPreference address a value by the same four strings: sAppName,
      ''' sToken, sResource and sProperty. vntDefault has no default of its own, so every read
      ''' passes one.
      ''' </summary>
      Sub SetPreference(ByVal sAppName As String, ByVal sToken As String, ByVal sResource As String, ByVal sProperty As String, ByVal vntValue As Object)
      ReadOnly Property sName As String
      Function vntGetPreference(ByVal sAppName As String, ByVal sToken As String, ByVal sResource As String, ByVal sProperty As String, ByVal vntDefault As Object) As Object
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _BooleanCollection
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      ''' <summary>
      ''' Add takes an optional key, and Item takes any Object index. Remove, however, accepts only
      ''' an Integer index, so removal through this interface goes by position.
      ''' </summary>
      Sub Add(ByVal value As Boolean, Optional ByVal key As String = Nothing)
      Function Count() As Integer
      Default ReadOnly Property Item(ByVal index As Object) As Boolean
      Sub Remove(ByVal index As Integer)
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _ClientCallback
      Sub Create(ByVal callback As Object)
      Sub Terminate()
      Function bAllocTables(ByVal sTables As String) As Boolean
      ''' <summary>
      ''' The required bUseExtendedTimeout is passed through with the name and SQL text, and the
      ''' result comes back as a String.
      ''' </summary>
      Function sCreateSpt(ByVal sName As String, ByVal sSQL As String, ByVal bUseExtendedTimeout As Boolean) As String
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _CurrencyList
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      ''' <summary>
      ''' Item is Default but indexed by Integer only, and Add takes no key, unlike
      ''' _BooleanCollection and _StringCollection.
      ''' </summary>
      Default ReadOnly Property Item(ByVal index As Integer) As Decimal
      Function Count() As Integer
      Sub Add(ByVal value As Decimal)
      Sub Remove(ByVal index As Integer)
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _DataReader
      Function bRead() As Boolean
      Sub ReaderClose()
      ReadOnly Property value(ByVal index As Object) As Object
      ReadOnly Property bHasRows As Boolean
      Function GetCurrency(ByVal index As Object) As Decimal
      Function GetDouble(ByVal index As Object) As Double
      ''' <summary>
      ''' GetInt returns Short and GetLong returns Integer, so GetInt can only deliver values from
      ''' -32768 to 32767. A column value of 40000 fits GetLong, not GetInt.
      ''' </summary>
      Function GetInt(ByVal index As Object) As Short
      Function GetLong(ByVal index As Object) As Integer
      Function GetSingle(ByVal index As Object) As Single
      Function GetString(ByVal index As Object) As String
      ''' <summary>
      ''' bIsDBNull is a parameterized read-only property. It takes the same Object index as value
      ''' and the Get* functions.
      ''' </summary>
      ReadOnly Property bIsDBNull(ByVal index As Object) As Boolean
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _DataSourceSettings
      Property Applications As String
      Property Args As String
      Property DatabaseName As String
      Property Description As String
      Property Name As String
      Property ServerName As String
      ''' <summary>
      ''' ServerType is read-only while ServerVersion can be written. Both are plain Integers here,
      ''' whereas _OLDataSource uses olDataServerEnum and olDataServerVersionEnum.
      ''' </summary>
      ReadOnly Property ServerType As Integer
      Property ServerVersion As Integer
      Property Station As String
      Property Tag As String
      Property MandantInfo As String
      Property ConnectionInfo As String
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _Dictionary
      Inherits System.Collections.IEnumerable
      Function bExists(ByVal sKey As String) As Boolean
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      ''' <summary>
      ''' Item is Default and keyed by String only, so dict("x") compiles against this interface.
      ''' bExists tests a key with the same String type.
      ''' </summary>
      Default ReadOnly Property Item(ByVal sKey As String) As DictionaryItem
      Function nCount() As Integer
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _DictionaryItem
      Property Name As String
      Property value As String
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _Engine
      ''' <summary>
      ''' hWnd defaults to 0 and the two objects to Nothing when omitted through this interface.
      ''' Every optional parameter sits after the four required ones, so a positional call can stop
      ''' after sPasswort.
      ''' </summary>
      Function oCreateSession(ByVal oDataSource As OLDataSource, ByVal sAppName As String, ByVal sBenutzer As String, ByVal sPasswort As String, Optional ByVal hWnd As Integer = 0, Optional ByVal oClientCallback As Object = Nothing, Optional ByVal oErrors As ErrorCollection = Nothing) As Session
      ''' <summary>
      ''' nManID is an Integer here, while _Session.oCreateMandant takes nManId as Short. Only the
      ''' engine's member accepts an id above 32767.
      ''' </summary>
      Function oCreateMandant(ByVal oDataSource As OLDataSource, ByVal sAppName As String, ByVal nManID As Integer, ByVal sBenutzer As String, ByVal sPassword As String, Optional ByVal hWnd As Integer = 0, Optional ByVal oClientCallback As Object = Nothing, Optional ByVal oSecurity As OLSecurity = Nothing) As Mandant
      Sub ValidateEnvironment(Optional ByVal sAppName As String = "", Optional ByVal oErrors As ErrorCollection = Nothing)
      ''' <summary>
      ''' The argument is a DataSourceSettings, whose plain Integer ServerType and ServerVersion
      ''' correspond in name to the typed nServerType and nServerVersion of the OLDataSource
      ''' returned.
      ''' </summary>
      Function oCreateApplicationDevice(ByVal oDataSource As DataSourceSettings) As OLDataSource
      Sub Dispose()
      ReadOnly Property oErrors As ErrorCollection
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _Konto
      Property bAkz As Boolean
      Property bBilanzkonto As Boolean
      Function bCurrencyFw(ByVal lPeriodeJahr As Integer) As Boolean
      Property bEinmalkto As Boolean
      ''' <summary>
      ''' bErloescode is declared Short, not Boolean. oClone takes its nErloescode argument as Short
      ''' too.
      ''' </summary>
      Property bErloescode As Short
      Function bGesperrt(ByVal nJournal As Short) As Boolean
      Property bKstRechnung As Boolean
      ''' <summary>
      ''' bRead, ReadAkz, RefreshWkz, SaldoEval, SaldoEvalJournal and oClone each take the Mandant
      ''' as an argument, while oClone2 takes none. sWkz defaults to an empty string when omitted.
      ''' </summary>
      Function bRead(ByVal oMandant As Mandant, Optional ByVal sWkz As String = "") As Boolean
      Property bValid As Boolean
      Property bVorzeichentausch As Boolean
      Property cHabenEw As Decimal
      Property cHabenFw As Decimal
      Property cKreditlimit As Decimal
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
      Function oClone(ByVal oMandant As Mandant, ByVal nErloescode As Short) As Konto
      Function oClone2() As Konto
      Sub ReadAkz(ByVal oMandant As Mandant)
      Sub RefreshWkz(ByVal oMandant As Mandant)
      Sub SaldoEval(ByVal oMandant As Mandant, ByVal lPeriode As Integer)
      ''' <summary>
      ''' This takes the same arguments as SaldoEval plus a Short nJournal.
      ''' </summary>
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
      ''' <summary>
      ''' sWkz is a function of the year period passed, while sWkzIntern is a plain property.
      ''' </summary>
      Function sWkz(ByVal lPeriodeJahr As Integer) As String
      Property sWkzIntern As String
      Property sZahlungskond As String
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _License
      Sub Create(ByVal oErrors As ErrorCollection, ByVal sAppName As String)
      Function bAppClients(ByVal sApp As String) As Boolean
      ReadOnly Property bError As Boolean
      ''' <summary>
      ''' lCustomerStatus is typed enStatus, while lStatus below is a plain Integer; the two are
      ''' separate members.
      ''' </summary>
      ReadOnly Property lCustomerStatus As enStatus
      Function bSubAppClients(ByVal sSubApp As String) As Boolean
      ''' <summary>
      ''' bValid and bValidEx pass 0 for lOption and nCountry when these are omitted through this
      ''' interface. bValidEx adds a required sApp in front.
      ''' </summary>
      Function bValid(Optional ByVal lOption As Integer = 0, Optional ByVal nCountry As Short = 0) As Boolean
      Function bValidEx(ByVal sApp As String, Optional ByVal lOption As Integer = 0, Optional ByVal nCountry As Short = 0) As Boolean
      ''' <summary>
      ''' The result is an untyped System.Array. The two flags default to True and False when
      ''' omitted.
      ''' </summary>
      Function colApps(Optional ByVal bAllUsers As Boolean = True, Optional ByVal bNegativeList As Boolean = False) As System.Array
      ReadOnly Property dtExpiryDate As Date
      ReadOnly Property lMandators As Integer
      ReadOnly Property lOptions As Integer
      ''' <summary>
      ''' lOptionsEx is a parameterized read-only property indexed by application name, the
      ''' per-application counterpart of lOptions.
      ''' </summary>
      ReadOnly Property lOptionsEx(ByVal sApp As String) As Integer
      ReadOnly Property lStatus As Integer
      ReadOnly Property nClients As Short
      ReadOnly Property nCountry As Short
      Function sInfo() As String
      ReadOnly Property sSerialNb As String
      ReadOnly Property sValue1 As String
      ReadOnly Property sValue2 As String
      Function sUserLanguage(ByVal sAppId As String, ByVal sAppDevice As String) As String
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _LicenseInfo
      Sub Create(ByVal oErrors As ErrorCollection, ByVal oRegistry As Object)
      ReadOnly Property lStatus As enStatus
      ReadOnly Property sKdNr As String
      ReadOnly Property sName As String
      ReadOnly Property sLicenseText As String
      ReadOnly Property sLicenseXML As String
      ''' <summary>
      ''' ReplaceCurrentLicense and AddToCurrentLicense take sLicensePath, while
      ''' ReplaceCurrentLicenseWithoutCheck takes sLicense. All three are Subs and report nothing
      ''' through a return value.
      ''' </summary>
      Sub ReplaceCurrentLicense(ByVal sLicensePath As String)
      Sub ReplaceCurrentLicenseWithoutCheck(ByVal sLicense As String)
      Sub AddToCurrentLicense(ByVal sLicensePath As String)
      Function ActivateDmsDocTypes(ByVal sArchiveId As String) As Boolean
      Function IsApplicationLicensed(ByVal sAppName As String) As Boolean
      Function vntUniversal80(ByVal nFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _Mandant
      Function nStandardAuswertungskreisNebenAnbu() As Short
      ''' <summary>
      ''' oParameterBag can be both read and assigned, unlike the other object properties of
      ''' _Mandant, which are read-only.
      ''' </summary>
      Property oParameterBag As ParameterBag
      ReadOnly Property sCountry As String
      Function sTranslation(ByVal sLanguage As String, ByVal sExpression As String) As String
      ReadOnly Property hWnd As Integer
      Function bAppLicenced(ByVal sAppName As String) As Boolean
      Sub Preload()
      Sub Reset()
      ''' <summary>
      ''' nIncrement is an Integer here with default 1. _OLDataSource.lGetTan declares it as Short
      ''' and adds an nManId, so increments above 32767 can only go through this member.
      ''' </summary>
      Function lGetTan(ByVal sTable As String, Optional ByVal nIncrement As Integer = 1) As Integer
      ''' <summary>
      ''' vntProperty and bUpdateProperty share their trailing parameters nFiscalyear, lAttribs,
      ''' bAllUsers and sPartnerId, with the same types and defaults. A read and a write that both
      ''' omit them pass 0, 0, True and "*".
      ''' </summary>
      Function vntProperty(ByVal hProperty As Integer, Optional ByVal vntDefault As Object = Nothing, Optional ByVal nFiscalyear As Short = 0, Optional ByVal lAttribs As Integer = 0, Optional ByVal bAllUsers As Boolean = True, Optional ByVal sPartnerId As String = "*") As Object
      Function bUpdateProperty(ByVal hProperty As Integer, ByVal vntValue As Object, ByVal nType As Integer, Optional ByVal sDescription As String = "", Optional ByVal nFiscalyear As Short = 0, Optional ByVal bCached As Boolean = False, Optional ByVal lAttribs As Integer = 0, Optional ByVal bAllUsers As Boolean = True, Optional ByVal sPartnerId As String = "*") As Boolean
      Function colUserProperties(ByVal sClass As String) As UserPropertyCollection
      ReadOnly Property nCountry As Short
      ReadOnly Property nId As Short
      ReadOnly Property oErrors As ErrorCollection
      ''' <summary>
      ''' All four arguments are optional. An omitted call passes 0, 0, an empty string and "*".
      ''' </summary>
      Function oCreateAdresse(Optional ByVal hHandle As Integer = 0, Optional ByVal nType As Short = 0, Optional ByVal sKey As String = "", Optional ByVal sFunction As String = "*") As Adresse
      ''' <summary>
      ''' Only nRows is required. Every address part is Object, defaulting to Nothing, so a caller
      ''' can pass any subset by name.
      ''' </summary>
      Function sAdresseFormat(ByVal nRows As Short, Optional ByVal vntAnrede As Object = Nothing, Optional ByVal vntName1 As Object = Nothing, Optional ByVal vntName2 As Object = Nothing, Optional ByVal vntZusatz As Object = Nothing, Optional ByVal vntStrasse As Object = Nothing, Optional ByVal vntLand As Object = Nothing, Optional ByVal vntPlz As Object = Nothing, Optional ByVal vntOrt As Object = Nothing) As String
      ''' <summary>
      ''' sUsers is Optional and ByRef. A caller that omits it gets no variable written back; one
      ''' that passes a String variable can see changes to it.
      ''' </summary>
      Function lUserID(ByVal sUser As String, Optional ByRef sUsers As String = "") As Integer
      Function oCreateService(ByVal sClass As String, ByVal sLibrary As String) As Object
      Function oInputMask(ByVal hProperty As Integer) As InputMask
      ''' <summary>
      ''' oCreateService and oCreateTask take the same class and library strings, but only
      ''' oCreateTask returns a typed Task. oCreateManagedTask takes a type name and an assembly
      ''' string instead.
      ''' </summary>
      Function oCreateTask(ByVal sClass As String, ByVal sLibrary As String) As Task
      Function oCreateManagedTask(ByVal sType As String, ByVal sAssemblyString As String) As Task
      Sub Dispose()
      ''' <summary>
      ''' Unlike the other optional Short arguments, nSteuerart and nAfA default to -1; nGesperrt
      ''' defaults to 0. The result is a Task, run like any other through its own members.
      ''' </summary>
      Function oCreatePeriodenanlage(ByVal nJahr As Short, ByVal dtBeginn As Date, ByVal nOperativ As Short, ByVal nAbschluss As Short, Optional ByVal nGesperrt As Short = 0, Optional ByVal sGJName As String = "", Optional ByVal nSteuerart As Short = -1, Optional ByVal nAfA As Short = -1, Optional ByVal bEuroumstellung As Boolean = False) As Task
      Function oCreatePeriodenanlagePlanung(ByVal nPlanungsjahreAlt As Short, ByVal nPlanungsjahreNeu As Short) As Task
      Function bCreateFunctionHistoryEntry(ByVal applicationId As String, ByVal origin As Short, ByVal caption As String, ByVal expression As String, ByVal details As String) As Boolean
      Function bCreateClassHistoryEntry(ByVal applicationId As String, ByVal className As String, ByVal key As String) As Boolean
      ReadOnly Property oHistoricalUsers As HistUserCollection
      Function oCreateMandantIndepententSemaphore(ByVal sName As String, ByVal sAtom As String, ByVal nMode As SemaphoreEnum) As Semaphore
      ''' <summary>
      ''' ReleaseLock takes a Semaphore, the type that oCreateMandantIndepententSemaphore returns.
      ''' </summary>
      Sub ReleaseLock(ByVal oSemaphore As Semaphore)
      ReadOnly Property oServer As ServerMandant
      ReadOnly Property oGlobalServer As ServerMandant
      ReadOnly Property oLicense As License
      ReadOnly Property oSecurity As OLSecurity
      ReadOnly Property oBenutzer As Benutzer
      ReadOnly Property oDevices As OLDataSourceCollection
      ReadOnly Property oAppData As OLDataSource
      ReadOnly Property oData As OLDataSource
      ReadOnly Property oGlobalData As OLDataSource
      ''' <summary>
      ''' Each lookup comes in a plain and a *Gesamt form with the same signature: bPeriodeExist,
      ''' colPerioden, dtPeriode2Date, lDate2Periode and nPeriodeCount. Periods are Integers and
      ''' years are Shorts throughout.
      ''' </summary>
      Function bPeriodeExist(ByVal dtDate As Date) As Boolean
      Function bPeriodeExistGesamt(ByVal dtDate As Date) As Boolean
      Function bPeriodeLocked(ByVal lPeriode As Integer) As Boolean
      Function colPerioden() As PeriodeCollection
      Function colPeriodenPlanung() As PeriodeCollection
      Function colPeriodenGesamt() As PeriodeCollection
      Function dtPeriode2Date(ByVal lPeriode As Integer, Optional ByVal bLastDate As Boolean = False) As Date
      Function dtPeriode2DateGesamt(ByVal lPeriode As Integer, Optional ByVal bLastDate As Boolean = False) As Date
      Function lDate2Periode(ByVal dtDate As Date) As Integer
      Function lDate2PeriodeGesamt(ByVal dtDate As Date) As Integer
      ''' <summary>
      ''' bOperativ is required here and in nPeriodeDiff, but optional (default False) in
      ''' nPeriodeCount and nPeriodeCountGesamt.
      ''' </summary>
      Function lPeriodeAdd(ByVal nAnzahl As Short, ByVal lPeriode As Integer, ByVal bOperativ As Boolean) As Integer
      Function lPeriodeCurrent(ByVal dtDate As Date, ByVal nJahr As Short) As Integer
      Function lPeriodeFirst(ByVal nJahr As Short) As Integer
      Function lPeriodeRecent(ByVal nJahr As Short) As Integer
      Function nPeriodeCount(ByVal nJahr As Short, Optional ByVal bOperativ As Boolean = False) As Short
      Function nPeriodeCountGesamt(ByVal nJahr As Short, Optional ByVal bOperativ As Boolean = False) As Short
      Function nPeriodeDiff(ByVal lPeriodeLwb As Integer, ByVal lPeriodeUpb As Integer, ByVal bOperativ As Boolean) As Short
      ''' <summary>
      ''' lPeriodeUpb defaults to 0 in both caption functions, so a one-argument call passes 0 as
      ''' the upper bound.
      ''' </summary>
      Function sPeriodeCaption(ByVal lPeriode As Integer, Optional ByVal lPeriodeUpb As Integer = 0) As String
      Function sPeriodeCaptionShort(ByVal lPeriode As Integer, Optional ByVal lPeriodeUpb As Integer = 0) As String
      Function sPeriodeFormat(ByVal lPeriode As Integer) As String
      Function oCurrency(ByVal sWkz As String) As Waehrung
      ReadOnly Property oCurrencyEUR As Waehrung
      ReadOnly Property oCurrencyEw(ByVal lPeriodeJahr As Integer) As Waehrung
      ReadOnly Property oCurrencyEw2(ByVal lPeriodeJahr As Integer) As Waehrung
      Function bCurrencyFw(ByVal sWkz As String, ByVal lPeriodeJahr As Integer) As Boolean
      Function bCurrencyEw(ByVal sWkz As String, ByVal lPeriode As Integer) As Boolean
      ''' <summary>
      ''' cCalcEw and cCalcFw take the amount and currency and pass 0 for dRate and lPeriode when
      ''' these are omitted through this interface.
      ''' </summary>
      Function cCalcEw(ByVal cBetrag As Decimal, ByVal oCurrency As Waehrung, Optional ByVal dRate As Double = 0, Optional ByVal lPeriode As Integer = 0) As Decimal
      Function cCalcFw(ByVal cBetragEw As Decimal, ByVal oCurrencyFw As Waehrung, Optional ByVal dRate As Double = 0, Optional ByVal lPeriode As Integer = 0) As Decimal
      ReadOnly Property nEuroumstellung As Short
      Function colCurrencies() As WaehrungCollection
      ''' <summary>
      ''' Both currency codes and the period are required, and dRate is 0 when omitted. The returned
      ''' Waehrungsumrechnung then converts amounts through its cCalc.
      ''' </summary>
      Function oCreateUmrechnung(ByVal sWkz1 As String, ByVal sWkz2 As String, ByVal lPeriode As Integer, Optional ByVal dRate As Double = 0) As Waehrungsumrechnung
      Function oCreateKonto(Optional ByVal sKtoNb As String = "", Optional ByVal nKtoTyp As Short = 3, Optional ByVal sWkz As String = "") As Konto
      Function oFestkonto(ByVal nKtoSys As Short, ByVal lPeriode As Integer, Optional ByVal nSteuercode As Short = 0) As Konto
      Function bSammelkonto(ByVal sKto As String) As Boolean
      Function nSteuercodeEval(ByVal nSteuertyp As Short, ByVal nSteuermodus As Short, ByVal sLand As String, ByVal nSteuerklasse As Short, ByVal lBuchungsperiode As Integer) As Short
      ''' <summary>
      ''' bFailOnError is True when omitted through this interface.
      ''' </summary>
      Function oUmsatzsteuer(ByVal nSteuercode As Short, ByVal sWkz As String, Optional ByVal bFailOnError As Boolean = True) As Umsatzsteuer
      Function bBuchungskreisFuehrend(ByVal nJournal As Short) As Boolean
      Function bRight4AlleJournale(Optional ByVal bNurFuehrendeKreise As Boolean = False) As Boolean
      Function bRight4Auswertungskreis(ByVal nAuswertungskreis As Short) As Boolean
      Function bRight4Journal(ByVal nJournal As Short) As Boolean
      ''' <summary>
      ''' sJournale, sAuswertungskreise and the two nStandard* functions carry independent Boolean
      ''' filters, so a call may set both a "Nur" flag and its "NurNicht" counterpart at once.
      ''' </summary>
      Function sJournale(Optional ByVal bUserSpecific As Boolean = True, Optional ByVal bNurFuehrendeKreise As Boolean = False, Optional ByVal bNurNichtFuehrendeKreise As Boolean = False) As String
      Function nStandardAuswertungskreis(Optional ByVal bNurAnBuKreise As Boolean = False) As Short
      Function nStandardJournal(Optional ByVal bNurFuehrendeKreise As Boolean = True, Optional ByVal bNurNichtFuehrendeKreise As Boolean = False) As Short
      Function sAuswertungskreise(Optional ByVal bUserSpecific As Boolean = True, Optional ByVal bOnlyAnBuKreise As Boolean = False, Optional ByVal bOnlyFuehrendeKreise As Boolean = False) As String
      Function sAbfGetTrennzeichenBelegnummer() As String
      ''' <summary>
      ''' nBelegJahr and lBelegnummer are ByRef here, but ByVal in sAbfFormatBelegnummerEK. Only
      ''' this variant can change variables passed for them.
      ''' </summary>
      Function sAbfFormatBelegnummer(ByRef nBelegJahr As Short, ByRef lBelegnummer As Integer, Optional ByVal lBelID As Integer = 0) As String
      Function sAbfFormatBelegnummerEK(ByVal nBelegJahr As Short, ByVal lBelegnummer As Integer) As String
      Function sAbfArtikelVariantenText(ByVal lAuspraegungID As Integer, ByVal nTextType As ArtikelVariantenTextType, Optional ByVal sArtikelnummer As String = "", Optional ByVal sSprache As String = "") As String
      ''' <summary>
      ''' Both run a DCM list and take a ParameterBag as their only payload. bExecuteDCMCustomizing
      ''' names the list by String, and bExecuteDCM by DCMDefListID.
      ''' </summary>
      Function bExecuteDCMCustomizing(ByVal sDCMListName As String, ByVal oBag As ParameterBag) As Boolean
      Function bExecuteDCM(ByVal lDCMListID As DCMDefListID, ByVal oBag As ParameterBag) As Boolean
      Function lZinstage(ByVal dtLwb As Date, ByVal dtUpb As Date) As Integer
      Function bIsCodeSecurityActive() As Boolean
      ''' <summary>
      ''' sID is ByRef in both this Sub and CreateOrSetSystemData, as is sValue there, so a call can
      ''' change the caller's strings.
      ''' </summary>
      Sub CreateOrIncreaseCounter(ByRef sID As String)
      Sub CreateOrSetSystemData(ByRef sID As String, ByRef sValue As String)
      Function vntUniversal80(ByVal nFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _MandantCollection
      Inherits System.Collections.IEnumerable
      ''' <summary>
      ''' Item is read-only with an Object index but not Default, and Add needs both the Mandant and
      ''' a key. Exists checks a key by String.
      ''' </summary>
      ReadOnly Property Item(ByVal index As Object) As Mandant
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      Function Count() As Integer
      Sub Add(ByVal oItem As Mandant, ByVal sKey As String)
      Function Exists(ByVal sKey As String) As Boolean
      Sub Clear()
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _Notification
      Function bTriggered() As Boolean
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _OLDCMDef
      Property sName As String
      Property sClass As String
      ''' <summary>
      ''' lPrio is a plain Integer. lLibraryModel is typed LibraryModelTyp, alongside the assembly
      ''' name and version-check flag stored next to it.
      ''' </summary>
      Property lPrio As Integer
      Property sDescription As String
      Property lLibraryModel As LibraryModelTyp
      Property sAssemblyIdentifier As String
      Property bCheckAssemblyVersion As Boolean
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _OLDCMDefCollection
      ReadOnly Property Item(ByVal index As Object) As OLDCMDef
      Function Count() As Integer
      ''' <summary>
      ''' Unlike the other collections here, this interface declares GetEnumerator without
      ''' inheriting IEnumerable, so an object typed OLDCMDefCollection cannot be passed where an
      ''' IEnumerable is expected.
      ''' </summary>
      Function GetEnumerator() As System.Collections.IEnumerator
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _OLDCMDefLists
      ''' <summary>
      ''' Adding takes a whole OLDCMDef, while deleting takes the definition's name string. Each
      ''' comes in a Customizing form keyed by list name and a form keyed by DCMDefListID.
      ''' </summary>
      Function bAddDCMDefCustomizing(ByVal sDCMDefListName As String, ByVal oDCMDef As OLDCMDef) As Boolean
      Function bAddDCMDef(ByVal lDCMDefListID As DCMDefListID, ByVal oDCMDef As OLDCMDef) As Boolean
      Function bDeleteDCMDefCustomizing(ByVal sDCMDefListName As String, ByVal sDCMDefName As String) As Boolean
      Function bDeleteDCMDef(ByVal lDCMDefListID As DCMDefListID, ByVal sDCMDefName As String) As Boolean
      Function colGetDCMDefListCustomizing(ByVal sDCMDefListName As String) As OLDCMDefCollection
      Function colGetDCMDefList(ByVal lDCMDefListID As DCMDefListID) As OLDCMDefCollection
      Sub Create()
      Sub SaveFile()
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _OLDataSource
      ReadOnly Property bIsConnected As Boolean
      ''' <summary>
      ''' sConnection and sLinkConnection are read-only properties that take credentials as
      ''' arguments. bAccessProject is False when omitted.
      ''' </summary>
      ReadOnly Property sConnection(ByVal sUID As String, ByVal sPWD As String, Optional ByVal bAccessProject As Boolean = False) As String
      ReadOnly Property sLinkConnection(ByVal sUID As String, ByVal sPWD As String) As String
      Function bClose() As Boolean
      Function bOpen(ByVal sUID As String, ByVal sPWD As String) As Boolean
      ''' <summary>
      ''' bExecDirect defaults to True and bEnhancedTimeout to False. Execute_Old adds a fourth
      ''' flag, bUseAdoComConnection, defaulting to False.
      ''' </summary>
      Sub Execute(ByVal sQry As String, Optional ByVal bExecDirect As Boolean = True, Optional ByVal bEnhancedTimeout As Boolean = False)
      Sub Execute_Old(ByVal sQry As String, Optional ByVal bExecDirect As Boolean = True, Optional ByVal bEnhancedTimeout As Boolean = False, Optional ByVal bUseAdoComConnection As Boolean = False)
      ''' <summary>
      ''' When only sQry is given through this interface, the recordset opens forward-only and
      ''' read-only, with no enhanced timeout and olDataRSOptionUseClient.
      ''' </summary>
      Function rsOpenRecordset(ByVal sQry As String, Optional ByVal nCursorType As Global.ADODB.CursorTypeEnum = Global.ADODB.CursorTypeEnum.adOpenForwardOnly, Optional ByVal nLockType As Global.ADODB.LockTypeEnum = Global.ADODB.LockTypeEnum.adLockReadOnly, Optional ByVal bEnhancedTimeout As Boolean = False, Optional ByVal nOptions As olDataRSOptionEnum = olDataRSOptionEnum.olDataRSOptionUseClient) As Global.ADODB.Recordset
      ''' <summary>
      ''' The generic counterpart of rsOpenRecordset. A single Boolean, default True, stands for
      ''' forward-only and read-only together.
      ''' </summary>
      Function OpenGenericRecordset(ByVal sQry As String, Optional ByVal bForwardOnlyReadOnly As Boolean = True, Optional ByVal bUseEnhancedTimeout As Boolean = False, Optional ByVal bIsStoredProcedure As Boolean = False) As GenericRecordset
      ''' <summary>
      ''' bExist, lCount, vntLookup, cSum and cMax pass an empty sClause when it is omitted. cSum
      ''' and cMax return Decimal, and vntLookup returns vntDefault's type, Object, which is Nothing
      ''' when omitted.
      ''' </summary>
      Function bExist(ByVal sKey As String, ByVal sTable As String, Optional ByVal sClause As String = "") As Boolean
      Function lCount(ByVal sTable As String, Optional ByVal sClause As String = "") As Integer
      Function vntLookup(ByVal sColumn As String, ByVal sTable As String, Optional ByVal sClause As String = "", Optional ByVal vntDefault As Object = Nothing) As Object
      Function cSum(ByVal sColumn As String, ByVal sTable As String, Optional ByVal sClause As String = "") As Decimal
      Function cMax(ByVal sColumn As String, ByVal sTable As String, Optional ByVal sClause As String = "") As Decimal
      Function sReplaceOwnerPrefix(ByVal sExp As String) As String
      Function sReplaceMacros(ByVal sQry As String) As String
      ''' <summary>
      ''' BeginTrans takes a required Boolean, while CommitTrans, RollbackTrans and bPendingRollback
      ''' take none. _Task.BeginTrans takes no argument at all.
      ''' </summary>
      Sub BeginTrans(ByVal comConnectionRequired As Boolean)
      Sub CommitTrans()
      Sub RollbackTrans()
      Function bPendingRollback() As Boolean
      ''' <summary>
      ''' bNoTimeout is write-only and cannot be read back through this interface.
      ''' </summary>
      WriteOnly Property bNoTimeout As Boolean
      Property sServerName As String
      Property sDatabaseName As String
      Function lGetDefinedSize(ByVal sTable As String, ByVal sField As String) As Integer
      ''' <summary>
      ''' The revision comes back as Int16, so only values from -32768 to 32767 are representable.
      ''' </summary>
      ReadOnly Property nTableRevision(ByVal sTable As String) As Int16
      Function bCanDatabaseUserAdministrateDatabases(ByVal sUser As String) As Boolean
      ReadOnly Property sGuid As String
      Sub ResetGUID()
      Function vntGetMemo(ByVal col As Global.ADODB.Field) As Object
      ReadOnly Property sInfo As String
      ''' <summary>
      ''' The property is indexed by three strings. sTree defaults to "Application" and sToken to
      ''' "*" when omitted.
      ''' </summary>
      Property sUSysProperty(ByVal sName As String, Optional ByVal sTree As String = "Application", Optional ByVal sToken As String = "*") As String
      ''' <summary>
      ''' nManId defaults to 0 and nIncrement to 1, both Short. _Mandant.lGetTan takes an Integer
      ''' increment and no id.
      ''' </summary>
      Function lGetTan(ByVal sTable As String, Optional ByVal nManId As Short = 0, Optional ByVal nIncrement As Short = 1) As Integer
      ''' <summary>
      ''' OpenReader and OpenConnectedReader have identical signatures and both return a DataReader;
      ''' only the member name tells them apart.
      ''' </summary>
      Function OpenReader(ByVal sQuery As String) As DataReader
      Function OpenConnectedReader(ByVal sQuery As String) As DataReader
      ReadOnly Property nServerType As olDataServerEnum
      Property nServerVersion As olDataServerVersionEnum
      Property sName As String
      ReadOnly Property lMandators As Integer
      Property sTag As String
      Property sApplications As String
      Property sStation As String
      Property sArgs As String
      Property sDescription As String
      Property sCnn2forApplication As String
      Function oClone() As OLDataSource
      ''' <summary>
      ''' Both user functions take a second data source, oDSMaster, in addition to the one called
      ''' on.
      ''' </summary>
      Function gbCreateDefaultUser(ByVal oDSMaster As OLDataSource) As Boolean
      Function gbDropDefaultUser(ByVal oDSMaster As OLDataSource) As Boolean
      ReadOnly Property OpenFailureReason As ErrorItem
      Function oCloneRealConnection() As Object
      ''' <summary>
      ''' This is typed olDataLastErrorEnum, whose unknown case is -1.
      ''' </summary>
      ReadOnly Property lLastErrorNumber As olDataLastErrorEnum
      Function bCanDatabaseUserManageDatabases(ByVal sUser As String) As Boolean
      Function bCanDatabaseUserManageLogins(ByVal sUser As String) As Boolean
      Function bIsDatabaseUserDeletable(ByVal sUser As String) As Boolean
      Function vntUniversal80(ByVal nFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _OLDataSourceCollection
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      ''' <summary>
      ''' Item is keyed by String only and is not Default. The count function is nCount, not Count.
      ''' </summary>
      ReadOnly Property Item(ByVal key As String) As OLDataSource
      Function nCount() As Integer
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   ''' <summary>
   ''' _OLSecurity declares no members. The same is true of _SecClient, _SecFormOption,
   ''' _SecFormPermission, _SecMethods, _SecOption, _SecParameter and _SecPermission below.
   ''' </summary>
   Public Interface _OLSecurity
   End Interface

   Public Interface _OLServer
      Function bCreate(ByVal oErrors As ErrorCollection) As Boolean
      ReadOnly Property oRegistry As RemoteRegistry
      ReadOnly Property lConnectionID As Integer
      ReadOnly Property sName As String
      Function bDump(ByVal sServer As String, ByVal sGuid As String, ByVal sFile As String) As Boolean
      Sub ServiceClose()
      ''' <summary>
      ''' bWaitOnLock is True when omitted through this interface. bSemaphoreLock below requires it
      ''' and takes the mode as Short rather than SemaphoreEnum.
      ''' </summary>
      Function oCreateSemaphore(ByVal sName As String, ByVal sAtom As String, ByVal nMode As SemaphoreEnum, Optional ByVal bWaitOnLock As Boolean = True) As Semaphore
      Function bSemaphoreLock(ByVal sSemaphore As String, ByVal sAtom As String, ByVal nMode As Short, ByVal bWaitOnLock As Boolean) As Boolean
      Sub SemaphoreUnlock(ByVal sSemaphore As String, ByVal sAtom As String, ByVal nMode As Short)
      Function sLockStation() As String
      Function sLockUser() As String
      Function oCreateSemaphoreCollection() As SemaphoreCollection
      ''' <summary>
      ''' Notify and oCreateNotification take the same semaphore name string. hWnd is 0 when
      ''' omitted, and the Notification returned offers bTriggered.
      ''' </summary>
      Sub Notify(ByVal sSemaphore As String)
      Function oCreateNotification(ByVal sSemaphore As String, Optional ByVal hWnd As Integer = 0) As Notification
      Function sGetConnectionInfo(ByVal sApp As String, ByVal sUser As String) As String
      Function bResetConnectionInfo(ByVal sApp As String) As Boolean
      ''' <summary>
      ''' The connection-info trio is keyed by application. bResetConnectionInfo takes only the
      ''' application, while bSetConnectionInfo adds user, database and password.
      ''' </summary>
      Function bSetConnectionInfo(ByVal sApp As String, ByVal sUser As String, ByVal sDatabase As String, ByVal sPWD As String) As Boolean
      ReadOnly Property bTerminalServerClient As Boolean
      ReadOnly Property oPublicDataSources As PublicDataSources
      Property RemoteRegServerName As String
      Property RemoteRegSubKey As String
      ''' <summary>
      ''' Each RemoteReg* function returns an Integer. Read values come back through the ByRef
      ''' vntData, and enumerations come back through a ByRef VBA.Collection.
      ''' </summary>
      Function RemoteRegReadValue(ByVal sKey As String, ByVal sValue As String, ByRef vntData As Object) As Integer
      Function RemoteRegWriteValue(ByVal sKey As String, ByVal sValue As String, ByVal vntData As Object) As Integer
      Function RemoteRegDeleteEntry(ByVal sKey As String, Optional ByVal sValue As String = "") As Integer
      Function RemoteRegEnumKeyCol(ByVal sKey As String, ByRef colResult As Global.VBA.Collection) As Integer
      Function RemoteRegEnumValueCol(ByVal sKey As String, ByRef colResult As Global.VBA.Collection) As Integer
      Sub Dispose()
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _ParameterBag
      Function bEmpty() As Boolean
      Function bExist(ByVal sKey As String) As Boolean
      Sub Clear()
      ''' <summary>
      ''' Each typed accessor reads and writes by key: String, Integer, Short, Decimal, Object and
      ''' variant. lGetParamterTypeCode reports a stored key's code as ParameterBagTypeCodes.
      ''' </summary>
      Property sItem(ByVal sKey As String) As String
      Property lItem(ByVal sKey As String) As Integer
      Property nItem(ByVal sKey As String) As Short
      Property cItem(ByVal sKey As String) As Decimal
      ''' <summary>
      ''' colItem is write-only, so a collection stored through it cannot be read back through
      ''' colItem itself.
      ''' </summary>
      WriteOnly Property colItem(ByVal sKey As String) As Global.VBA.Collection
      Function colKeys() As ParameterBagKeys
      Property oItem(ByVal sKey As String) As Object
      Property vntItem(ByVal sKey As String) As Object
      Function lGetParamterTypeCode(ByVal sKey As String) As ParameterBagTypeCodes
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _ParameterBagKeys
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      Function Count() As Integer
      ''' <summary>
      ''' As in _AdvancedSearchFields, GetEnumerator shadows IEnumerable's member, and
      ''' GetEnumerator1 is a further member with the same signature.
      ''' </summary>
      Function GetEnumerator1() As System.Collections.IEnumerator
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _Periode
      ReadOnly Property bBeginnIsValidDate As Boolean
      ReadOnly Property bGesperrt As Boolean
      ReadOnly Property dtBeginn As Date
      ''' <summary>
      ''' lPeriode is an Integer, while nJahr and nPeriode are Short. That matches the Integer
      ''' periods and Short years used across _Mandant.
      ''' </summary>
      ReadOnly Property lPeriode As Integer
      ReadOnly Property nJahr As Short
      ReadOnly Property nPeriode As Short
      ReadOnly Property sBezeichnungJahr As String
      ReadOnly Property sBezeichnungKurz As String
      ReadOnly Property sBezeichnungPeriode As String
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _PeriodeCollection
      Inherits System.Collections.IEnumerable
      ''' <summary>
      ''' Item is Default with an Object index, and Exists checks a String key.
      ''' </summary>
      Default ReadOnly Property Item(ByVal index As Object) As Periode
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      Function Count() As Integer
      Function Exists(ByVal sKey As String) As Boolean
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _PublicDataSources
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      ReadOnly Property oItem(ByVal index As Object) As OLDataSource
      ''' <summary>
      ''' bAdd and bUpdate take a whole OLDataSource, while bDelete takes only a name. bRefresh
      ''' passes an empty application when the argument is omitted.
      ''' </summary>
      Function bAdd(ByVal oDatasource As OLDataSource) As Boolean
      Function bDelete(ByVal sName As String) As Boolean
      Function bRefresh(Optional ByVal sApplication As String = "") As Boolean
      Function bUpdate(ByVal oDatasource As OLDataSource) As Boolean
      ''' <summary>
      ''' lRegManCount is an Integer, while nCount is a Short.
      ''' </summary>
      ReadOnly Property lRegManCount As Integer
      ReadOnly Property nCount As Short
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _RegistryAccess
      ''' <summary>
      ''' The members match _RemoteRegistry's by name but take a leading bAllUsers. GetRegDefaultKey
      ''' and vntPublicQueryValue exist only here.
      ''' </summary>
      Function colEnumKey(ByVal bAllUsers As Boolean, ByVal sSubKey As String, Optional ByVal sKey As String = "") As Global.VBA.Collection
      Function colEnumValue(ByVal bAllUsers As Boolean, ByVal sSubKey As String, Optional ByVal sKey As String = "") As Global.VBA.Collection
      Sub DeleteKey(ByVal bAllUsers As Boolean, ByVal sSubKey As String, Optional ByVal sKey As String = "")
      Sub DeleteValue(ByVal bAllUsers As Boolean, ByVal sSubKey As String, ByVal sValue As String, Optional ByVal sKey As String = "")
      Sub SetValueLong(ByVal bAllUsers As Boolean, ByVal sSubKey As String, ByVal sValue As String, ByVal lData As Integer, Optional ByVal sKey As String = "")
      Sub SetValueText(ByVal bAllUsers As Boolean, ByVal sSubKey As String, ByVal sValue As String, ByVal sData As String, Optional ByVal sKey As String = "")
      Function vntQueryValue(ByVal bAllUsers As Boolean, ByVal sSubKey As String, ByVal sValue As String, Optional ByVal vntDefault As Object = Nothing, Optional ByVal sKey As String = "") As Object
      Function GetRegDefaultKey() As String
      Function vntPublicQueryValue(ByVal sRoot As String, ByVal sSubKey As String, ByVal sValue As String, Optional ByVal vntDefault As Object = Nothing) As Object
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _RemoteRegistry
      ''' <summary>
      ''' Every optional sKey defaults to an empty string, as in _RegistryAccess. Enumerations
      ''' return a VBA.Collection.
      ''' </summary>
      Function colEnumKey(ByVal sSubKey As String, Optional ByVal sKey As String = "") As Global.VBA.Collection
      Function colEnumValue(ByVal sSubKey As String, Optional ByVal sKey As String = "") As Global.VBA.Collection
      Sub DeleteKey(ByVal sSubKey As String, Optional ByVal sKey As String = "")
      Sub DeleteValue(ByVal sSubKey As String, ByVal sValue As String, Optional ByVal sKey As String = "")
      Sub SetValueLong(ByVal sSubKey As String, ByVal sValue As String, ByVal lData As Integer, Optional ByVal sKey As String = "")
      Sub SetValueText(ByVal sSubKey As String, ByVal sValue As String, ByVal sData As String, Optional ByVal sKey As String = "")
      Function vntQueryValue(ByVal sSubKey As String, ByVal sValue As String, Optional ByVal vntDefault As Object = Nothing, Optional ByVal sKey As String = "") As Object
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _SecClient
   End Interface

   Public Interface _SecClients
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      Function bAppend(ByVal oClient As SecClient) As Boolean
      Function bDelete(ByVal vntIndex As Object) As Boolean
      ''' <summary>
      ''' Item and oItem are both read-only, take an Object index and return SecClient; neither is
      ''' Default. The same pair appears in _SecFormOptions, _SecFormPermissions, _SecGroups,
      ''' _SecOptions, _SecParameters, _SecPermissions, _SecRules and _SecUsers.
      ''' </summary>
      ReadOnly Property Item(ByVal index As Object) As SecClient
      Function lCount() As Integer
      ''' <summary>
      ''' nRight is a single SecRightsEnum argument and the result is a SecClientEnum.
      ''' nValidateGroup takes a group name where this takes a user name.
      ''' </summary>
      Function nValidate(ByVal nManId As Short, ByVal nRight As SecRightsEnum, ByVal sUser As String) As SecClientEnum
      Function nValidateGroup(ByVal nManId As Short, ByVal nRight As SecRightsEnum, ByVal sGroup As String) As SecClientEnum
      ReadOnly Property oItem(ByVal index As Object) As SecClient
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _SecFormOption
   End Interface

   Public Interface _SecFormOptions
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      Function bAppend(ByVal oFormOption As SecFormOption) As Boolean
      Function bDelete(ByVal vntIndex As Object) As Boolean
      ReadOnly Property Item(ByVal index As Object) As SecFormOption
      Function lCount() As Integer
      ReadOnly Property oItem(ByVal index As Object) As SecFormOption
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _SecFormPermission
   End Interface

   Public Interface _SecFormPermissions
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      Function bAppend(ByVal oFormPermission As SecFormPermission) As Boolean
      Function bDelete(ByVal vntIndex As Object) As Boolean
      ReadOnly Property Item(ByVal index As Object) As SecFormPermission
      Function lCount() As Integer
      ReadOnly Property oItem(ByVal index As Object) As SecFormPermission
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _SecGroup
      Function bGroupIsGroupMember(ByVal sGroup As String) As Boolean
      ReadOnly Property oGroups As SecGroups
      ReadOnly Property oUsers As SecUsers
      Property sName As String
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _SecGroups
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      ''' <summary>
      ''' Unlike the bAppend members of the other Sec collections, which take an object and return
      ''' Boolean, oAppend takes a name and returns the new SecGroup. _SecUsers.oAppend works the
      ''' same way.
      ''' </summary>
      Function oAppend(ByVal sGroup As String) As SecGroup
      Function bDelete(ByVal vntIndex As Object) As Boolean
      ReadOnly Property Item(ByVal index As Object) As SecGroup
      Function lCount() As Integer
      ReadOnly Property oItem(ByVal index As Object) As SecGroup
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _SecMethods
   End Interface

   Public Interface _SecOption
   End Interface

   Public Interface _SecOptions
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      Function bAppend(ByVal oOption As SecOption) As Boolean
      Function bDelete(ByVal vntIndex As Object) As Boolean
      ReadOnly Property Item(ByVal index As Object) As SecOption
      Function lCount() As Integer
      ReadOnly Property oItem(ByVal index As Object) As SecOption
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _SecParameter
   End Interface

   Public Interface _SecParameters
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      Function bAppend(ByVal oParameter As SecParameter) As Boolean
      Function bDelete(ByVal vntIndex As Object) As Boolean
      ReadOnly Property Item(ByVal index As Object) As SecParameter
      Function lCount() As Integer
      ReadOnly Property oItem(ByVal index As Object) As SecParameter
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _SecPermission
   End Interface

   Public Interface _SecPermissions
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      Function bAppend(ByVal oPermission As SecPermission) As Boolean
      Function bDelete(ByVal vntIndex As Object) As Boolean
      ReadOnly Property Item(ByVal index As Object) As SecPermission
      Function lCount() As Integer
      ReadOnly Property oItem(ByVal index As Object) As SecPermission
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _SecRule
      Function bUpdate() As Boolean
      ''' <summary>
      ''' bValidate and bValidateGroup take the same company id and parameter. They differ only in
      ''' being given a user or a group name.
      ''' </summary>
      Function bValidate(ByVal nManId As Short, ByVal vntParameter As Object, ByVal sUser As String) As Boolean
      Function bValidateGroup(ByVal nManId As Short, ByVal vntParameter As Object, ByVal sGroup As String) As Boolean
      Property nParameterType As Short
      ReadOnly Property oParameters As SecParameters
      Property sDescription As String
      Property sName As String
      Property sParameterName As String
      Function sRule2SQL(ByVal sUser As String) As String
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _SecRules
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      Function bAppend(ByVal oRule As SecRule) As Boolean
      Function bDelete(ByVal vntIndex As Object) As Boolean
      ReadOnly Property Item(ByVal index As Object) As SecRule
      Function lCount() As Integer
      ReadOnly Property oItem(ByVal index As Object) As SecRule
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _SecUser
      ''' <summary>
      ''' bIsDeputyOf takes a typed SecUser, while bSetDeputy accepts any Object and oGetDeputy
      ''' returns Object. Each is keyed by company id and application id.
      ''' </summary>
      Function bIsDeputyOf(ByVal oDeputeedUser As SecUser, ByVal nManId As Short, ByVal sAppID As String) As Boolean
      Function bSetDBRights(ByVal nDBRights As SecDBRightsEnum) As Boolean
      Function bSetDeputy(ByVal oDeputy As Object, ByVal nManId As Short, ByVal sAppID As String) As Boolean
      Function bSetDeputyState(ByVal nManId As Short, ByVal sAppID As String, ByVal lState As DeputyStateEnum) As Boolean
      Function bUpdate() As Boolean
      Function colDeputeed(ByVal nManId As Short, ByVal sAppID As String) As SecUserCollection
      Function nGetDBRights() As SecDBRightsEnum
      Function nGetDeputyState(ByVal nManId As Short, ByVal sAppID As String) As DeputyStateEnum
      Function oGetDeputy(ByVal nManId As Short, ByVal sAppID As String) As Object
      Sub SetSmtpAccess(ByVal sPassword As String)
      Property bNTGroup As Boolean
      ReadOnly Property oGroups As SecGroups
      Property sDBName As String
      Property sDisplayName As String
      Property sDescription As String
      Property sEmail As String
      Property sSagePassport As String
      Property sName As String
      Property sSmtpUser As String
      Property bUsePasswordPolicy As Boolean
      ReadOnly Property bAreAppPropertiesStored As Boolean
      Function vntUniversal80(ByVal nFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _SecUserCollection
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      ReadOnly Property Item(ByVal index As Object) As SecUser
      Function Count() As Integer
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _SecUsers
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      ''' <summary>
      ''' Only sUser is required. The four strings are empty and bUsePasswordPolicy is False when
      ''' omitted through this interface.
      ''' </summary>
      Function oAppend(ByVal sUser As String, Optional ByVal sDisplayName As String = "", Optional ByVal sDescription As String = "", Optional ByVal sEmail As String = "", Optional ByVal sSagePassport As String = "", Optional ByVal bUsePasswordPolicy As Boolean = False) As SecUser
      Function bDelete(ByVal vntIndex As Object) As Boolean
      ReadOnly Property Item(ByVal index As Object) As SecUser
      Function lCount() As Integer
      ReadOnly Property oItem(ByVal index As Object) As SecUser
      Function vntUniversal80(ByVal nFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _Semaphore
      ReadOnly Property sName As String
      ReadOnly Property sAtom As String
      ''' <summary>
      ''' bFailed is a property here but a function in _SemaphoreCollection. Both interfaces pair it
      ''' with Retry and Dispose.
      ''' </summary>
      ReadOnly Property bFailed As Boolean
      Function bValidate() As Boolean
      Sub Retry()
      Function sDescription() As String
      ReadOnly Property sLockStation As String
      ReadOnly Property sLockUser As String
      Sub Dispose()
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _SemaphoreCollection
      ''' <summary>
      ''' Add takes the same name, atom and SemaphoreEnum mode as _OLServer.oCreateSemaphore, but
      ''' returns nothing.
      ''' </summary>
      Sub Add(ByVal sName As String, ByVal sAtom As String, ByVal nMode As SemaphoreEnum)
      Function bFailed() As Boolean
      Sub Retry()
      ReadOnly Property sDescription As String
      ReadOnly Property sLockStation As String
      ReadOnly Property sLockUser As String
      Sub Dispose()
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _ServerMandant
      Function bDump(ByVal sServer As String, ByVal sGuid As String, ByVal sFile As String) As Boolean
      ReadOnly Property bTerminalServerClient As Boolean
      ReadOnly Property lConnectionID As Integer
      Sub Notify(ByVal sSemaphore As String)
      Function oCreateNotification(ByVal sSemaphore As String, Optional ByVal hWnd As Integer = 0) As Notification
      Function oCreateSemaphore(ByVal sName As String, ByVal sAtom As String, ByVal nMode As SemaphoreEnum, Optional ByVal bWaitOnLock As Boolean = True) As Semaphore
      Function oCreateSemaphoreCollection() As SemaphoreCollection
      ReadOnly Property oPublicDataSources As PublicDataSources
      ReadOnly Property oRegistry As RemoteRegistry
      ''' <summary>
      ''' The interface repeats many _OLServer members with identical signatures. It is a separate
      ''' interface, though, so an object of one type cannot be used as the other. sAppName appears
      ''' only here.
      ''' </summary>
      ReadOnly Property sAppName As String
      Function sGetConnectionInfo(ByVal sApp As String, ByVal sUser As String) As String
      Function bResetConnectionInfo(ByVal sApp As String) As Boolean
      Function bSetConnectionInfo(ByVal sApp As String, ByVal sUser As String, ByVal sDatabase As String, ByVal sPWD As String) As Boolean
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
      ReadOnly Property sName As String
   End Interface

   Public Interface _Session
      ReadOnly Property nCountry As Short
      Function oCreateBenutzer(ByVal sName As String) As Benutzer
      ''' <summary>
      ''' nManId is Short here, where _Engine.oCreateMandant uses Integer. bExclusive is False and
      ''' the two objects are Nothing when omitted.
      ''' </summary>
      Function oCreateMandant(ByVal nManId As Short, Optional ByVal bExclusive As Boolean = False, Optional ByVal oSecurity As OLSecurity = Nothing, Optional ByVal oAccessProject As Object = Nothing) As Mandant
      ReadOnly Property oDevices As OLDataSourceCollection
      ReadOnly Property oLicense As License
      ReadOnly Property sAppName As String
      Sub Dispose()
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _SlsEntitlement
      ''' <summary>
      ''' The three enforcement levels are Bytes, so each ranges from 0 to 255.
      ''' </summary>
      ReadOnly Property ConnectWithinPeriodPolicyConstraintEnforcementLevel As Byte
      ReadOnly Property ConsistentHardwarePolicyConstraintEnforcementLevel As Byte
      ReadOnly Property HardwareSwitchPolicyConstraintEnforcementLevel As Byte
      ReadOnly Property MaxHardwareSwitchAge As Integer
      ReadOnly Property MaxHardwareSwitchCount As Integer
      ReadOnly Property DoHardwareSignaturesMatch As Boolean
      ReadOnly Property HardwareSwitchDatesCount As Integer
      ReadOnly Property MaxHardwareSwitchDate As DateTime
      ReadOnly Property LastModificationDate As DateTime
      ReadOnly Property IsActivated As Boolean
      ReadOnly Property ActivationDate As DateTime
      ReadOnly Property MaxParallelInstallations As Integer
      ReadOnly Property WaitingPeriod As Integer
      ReadOnly Property ActivationPeriod As Integer
      ReadOnly Property ConnectWithinPeriod As Integer
      ReadOnly Property ValidFrom As DateTime
      ReadOnly Property ValidTo As DateTime
      ReadOnly Property IsValid As Boolean
      ReadOnly Property ActivationDelayLimit As DateTime
      ReadOnly Property ActivationDelayWarning As DateTime
      ReadOnly Property ActivationDelayMessageSwitch As DateTime
      Function GetSubscriptionEndDate() As DateTime
      Sub ActivateInstallation()
      Sub Notify(ByVal nNotificationCode As Integer)
      Function IsMultiUserServiceInternetConnected() As Boolean
      Function HasLicenseChanged() As Boolean
      Function GetNewServerLicense() As String
      Function GetLicenseDescription(ByVal license As String) As String
      Function EntitlementMustBeUsed() As Boolean
      Function vntUniversal80(ByVal nFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _StringCollection
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      ''' <summary>
      ''' Add takes an optional key, and Item is Default with an Object index. _StringList below has
      ''' neither a key nor a Default member, and indexes by Integer.
      ''' </summary>
      Sub Add(ByVal value As String, Optional ByVal key As String = Nothing)
      Function Count() As Integer
      Default ReadOnly Property Item(ByVal index As Object) As String
      Sub Remove(ByVal index As Integer)
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _StringList
      Inherits System.Collections.IEnumerable
      Shadows Function GetEnumerator() As IEnumerator
      ReadOnly Property Item(ByVal index As Integer) As String
      Function Count() As Integer
      Sub Add(ByVal value As String)
      Sub Remove(ByVal index As Integer)
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _Task
      ''' <summary>
      ''' vntOptional and oOptional are read-only and need a default on every call. vntProperty and
      ''' oProperty can be both read and written by name.
      ''' </summary>
      ReadOnly Property vntOptional(ByVal sName As String, ByVal vntDefault As Object) As Object
      ReadOnly Property oOptional(ByVal sName As String, ByVal vntDefault As Object) As Object
      Property vntProperty(ByVal sName As String) As Object
      Property oProperty(ByVal sName As String) As Object
      Function bExecute() As Boolean
      ''' <summary>
      ''' These transaction members take no argument, unlike _OLDataSource.BeginTrans.
      ''' </summary>
      Sub BeginTrans()
      Sub RollbackTrans()
      Sub CommitTrans()
      Sub Dispose()
      ReadOnly Property oMandant As Mandant
      ''' <summary>
      ''' Each Raise* method matches one event of __Task_Event by name, and its ByRef parameters
      ''' mirror the delegate's.
      ''' </summary>
      Sub RaiseDoBeep()
      Sub RaiseGetValue(ByVal sName As String, ByVal sPrompt As String, ByRef oValue As Object, ByRef bCancel As Boolean)
      Sub RaiseMessage(ByVal nTemplate As Integer, ByVal sPrompt As String, ByRef nAnswer As Short)
      Sub RaiseMessage2(ByVal nTemplate As Short, ByVal sPrompt As String, ByRef nAnswer As Short, ByVal MessageCode As Integer)
      Sub RaiseMeterInit(ByVal sMessage As String, ByVal lMax As Integer)
      Sub RaiseMeterRemove()
      ''' <summary>
      ''' Both arguments are optional, and bCancel is Optional ByRef. A caller that omits it has no
      ''' variable to receive a value written into it.
      ''' </summary>
      Sub RaiseMeterUpdate(Optional ByVal lCurrent As Integer = 0, Optional ByRef bCancel As Boolean = False)
      Sub RaiseStatusIdle(ByRef bCancel As Boolean)
      Sub RaiseStatusReset()
      Sub RaiseStatusSet(ByVal sMessage As String)
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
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
      ReadOnly Property nSteuerTyp As Short
      ReadOnly Property oWKz As Waehrung
      ''' <summary>
      ''' Both functions take an amount and a period, and bCalcEuErwerb is False when omitted.
      ''' nSteuercodeEval here takes two periods, unlike the five-argument _Mandant.nSteuercodeEval
      ''' of the same name.
      ''' </summary>
      Function cSteuerBrutto(ByVal cBrutto As Decimal, ByVal lPeriode As Integer, Optional ByVal bCalcEuErwerb As Boolean = False) As Decimal
      Function cSteuerNetto(ByVal cNetto As Decimal, ByVal lPeriode As Integer, Optional ByVal bCalcEuErwerb As Boolean = False) As Decimal
      Function nSteuercodeEval(ByVal lBelegperiode As Integer, ByVal lBuchungsperiode As Integer) As Short
      Function cSteuersatzPeriode(ByVal lPeriode As Integer) As Decimal
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _UserProperty
      ReadOnly Property Description As String
      Property Name As String
      ''' <summary>
      ''' The brackets let the keyword ReadOnly serve as a member name.
      ''' </summary>
      ReadOnly Property [ReadOnly] As Boolean
      ReadOnly Property Size As Integer
      ReadOnly Property DefaultValue As String
      ReadOnly Property Nullable As Boolean
      Property Value As Object
      ReadOnly Property IsWSEnabled As Boolean
      ReadOnly Property IsWSVisible As Boolean
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _UserPropertyCollection
      Inherits System.Collections.IEnumerable
      Default ReadOnly Property Item(ByVal index As Object) As UserProperty
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      Function Count() As Integer
      Function Exists(ByVal sKey As String) As Boolean
      ''' <summary>
      ''' Clone returns the UserPropertyCollection type, not the underscore interface.
      ''' </summary>
      Function Clone() As UserPropertyCollection
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _Utils
      Function GetAssemblyResources(ByVal assemblyFullPath As String) As Dictionary
      ''' <summary>
      ''' bInvalidLicense is ByRef and comes back beside the language string. _License.sUserLanguage
      ''' takes the same two strings without that flag.
      ''' </summary>
      Function GetUserLanguage(ByVal sAppName As String, ByVal sAppDevice As String, ByRef bInvalidLicense As Boolean) As String
      Function GetDatabaseRevision() As Integer
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

   Public Interface _Waehrung
      Function bConvertible(ByVal lPeriode As Integer, ByVal oCurrency As Waehrung) As Boolean
      Function bEUR() As Boolean
      Function bEURCompatible(ByVal lPeriode As Integer) As Boolean
      ''' <summary>
      ''' bEw and bFw take a year period, while bEwCompatible, bEURCompatible and bFwFloating take a
      ''' single period, all as Integer.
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
      Function dCalcRate(ByVal lPeriode As Integer, ByVal cBetragA As Decimal, ByVal cBetragB As Decimal, Optional ByVal oCurrency As Waehrung = Nothing) As Double
      Function dRateInfo(ByVal lPeriode As Integer, ByVal dRate As Double) As Double
      ReadOnly Property lBeitritt As Integer
      Function nBezug(ByVal lPeriode As Integer) As Integer
      ReadOnly Property nNKS As Integer
      Function sAmountInLetters(ByVal cAmount As Decimal) As String
      Function sRate(ByVal lPeriode As Integer, ByVal dRate As Double) As String
      ReadOnly Property sWkz As String
      Function sWkzRate(ByVal lPeriode As Integer) As String
      ''' <summary>
      ''' dRate is a read-write property with three indexes. A read and a write address the same
      ''' rate only when they pass the same company id, period and mode.
      ''' </summary>
      Property dRate(ByVal nManID As Short, ByVal lPeriode As Integer, ByVal nMode As WaehrungEnums) As Double
      Function dUmrechnungEw(ByVal nManID As Short, ByVal lPeriodeJahr As Integer, ByVal nMode As WaehrungEnums) As Double
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _WaehrungCollection
      Inherits System.Collections.IEnumerable
      ''' <summary>
      ''' Item is Default with an Object index, and Exists checks a String key, as in
      ''' _PeriodeCollection.
      ''' </summary>
      Default ReadOnly Property Item(ByVal index As Object) As Waehrung
      Shadows Function GetEnumerator() As System.Collections.IEnumerator
      Function Count() As Integer
      Function Exists(ByVal sKey As String) As Boolean
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _Waehrungsumrechnung
      ''' <summary>
      ''' cCalc takes only the amount, since the currencies, period and rate are fixed when
      ''' _Mandant.oCreateUmrechnung creates the object.
      ''' </summary>
      Function cCalc(ByVal cBetrag As Decimal) As Decimal
      Sub Clear()
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface _Zahlungskondition
      ''' <summary>
      ''' Several properties repeat _Konto's members with the same names and types, for example
      ''' cSkontoprozent1, sNettobedingung and sZahlungskond.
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
      Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
   End Interface

   Public Interface __OLSecurity
      ''' <summary>
      ''' This matches __OLSecurity_AfterLoadUserGroupsEventHandler, so a sink implementing it
      ''' receives the same call as a handler.
      ''' </summary>
      Sub AfterLoadUserGroups()
   End Interface

   Public Interface __Task
      ''' <summary>
      ''' Each Sub has the name and parameter list of the matching event in __Task_Event, including
      ''' the ByRef parameters.
      ''' </summary>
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
      ''' These parameters have no ByVal or ByRef keyword, so lPeriode and nMode are ByVal by
      ''' default. Only dRate is ByRef.
      ''' </summary>
      Sub QueryRate(lPeriode As Integer, nMode As Short, ByRef dRate As Double)
   End Interface

   Public Interface __Waehrung_Event
      ''' <summary>
      ''' The event declares its parameters inline, so the language defines a nested delegate,
      ''' QueryRateEventHandler, for it, unlike the Task events, which use the named delegates
      ''' above. A handler sets the ByRef dRate to return a rate.
      ''' </summary>
      Event QueryRate(ByVal lPeriode As Integer, ByVal nMode As Short, ByRef dRate As Double)
   End Interface

End Namespace
