Imports Renlarex.OfficeLine
Namespace Global.OLSysIInterop71
''' <summary>
''' The type equivalence scope and identifier must stay identical for every enum in this file.
''' Member values are part of the COM contract and must never be renumbered.
''' </summary>
<System.Runtime.InteropServices.TypeIdentifier("92e66fa4-820b-4c6c-acf0-cb0d97fb9c81", "OLSysIInterop71.AdoDbDataType")>
<System.Runtime.InteropServices.Guid("2696D2E3-F27E-4013-B6FF-9E68C77F1F34")>
Public Enum AdoDbDataType As Integer
    ''' <summary>
    ''' These values equal ADO's DataTypeEnum codes, so they can be passed to ADO without
    ''' conversion.
    ''' </summary>
    adSmallInt = 2
    ''' <summary>
    ''' adSmallInt (2) and adInteger (3) are ADO's 16-bit and 32-bit signed integer codes, and
    ''' adBigInt (20) is the 64-bit one. Choose a member by width, because the numbers follow ADO
    ''' and do not grow with size.
    ''' </summary>
    adInteger = 3
    adSingle = 4
    adDouble = 5
    adCurrency = 6
    adDate = 7
    ''' <summary>
    ''' The values jump from 7 to 11, and later to 16, 20, 128 and 200, because only these ADO codes
    ''' are members. An enum variable still accepts any Integer, so a Select Case over it needs a
    ''' Case Else branch for codes not listed here.
    ''' </summary>
    adBoolean = 11
    adVariant = 12
    adTinyInt = 16
    adBigInt = 20
    adBinary = 128
    ''' <summary>
    ''' Both string members are ADO's non-Unicode codes. The Unicode codes 202 and 203 have no
    ''' member in this enum.
    ''' </summary>
    adVarChar = 200
    adLongVarChar = 201
End Enum

''' <summary>
''' Type equivalence matches each enum by this scope GUID together with the identifier. The
''' identifier spells out the namespace-qualified enum name, so renaming the enum or its namespace
''' also means changing this string.
''' </summary>
<System.Runtime.InteropServices.TypeIdentifier("92e66fa4-820b-4c6c-acf0-cb0d97fb9c81", "OLSysIInterop71.AdoNetDataType")>
<System.Runtime.InteropServices.Guid("CB8975F6-681C-4C26-A30B-95C037E94432")>
Public Enum AdoNetDataType As Integer
    ''' <summary>
    ''' These values equal System.Data.DbType. The gaps, such as 6, 7 and 9, are DbType members this
    ''' enum does not offer.
    ''' </summary>
    dbBinary = 1
    ''' <summary>
    ''' dbByte is DbType.Byte, an unsigned 8-bit type. adTinyInt (16) in AdoDbDataType is ADO's
    ''' signed 1-byte code, so the two do not cover the same range.
    ''' </summary>
    dbByte = 2
    dbBoolean = 3
    dbCurrency = 4
    ''' <summary>
    ''' DbType.Date holds no time of day. DbType.DateTime (6) is one of the gaps, so no member here
    ''' carries a full timestamp.
    ''' </summary>
    dbDate = 5
    dbDouble = 8
    dbInt16 = 10
    ''' <summary>
    ''' The same meaning has different numbers in the two data-type enums. A 32-bit integer is
    ''' adInteger = 3 in AdoDbDataType and dbInt32 = 11 here, so converting between them needs an
    ''' explicit mapping, not a cast of the Integer value.
    ''' </summary>
    dbInt32 = 11
    dbInt64 = 12
    dbSingle = 15
    ''' <summary>
    ''' dbString is DbType.String, the Unicode kind. DbType.AnsiString (0) has no member, so a
    ''' zeroed AdoNetDataType matches no member.
    ''' </summary>
    dbString = 16
End Enum

''' <summary>
''' Numbering starts at 1, so a zeroed value names no address property. _Adresse.vntProperty and
''' vntProperty2 take these members as their nProperty argument.
''' </summary>
<System.Runtime.InteropServices.Guid("EAA24C81-BD6D-416B-B5F3-AFAB6E83EBDD")>
<System.Runtime.InteropServices.TypeIdentifier("92e66fa4-820b-4c6c-acf0-cb0d97fb9c81", "OLSysIInterop71.AdressePropEnum")>
Public Enum AdressePropEnum As Integer
    olAdrPropMatchcode = 1
    olAdrPropAnrede = 2
    olAdrPropName1 = 3
    olAdrPropName2 = 4
    ''' <summary>
    ''' The Liefer block (5 to 9) and the Post block (10 to 14) list the same five parts in the same
    ''' order. Each Post member is therefore its Liefer counterpart plus 5: for example,
    ''' olAdrPropLieferPlz is 8 and olAdrPropPostPlz is 13.
    ''' </summary>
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

<System.Runtime.InteropServices.Guid("B0DD7CD7-3B3A-413F-8700-BBFD596AA682")>
<System.Runtime.InteropServices.TypeIdentifier("92e66fa4-820b-4c6c-acf0-cb0d97fb9c81", "OLSysIInterop71.ArtikelVariantenTextType")>
Public Enum ArtikelVariantenTextType As Integer
    ''' <summary>
    ''' olVariantenTextOnly is 0, so an unset value selects it.
    ''' </summary>
    olVariantenTextOnly = 0
    olVariantenTextWithTitles = 1
    olVariantenTextWithTitlesSingleLines = 2
End Enum

''' <summary>
''' Events are identified by number, not by position. New members need a number that is not yet
''' taken.
''' </summary>
<System.Runtime.InteropServices.Guid("46B56588-E36C-49F9-8F7E-F2286C7F1ACC")>
<System.Runtime.InteropServices.TypeIdentifier("92e66fa4-820b-4c6c-acf0-cb0d97fb9c81", "OLSysIInterop71.DCMDefListID")>
Public Enum DCMDefListID As Integer
    ''' <summary>
    ''' Undefined takes 0, the default of any Integer-backed enum, so a field that was never set
    ''' reads as Undefined and not as a real event.
    ''' </summary>
    Undefined = 0
    BuchungLoad = 1
    BuchungBeforeSave = 2
    BuchungAfterSave = 3
    BuchungClear = 4
    BuchungConfirm = 5
    ''' <summary>
    ''' From here up to EKBelegPositionCopyValues (44), each EK member has a VK counterpart exactly
    ''' 48 higher. For example, EKBelegAfterFibuUebergabe 6 pairs with VKBelegAfterFibuUebergabe 54,
    ''' and EKBelegPositionSetArtikel 28 pairs with VKBelegPositionSetArtikel 76.
    ''' </summary>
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
    ''' No member uses 40, so the list jumps from 27 to 29.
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
    ''' The value 28 sits out of sequence. Its number, not its place in the list, is what counts.
    ''' </summary>
    EKBelegPositionSetArtikel = 28
    ''' <summary>
    ''' The numbering resumes at 41 after 39. Within 0 to 159, the values 40 and 88 are the only
    ''' ones no member uses, and 159 is the highest value.
    ''' </summary>
    EKBelegPositionSave = 41
    EKBelegPositionDelete = 42
    EKBelegPositionClone = 43
    EKBelegPositionCopyValues = 44
    ''' <summary>
    ''' The six Print members here pair EK with VK at an offset of 3: Kopf is 45 and 48, Artikelpos
    ''' is 46 and 49, and Fusstext is 47 and 50.
    ''' </summary>
    PrintEKBelegKopf = 45
    PrintEKArtikelpos = 46
    PrintEKFusstext = 47
    PrintVKBelegKopf = 48
    PrintVKArtikelpos = 49
    PrintVKFusstext = 50
    ''' <summary>
    ''' TransaktionPost, TransaktionDelete and TransaktionReverse take 51 to 53, while
    ''' TransaktionUpdate has 97, so the members of one area are not always contiguous.
    ''' </summary>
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
    ''' No member uses 88, so the list jumps from 75 to 77.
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
    ''' The value 76 sits out of sequence, mirroring EKBelegPositionSetArtikel.
    ''' </summary>
    VKBelegPositionSetArtikel = 76
    VKBelegPositionSave = 89
    VKBelegPositionDelete = 90
    VKBelegPositionClone = 91
    VKBelegPositionCopyValues = 92
    ''' <summary>
    ''' From 93 on, each member takes the next free number, so EK and VK pairs sit next to each
    ''' other instead of 48 apart. Which one comes first varies: VKBelegPositionLoadForTransform is
    ''' 105 and its EK pair is 106, but EKBelegBeforeFibuUebergabe is 107 and its VK pair is 108.
    ''' </summary>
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
    VKBelegPositionLoadForTransform = 105
    EKBelegPositionLoadForTransform = 106
    EKBelegBeforeFibuUebergabe = 107
    VKBelegBeforeFibuUebergabe = 108
    LagerplatzBuchungSave = 109
    ''' <summary>
    ''' The Fertigungsauftrag members lie in 110 to 117, 142 to 144 and 155 to 156, so no single
    ''' numeric range check selects this group.
    ''' </summary>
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
    ''' <summary>
    ''' ReportAfterRender (157) has a lower number than ReportBeforeRender (158), so comparing the
    ''' values says nothing about which comes before or after.
    ''' </summary>
    ReportAfterRender = 157
    ReportBeforeRender = 158
    ReportBeforePrintRequest = 159
End Enum

''' <summary>
''' olDeputyInActive is 0, so a zeroed or unset value reads as inactive.
''' </summary>
<System.Runtime.InteropServices.Guid("EDBA67FD-216B-4410-88B1-F8484F32257F")>
<System.Runtime.InteropServices.TypeIdentifier("92e66fa4-820b-4c6c-acf0-cb0d97fb9c81", "OLSysIInterop71.DeputyStateEnum")>
Public Enum DeputyStateEnum As Integer
    olDeputyInActive = 0
    olDeputyActive = 1
End Enum

<System.Runtime.InteropServices.TypeIdentifier("92e66fa4-820b-4c6c-acf0-cb0d97fb9c81", "OLSysIInterop71.GenericRecordsetBookmarkEnum")>
<System.Runtime.InteropServices.Guid("B1445D5F-0C34-4730-8C8C-8077701E82D6")>
Public Enum GenericRecordsetBookmarkEnum As Integer
    ''' <summary>
    ''' Current is 0, so an unset value means the current record.
    ''' </summary>
    Current = 0
    First = 1
    Last = 2
End Enum

<System.Runtime.InteropServices.TypeIdentifier("92e66fa4-820b-4c6c-acf0-cb0d97fb9c81", "OLSysIInterop71.LibraryModelTyp")>
<System.Runtime.InteropServices.Guid("196C0753-AAB2-481E-83BD-6E0B0339FE6D")>
Public Enum LibraryModelTyp As Integer
    ''' <summary>
    ''' olUndefined takes 0, so an unset field picks neither the COM model nor the .NET model.
    ''' </summary>
    olUndefined = 0
    olLibraryModelCom = 1
    olLibraryModelDotNet = 2
End Enum

<System.Runtime.InteropServices.TypeIdentifier("92e66fa4-820b-4c6c-acf0-cb0d97fb9c81", "OLSysIInterop71.ParameterBagTypeCodes")>
<System.Runtime.InteropServices.Guid("05C81A5E-0665-4526-9ACA-26B434CA2BFA")>
Public Enum ParameterBagTypeCodes As Integer
    ''' <summary>
    ''' These values equal System.TypeCode. Integer maps to Int16 (7) and Long maps to Int32 (9),
    ''' following the 16-bit Integer and 32-bit Long of COM clients.
    ''' </summary>
    olStringParameter = 18
    olIntegerParameter = 7
    olLongParameter = 9
    olDecimalParameter = 15
    ''' <summary>
    ''' Object is TypeCode 1. TypeCode.Empty (0) has no member, so a zeroed value names no parameter
    ''' type. Listing the members out of numeric order does not change their values.
    ''' </summary>
    olObjectParameter = 1
End Enum

<System.Runtime.InteropServices.Guid("6AA8732C-AA53-4EF7-A112-A9F8DE3D728E")>
<System.Runtime.InteropServices.TypeIdentifier("92e66fa4-820b-4c6c-acf0-cb0d97fb9c81", "OLSysIInterop71.SecClientEnum")>
Public Enum SecClientEnum As Integer
    ''' <summary>
    ''' olClientReadOnly Or olClientDefault gives 3, which is the value of olClientUnlimited, so
    ''' compare these members with = and do not test them as flags. olClientNone is 0, the value of
    ''' an unset field.
    ''' </summary>
    olClientNone = 0
    olClientReadOnly = 1
    olClientDefault = 2
    olClientUnlimited = 3
End Enum

<System.Runtime.InteropServices.Guid("8EBBBE82-6B2F-4B37-84D5-99F6A9A11550")>
<System.Runtime.InteropServices.TypeIdentifier("92e66fa4-820b-4c6c-acf0-cb0d97fb9c81", "OLSysIInterop71.SecDBRightsEnum")>
Public Enum SecDBRightsEnum As Integer
    ''' <summary>
    ''' Read is 1 here, as in SecRightsEnum, but 0 is a named member in this enum, so a zeroed field
    ''' means olSecDBRightsDefault.
    ''' </summary>
    olSecDBRightsDefault = 0
    olSecDBRightsRead = 1
End Enum

<System.Runtime.InteropServices.Guid("8F62A7F3-0A0D-4884-BB8A-41E6E1D401E5")>
<System.Runtime.InteropServices.TypeIdentifier("92e66fa4-820b-4c6c-acf0-cb0d97fb9c81", "OLSysIInterop71.SecOperatorsEnum")>
Public Enum SecOperatorsEnum As Integer
    ''' <summary>
    ''' olOperatorEqual is 0, so an unset operator compares for equality.
    ''' </summary>
    olOperatorEqual = 0
    olOperatorLess = 1
    olOperatorLessEqual = 2
    olOperatorGreater = 3
    olOperatorGreaterEqual = 4
    olOperatorNotEqual = 5
    ''' <summary>
    ''' Between is the only operator that needs two comparison values.
    ''' </summary>
    olOperatorBetween = 6
End Enum

<System.Runtime.InteropServices.TypeIdentifier("92e66fa4-820b-4c6c-acf0-cb0d97fb9c81", "OLSysIInterop71.SecRightsEnum")>
<System.Runtime.InteropServices.Guid("D5D5F1E9-069B-4841-9026-22979F5A5786")>
Public Enum SecRightsEnum As Integer
    ''' <summary>
    ''' Each right is a single bit, so rights combine with Or. For example, read plus update is 5,
    ''' and all four rights together are 15.
    ''' </summary>
    olRightRead = 1
    ''' <summary>
    ''' To test one right in a combined value, use And. With the value 5, And olRightUpdate gives 4,
    ''' which is nonzero, while And olRightInsert gives 0.
    ''' </summary>
    olRightInsert = 2
    olRightUpdate = 4
    olRightDelete = 8
End Enum

<System.Runtime.InteropServices.TypeIdentifier("92e66fa4-820b-4c6c-acf0-cb0d97fb9c81", "OLSysIInterop71.SecUserEnum")>
<System.Runtime.InteropServices.Guid("CEA9585F-80EE-4FE9-9877-FFC137861FB4")>
Public Enum SecUserEnum As Integer
    ''' <summary>
    ''' olSecUser is 0, so an unset value means olSecUser and not olSecGroup.
    ''' </summary>
    olSecUser = 0
    olSecGroup = 1
End Enum

<System.Runtime.InteropServices.TypeIdentifier("92e66fa4-820b-4c6c-acf0-cb0d97fb9c81", "OLSysIInterop71.SemaphoreEnum")>
<System.Runtime.InteropServices.Guid("F5A7A66B-3A66-438E-BD23-1E13286E5944")>
Public Enum SemaphoreEnum As Integer
    ''' <summary>
    ''' The lock modes are distinct values, not bits, so they cannot be combined.
    ''' </summary>
    olLockModeRead = 0
    olLockModeWrite = 1
    olLockModeExclusive = 2
End Enum

<System.Runtime.InteropServices.Guid("B49E4889-036A-4EBC-ABBB-DA0FF099FC61")>
<System.Runtime.InteropServices.TypeIdentifier("92e66fa4-820b-4c6c-acf0-cb0d97fb9c81", "OLSysIInterop71.WaehrungEnums")>
Public Enum WaehrungEnums As Integer
    ''' <summary>
    ''' olCurrTageskurs is 0, so an unset rate selector picks it.
    ''' </summary>
    olCurrTageskurs = 0
    olCurrMittelkurs = 1
    olCurrBriefkurs = 2
End Enum
End Namespace
