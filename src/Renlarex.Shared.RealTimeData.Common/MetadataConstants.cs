/*
 * Gathers the constants shared across the real-time data code: metadata attribute key names, data
 * class identifiers, data service action and operation names, date patterns, separators and
 * delimiters, placeholder tokens, and numeric size and range limits. It also holds two localized
 * message properties and a nested class with two list-size limits. Nothing here holds changing
 * state and no call order matters. Every public const is copied into each calling assembly when
 * that assembly is compiled, so a changed value reaches only assemblies rebuilt against it. The
 * two static properties differ: they read from the Resources class on every access.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Renlarex.Shared.RealTimeData.Common.Properties;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Holds only constants, two static properties and a nested static class. The class is neither
    /// static nor sealed, so it can still be instantiated or derived from, but an instance carries
    /// no data of its own. Every constant here is a compile-time value, so it can appear in switch
    /// case labels and attribute arguments.
    /// </summary>
    public class MetadataConstants
    {
        /// <summary>
        /// Suffix appended straight to a parameter name, with no separator, to form the lower-bound
        /// key of a paired range. The pair below shows the rule: Periode plus this suffix gives
        /// exactly PeriodeVon, and Periode plus FromToParamSuffixTo gives exactly PeriodeBis. Code
        /// that strips the suffix to recover the base name must remove three characters.
        /// </summary>
        public const string FromToParamSuffixFrom = "Von";
        /// <summary>
        /// Upper-bound counterpart of FromToParamSuffixFrom. It is also three characters long, so
        /// stripping either suffix from a key removes the same length.
        /// </summary>
        public const string FromToParamSuffixTo = "Bis";
        /// <summary>
        /// Third suffix of the same family, joined the same way. Periode plus this value would give
        /// PeriodeMultiselect, which has no constant of its own in this class. Its casing differs
        /// from DefaultValueMultiSelect further down, which has a capital S, so an ordinal
        /// comparison between names built from the two does not match.
        /// </summary>
        public const string FromToParamSuffixMultiselect = "Multiselect";
        /// <summary>
        /// Custom .NET date and time format: a four-digit year, then two-digit month, day, 24-hour
        /// hour, minute and second. There are no fractional seconds and no offset or zone. Each
        /// separator is quoted, so it is written literally; an unquoted ':' would be replaced by
        /// the culture's time separator. The result is always 19 characters long.
        /// </summary>
        public const string ISO_DATETIME_PATTERN = "yyyy'-'MM'-'dd'T'HH':'mm':'ss";
        /// <summary>
        /// Date-only form of ISO_DATETIME_PATTERN, with the same quoting, so the output is always
        /// 10 characters: four year digits, two month digits and two day digits, joined by literal
        /// hyphens. Parsing with ParseExact against this pattern rejects input that carries a time
        /// part.
        /// </summary>
        public const string ISO_DATE_PATTERN = "yyyy'-'MM'-'dd";
        /// <summary>
        /// Same as ISO_DATETIME_PATTERN, but wrapped in a quoted '#' on both sides. That character
        /// is the same one held in DateDelimiter. The output is therefore 21 characters, the
        /// 19-character date-time framed by one '#' at each end. A parser must drop the first and
        /// last character, or use this exact pattern, to get the value back.
        /// </summary>
        public const string ISO_DATETIME_PATTERN_MASKED = "'#'yyyy'-'MM'-'dd'T'HH':'mm':'ss'#'";
        /// <summary>
        /// Date-only counterpart of ISO_DATETIME_PATTERN_MASKED. It writes 12 characters: the
        /// 10-character date from ISO_DATE_PATTERN between two '#' characters that match
        /// DateDelimiter.
        /// </summary>
        public const string ISO_DATE_PATTERN_MASKED = "'#'yyyy'-'MM'-'dd'#'";
        /// <summary>
        /// Suffix that already carries its leading hyphen, so a caller appends it directly. An id
        /// "X" becomes "X-Root". The suffix is five characters, so removing it means cutting five
        /// characters from the end.
        /// </summary>
        public const string CONFIGID_Appendix_Root = "-Root";
        /// <summary>
        /// Companion of CONFIGID_Appendix_Root, built the same way and also five characters long.
        /// An id "X" becomes "X-Link". The two suffixes differ after the hyphen, so EndsWith can
        /// tell them apart.
        /// </summary>
        public const string CONFIGID_Appendix_Link = "-Link";
        /// <summary>
        /// Semicolon that separates list items. DataService_CompleteData below contains exactly one
        /// semicolon. Splitting it on this char gives two parts, "Vollstaendig : Ersetzen " and "
        /// Felder und Kinder : Felder und Kinder", each still carrying its spaces, so a Split must
        /// be followed by Trim if exact matches are needed.
        /// </summary>
        public const char ListSeparator = ';';
        /// <summary>
        /// A single double-quote character. Inside a char literal it needs no escape, but inside a
        /// C# string literal it does, so code that builds strings containing it should insert this
        /// constant rather than retype the quote.
        /// </summary>
        public const char TextDelimiter = '"';
        /// <summary>
        /// Hash character that frames dates. It is the same character the two masked date patterns
        /// put at both ends, so a value written with ISO_DATE_PATTERN_MASKED starts and ends with
        /// DateDelimiter.
        /// </summary>
        public const char DateDelimiter = '#';
        /// <summary>
        /// The value is identical to the constant's name, as with most key names in this class, so
        /// writing nameof(SuppressMetadataDesignerETagValidation) would give the same string.
        /// </summary>
        public const string SuppressMetadataDesignerETagValidation = "SuppressMetadataDesignerETagValidation";
        /// <summary>
        /// Start of the data service action names. Each value equals the action part of its
        /// constant name, and each is compared as a plain string, so changing the value here alone
        /// changes what matches in every rebuilt caller.
        /// </summary>
        public const string DataService_Actionname_DeletePosition = "DeletePosition";
        public const string DataService_Actionname_PastePositions = "PastePositions";
        /// <summary>
        /// Parameter name for PastePositions. Its value is "Feldname", which is not equal to the
        /// FieldName key defined later ("FieldName"), so the two cannot be used for each other.
        /// </summary>
        public const string DataService_Actionname_PastePositions_Param1 = "Feldname";
        /// <summary>
        /// The value "CopyRecord" is identical to the CopyRecord constant in the legacy region.
        /// Both constants therefore cannot appear as separate case labels in one switch statement:
        /// the compiler rejects duplicate case values.
        /// </summary>
        public const string DataService_Actionname_CopyRecord = "CopyRecord";
        public const string DataService_Actionname_TransformBeleg = "TransformBeleg";
        /// <summary>
        /// Parameter name for TransformBeleg, paired by name with the action above in the same way
        /// PastePositions_Param1 pairs with PastePositions.
        /// </summary>
        public const string DataService_Actionname_TransformBeleg_Param1 = "Belegart";
        /// <summary>
        /// Composite text made of two "key : value" pairs joined by the ListSeparator character.
        /// Around both the ':' and the ';' there are spaces, so a parser that splits on these
        /// characters has to trim each part before comparing.
        /// </summary>
        public const string DataService_CompleteData = "Vollstaendig : Ersetzen ; Felder und Kinder : Felder und Kinder";
        /// <summary>
        /// Composite format string with three positional slots joined by dots, the same character
        /// as KeySeparator. string.Format(FullNameTemplate, "a", "b", "c") gives "a.b.c". Passing
        /// fewer than three arguments throws a FormatException, because slot {2} has nothing to
        /// fill it. The METADATA_ELEMENT values below have this same three-segment shape.
        /// </summary>
        public const string FullNameTemplate = "{0}.{1}.{2}";
        /// <summary>
        /// One-character value "@". It is not to be confused with LocatorSign further down, whose
        /// value is the key name "LocatorSign" itself.
        /// </summary>
        public const string Locator_Sign = "@";
        #region Generic Data Class names
        /// <summary>
        /// Data class identifiers in the three-dot-segment shape that FullNameTemplate produces.
        /// Every entry in this region shares the same last two segments, so only the first segment
        /// tells them apart. Splitting on KeySeparatorChar gives exactly three parts for each of
        /// them.
        /// </summary>
        public const string METADATA_ELEMENT_KundeLieferant = "clsKundeLieferant.Sage.System";
        public const string METADATA_ELEMENT_LieferantKundeLieferant = "clsLieferantKundeLieferant.Sage.System";
        public const string METADATA_ELEMENT_clsMultiKonto = "clsMultiKonto.Sage.System"; // no realtime data class existing, but for service locator, dialog handling, drilldowns etc. maybe usefull
        public const string METADATA_ELEMENT_clsDebitorensuche = "clsDebitorensuche.Sage.System"; // no realtime data class existing, but for service locator, dialog handling, drilldowns etc. maybe usefull
        public const string METADATA_ELEMENT_clsKreditorensuche = "clsKreditorensuche.Sage.System"; // no realtime data class existing, but for service locator, dialog handling, drilldowns etc. maybe usefull
        /// <summary>
        /// A one-letter value, the same kind as Locator_Sign, rather than a key name. Comparisons
        /// against it are case-sensitive when ordinal, so a lowercase "o" does not match.
        /// </summary>
        public const string METADATA_LOCATOR_SIGN_OpNummer = "O"; // which is also used in several sage products
                                                                  // simple datatypes without realtime data class

        public const string METADATA_ELEMENT_clsKostenstelle = "clsKostenstelle.Sage.System";
        /// <summary>
        /// Same three-segment shape as the other METADATA_ELEMENT identifiers. Only the first
        /// segment differs from its neighbours.
        /// </summary>
        public const string METADATA_ELEMENT_clsKostentraeger = "clsKostentraeger.Sage.System";
        public const string METADATA_ELEMENT_clsAnlagen = "clsAnlagen.Sage.System";

        // offline generated data type from Wawi client


        public const string METADATA_ELEMENT_clsKunde = "clsKunde.Sage.System";
        public const string METADATA_ELEMENT_clsLieferant = "clsLieferant.Sage.System";
        /// <summary>
        /// Three identifiers whose first segments share the clsSachkonto start. A StartsWith test
        /// on "clsSachkonto" matches all three, so telling them apart needs an equality check on
        /// the full value.
        /// </summary>
        public const string METADATA_ELEMENT_clsSachkonto = "clsSachkonto.Sage.System";
        public const string METADATA_ELEMENT_clsSachkontoNichtGesperrt = "clsSachkontoNichtGesperrt.Sage.System";
        public const string METADATA_ELEMENT_clsSachkontoRestGesperrt = "clsSachkontoRestGesperrt.Sage.System";

        #endregion

        #region SOO specific Data Class names
        /// <summary>
        /// Also three dot-separated segments, but its last two segments differ from those of the
        /// generic identifiers above. A test that only checks the trailing segments of the generic
        /// names would not match this one.
        /// </summary>
        public const string METADATA_ELEMENT_SOO_MultiKonto = "Dummy.Sage.Weberfassung";
        #endregion

        #region legacy data class attribute names
        /// <summary>
        /// For most constants in this region the value equals the name. The exceptions must be
        /// looked up rather than inferred: Ascending, Descending, AllFields, KeySeparator,
        /// FileExtensionDLL, MenuItem, PreviewConfigurationId, the DataService and ServiceOperation
        /// names, the Variable names, the $-prefixed tokens, PrefixUserDefinedDataReference and
        /// TrafficLightValueFieldExtension.
        /// </summary>
        public const string Action = "Action";
        public const string AccountType = "AccountType";
        public const string ActivationDefinedByFunction = "ActivationDefinedByFunction";
        public const string ActiveDefinedByField = "ActiveDefinedByField";
        public const string ActiveDefinedByFieldTooltipp = "ActiveDefinedByFieldTooltipp";
        public const string ActiveByIndex = "ActiveByIndex";
        public const string AdHocFilter = "AdHocFilter";
        public const string AdHocFilters = "AdHocFilters";
        public const string AfterCancel = "AfterCancel";
        public const string AfterChange = "AfterChange";
        public const string AfterChangeValidation = "AfterChangeValidation";
        public const string AfterChangeDependentFieldNames = "AfterChangeDependentFieldNames";
        public const string AfterDelete = "AfterDelete";
        public const string AfterInsert = "AfterInsert";
        public const string AfterSet = "AfterSet";
        public const string AfterSearch = "AfterSearch";
        public const string AfterUpdate = "AfterUpdate";
        public const string Alignment = "Alignment";
        /// <summary>
        /// A single asterisk, not the word "AllFields". In a SQL select list it stands for every
        /// column.
        /// </summary>
        public const string AllFields = "*";
        public const string AllowEditByRecipient = "AllowEditByRecipient";
        public const string AllowMultiselect = "AllowMultiselect";
        public const string AllowMultiselectForFromTo = "AllowMultiselectForFromTo";
        public const string AllowUserStoreValue = "AllowUserStoreValue";
        public const string AnsprechpartnerListe = "AnsprechpartnerListe";
        public const string AppendToPackageId = "AppendToPackageId";
        public const string AppendToPartnerId = "AppendToPartnerId";
        public const string ApplicationId = "ApplicationId";
        public const string ApplicationConstant = "ApplicationConstant";
        public const string ApplicationConstants = "ApplicationConstants";
        /// <summary>
        /// Holds the SQL keyword "ASC" rather than the word Ascending. Together with Descending
        /// ("DESC") it gives the two sort direction words, which differs from SortAscending and
        /// SortDesc further down, whose values are their own names.
        /// </summary>
        public const string Ascending = "ASC";
        public const string AssemblyName = "AssemblyName";
        public const string A0Empfaenger = "A0Empfaenger";
        public const string A0Matchcode = "A0Matchcode";
        public const string BeforeUpdate = "BeforeUpdate";
        public const string BeforeDelete = "BeforeDelete";
        public const string BeforeSearch = "BeforeSearch";
        public const string BeginGroup = "BeginGroup";
        public const string BelegPositionen = "BelegPositionen";
        public const string BrowserPart = "BrowserPart";
        public const string BusinessAssemblyName = "BusinessAssemblyName";
        public const string BusinessClassName = "BusinessClassName";
        public const string BusinessProcess = "BusinessProcess";
        public const string BusinessProcessDetail = "BusinessProcessDetail";
        public const string BusinessProcessGroup = "BusinessProcessGroup";
        public const string BusinessProcessGroups = "BusinessProcessGroups";
        public const string BusinessProcessName = "BusinessProcessName";
        public const string BusinessProcessOrderBefore = "BusinessProcessOrderBefore";
        public const string BusinessProcessPackageId = "BusinessProcessPackageId";
        public const string BusinessProcessParameters = "BusinessProcessParameters";
        public const string BusinessProcessPartnerId = "BusinessProcessPartnerId";
        public const string ButtonPosition = "ButtonPosition";
        public const string ButtonText1 = "ButtonText1";
        public const string ButtonText2 = "ButtonText2";
        public const string Bezeichnung = "Bezeichnung";
        public const string BelegNummer = "BelegNummer";
        public const string CallerGuid = "CallerGuid";
        public const string Category = "Category";
        public const string CalculationTitle = "CalculationTitle";
        public const string CalculationDataType = "CalculationDataType";
        public const string CalculationDecimalPlaces = "CalculationDecimalPlaces";
        public const string CalculationValue = "CalculationValue";
        public const string CalculationModeCategories = "CalculationModeCategories";
        public const string CalculationSql = "CalculationSql";
        public const string CallBusinessProcessBeforeSql = "CallBusinessProcessBeforeSql";
        public const string CallerId = "CallerId";
        public const string Cancel = "Cancel";
        public const string CancelMessage = "CancelMessage";
        public const string CanDeleteRecords = "CanDeleteRecords";
        public const string CanReduceRecords = "CanReduceRecords";
        public const string CanInsertRecords = "CanInsertRecords";
        public const string CanSort = "CanSort";
        public const string CanUserEditFollowLinks = "CanUserEditFollowLinks";
        public const string CanUserEditRefresh = "CanUserEditRefresh";
        public const string CanUserEditSqlTop = "CanUserEditSqlTop";
        public const string CanUserEditUrl = "CanUserEditUrl";
        public const string ChartHeight = "ChartHeight";
        public const string ChartPart = "ChartPart";
        public const string ChartType = "ChartType";
        public const string CheckVersion = "CheckVersion";
        public const string ChildDataRecords = "ChildDataRecords";
        public const string ChildCountDefinedByField = "ChildCountDefinedByField";
        public const string ChildTitleExtension = "ChildTitleExtension";
        public const string ChildWhereClause = "ChildWhereClause";
        public const string ChildPartPackageId = "ChildPartPackageId";
        public const string ChildPartPartnerId = "ChildPartPartnerId";
        public const string ChildPartName = "ChildPartName";
        /// <summary>
        /// The ClassNameForHistoryTable and ClassKeysForHistoryTable keys come only in numbers 1
        /// and 2, like the other Table1/Table2 pairs in this class. A loop over table numbers that
        /// builds these names therefore has constants only for 1 and 2.
        /// </summary>
        public const string ClassNameForHistoryTable1 = "ClassNameForHistoryTable1";
        public const string ClassNameForHistoryTable2 = "ClassNameForHistoryTable2";
        public const string ClassKeysForHistoryTable1 = "ClassKeysForHistoryTable1";
        public const string ClassKeysForHistoryTable2 = "ClassKeysForHistoryTable2";
        public const string ClassName = "ClassName";
        public const string ClipboardFunctionality = "ClipboardFunctionality";
        public const string Color = "Color";
        public const string ColumnIndex = "ColumnIndex";
        public const string ComfortFilter = "ComfortFilter";
        public const string Command = "Command";
        public const string Comment = "Comment";
        public const string CompleteResult = "CompleteResult";
        public const string ConfigString = "ConfigString";
        public const string Configuration = "Configuration";
        public const string ConfigurationId = "ConfigurationId";
        public const string ConfigurationUnit = "ConfigurationUnit";
        public const string ConfigurationUnits = "ConfigurationUnits";
        public const string ConfiguredLinks = "ConfiguredLinks";
        public const string Content = "Content";
        public const string ControlDeactivated = "ControlDeactivated";
        public const string ControlCenterSettings = "ControlCenterSettings";
        public const string CopyCount = "CopyCount";
        public const string CopyRecord = "CopyRecord";
        public const string Country = "Country";
        public const string CurrentNumber = "CurrentNumber";
        public const string CurrentPageIndex = "CurrentPageIndex";
        public const string DataCount = "DataCount";
        public const string DataClass = "DataClass";
        public const string DataClasses = "DataClasses";
        public const string DataClassFilterValues = "DataClassFilterValues";
        public const string DataClassKeyField = "DataClassKeyField";
        public const string DataClassMatchcodeField = "DataClassMatchcodeField";
        public const string DataClassExtField = "DataClassExtField";
        public const string DataClassExtMatchcodeField = "DataClassExtMatchcodeField";
        public const string DataClassPartnerId = "DataClassPartnerId";
        public const string DataClassPackageId = "DataClassPackageId";
        public const string DataClassTitle = "DataClassTitle";
        public const string DataClassName = "DataClassName";
        public const string DataClassFullname = "DataClassFullname";
        public const string DataClassExecute = "DataClassExecute";
        public const string DataClassAutoComplete = "DataClassAutoComplete";
        public const string DataClassAutoValidation = "DataClassAutoValidation";
        public const string DataClassDeleteFromCache = "DataClassDeleteFromCache";
        public const string DataClassFormatMultiKonto = "DataClassFormatMultiKonto";
        public const string DataClassAllowMultiselect = "DataClassAllowMultiselect";
        public const string DataCopyOptions = "DataCopyOptions";
        public const string DataCopyMode = "DataCopyMode";
        public const string DataCopyOption = "DataCopyOption";
        public const string DataEditPart = "DataEditPart";
        public const string DataEditConfiguration = "DataEditConfiguration";
        public const string DataEditConfigurations = "DataEditConfigurations";
        public const string DataInfoPart = "DataInfoPart";
        public const string DataPartField = "DataPartField";
        public const string DataPartFields = "DataPartFields";
        public const string DataRecord = "DataRecord";
        public const string DataRecordCopyWithParent = "DataRecordCopyWithParent";
        public const string DataRecordField = "DataRecordField";
        public const string DataRecordName = "DataRecordName";
        public const string DataRecordFullName = "DataRecordFullName";
        public const string DataRecordTitle = "DataRecordTitle";
        public const string DataRecordPartnerId = "DataRecordPartnerId";
        public const string DataRecordPackageId = "DataRecordPackageId";
        public const string DataReference = "DataReference";
        public const string DataReferenceDetail = "DataReferenceDetail";
        public const string DataReferenceGroup = "DataReferenceGroup";
        public const string DataReferenceGroups = "DataReferenceGroups";
        public const string DataReferenceName = "DataReferenceName";
        public const string DataReferencePackageId = "DataReferencePackageId";
        public const string DataReferencePartnerId = "DataReferencePartnerId";
        public const string DataSearchPartPartnerId = "DataSearchPartPartnerId";
        public const string DataSearchPartPackageId = "DataSearchPartPackageId";
        public const string DataReferenceServiceAssemblyName = "DataReferenceServiceAssemblyName";
        public const string DataReferenceServiceClassName = "DataReferenceServiceClassName";
        public const string DataReferenceServiceParameters = "DataReferenceServiceParameters";
        public const string DataReferenceFilter = "DataReferenceFilter";
        public const string DataReferenceInfoFields = "DataReferenceInfoFields";
        public const string DataSearchPartName = "DataSearchPartName";
        public const string DataSearchPart = "DataSearchPart";
        public const string DataReplacementMessage = "DataReplacementMessage";
        public const string DataServiceAssemblyName = "DataServiceAssemblyName";
        public const string DataServiceClassName = "DataServiceClassName";
        /// <summary>
        /// The CRUD-style operation names use short values ("Create", "Update", "Delete",
        /// "GetTemplate", "GetItem", "GetList") without the DataService prefix of their constant
        /// names. Code must compare against these values, not against the names.
        /// </summary>
        public const string DataServiceCreate = "Create";
        public const string DataServiceUpdate = "Update";
        public const string DataServiceDelete = "Delete";
        public const string DataServiceGetTemplate = "GetTemplate";
        public const string DataServiceGetItem = "GetItem";
        public const string DataServiceGetList = "GetList";
        public const string DataSource = "DataSource";
        public const string DataSourceDetail = "DataSourceDetail";
        public const string DataSourceGroup = "DataSourceGroup";
        public const string DataSourceGroups = "DataSourceGroups";
        /// <summary>
        /// Starts with a dollar sign, unlike the neighbouring DataSource keys, so a plain
        /// DataSourceIndex string without the "$" does not match. Because "$Data" (PlaceHolderData)
        /// is a prefix of this value, a substring replace of "$Data" in text would also alter this
        /// token.
        /// </summary>
        public const string DataSourceIndex = "$DataSourceIndex";
        public const string DataSourceName = "DataSourceName";
        /// <summary>
        /// The level keys run from 1 to 9 and are the base name followed by one digit, so
        /// DataSourceNameLevel plus 3 gives DataSourceNameLevel3. There is no tenth level here, and
        /// no constant holds the base name "DataSourceNameLevel" on its own.
        /// </summary>
        public const string DataSourceNameLevel1 = "DataSourceNameLevel1";
        public const string DataSourceNameLevel2 = "DataSourceNameLevel2";
        public const string DataSourceNameLevel3 = "DataSourceNameLevel3";
        public const string DataSourceNameLevel4 = "DataSourceNameLevel4";
        public const string DataSourceNameLevel5 = "DataSourceNameLevel5";
        public const string DataSourceNameLevel6 = "DataSourceNameLevel6";
        public const string DataSourceNameLevel7 = "DataSourceNameLevel7";
        public const string DataSourceNameLevel8 = "DataSourceNameLevel8";
        public const string DataSourceNameLevel9 = "DataSourceNameLevel9";
        public const string DataSourcePackageId = "DataSourcePackageId";
        public const string DataSourcePartnerId = "DataSourcePartnerId";
        public const string DataSourceReferences = "DataSourceReferences";
        public const string DataSources = "DataSources";
        public const string DataSourceSetting = "DataSourceSetting";
        public const string DataSourceSettings = "DataSourceSettings";
        public const string DataStructurePartnerId = "DataStructurePartnerId";
        public const string DataStructurePackageId = "DataStructurePackageId";
        public const string DataStructureName = "DataStructureName";
        public const string DataStructure = "DataStructure";
        public const string DataPartnerId = "DataPartnerId";
        public const string DataPackageId = "DataPackageId";
        public const string DataName = "DataName";
        public const string DataType = "DataType";
        public const string DataTypeExtended = "DataTypeExtended"; // Diese Sonderbehandlung existiert auf katastrophale Art in der Nutzung des Datentyps
        public const string DataTypeSimple = "DataTypeSimple";

        public const string DataTypeApplicationName = "DataTypeApplicationName";
        public const string DataTypeIndexedInfos = "DataTypeIndexedInfos";
        public const string DataTypeKey = "DataTypeKey";
        public const string DataTypeKey2 = "DataTypeKey2";

        public const string DateCreated = "DateCreated";
        public const string DateChanged = "DateChanged";
        public const string DecimalPlaces = "DecimalPlaces";
        public const string DecimalPlacesDefinedByField = "DecimalPlacesDefinedByField";
        public const string DefaultButton = "DefaultButton";
        public const string DefaultValue = "DefaultValue";
        /// <summary>
        /// SQL keyword "DESC", the counterpart of Ascending. Appending either one after a column
        /// name in an ORDER BY clause sets the sort direction.
        /// </summary>
        public const string Descending = "DESC";
        public const string DeploymentTarget = "DeploymentTarget";
        public const string DeploymentAction = "DeploymentAction";
        public const string Description = "Description";
        public const string DetailList = "DetailList";
        public const string DetailDataRecord = "DetailDataRecord";
        public const string DetailDataRecords = "DetailDataRecords";
        public const string DetailDataRecordReference = "DetailDataRecordReference";
        public const string DetailDataRecordReferences = "DetailDataRecordReferences";
        public const string DetailDataStructures = "DetailDataStructures";
        public const string DetailDataStructureReference = "DetailDataStructureReference";
        public const string DetailDataStructureReferences = "DetailDataStructureReferences";
        public const string DetailChart = "DetailChart";
        public const string DetailDataInfo = "DetailDataInfo";
        public const string DetailKey = "DetailKey";
        public const string DetailType = "DetailType";
        public const string DetailPartName = "DetailPartName";
        public const string DetailPartPartnerId = "DetailPartPartnerId";
        public const string DetailPartPackageId = "DetailPartPackageId";
        public const string DetailParts = "DetailParts";
        public const string DetailPart = "DetailPart";
        public const string Detail = "Detail";
        public const string Details = "Details";
        public const string Direction = "Direction";
        public const string DisplayCondition = "DisplayCondition";
        public const string DisplayDataOnKey = "DisplayDataOnKey";
        public const string DLLName = "DLLName";
        public const string DoAutoRefresh = "DoAutoRefresh";
        public const string DoAppendTo = "DoAppendTo";
        public const string DoLeftJoin = "DoLeftJoin";
        public const string DoHighlighting = "DoHighlighting";
        public const string DoRecordDeleteMethod = "DoRecordDeleteMethod";
        public const string Drilldown = "Drilldown";
        public const string DrilldownParameter = "DrilldownParameter";
        public const string DrilldownFilterOption = "DrilldownFilterOption";
        public const string DrilldownFilterOptions = "DrilldownFilterOptions";
        public const string DrilldownKeys = "DrilldownKeys";
        public const string DrilldownTitleExtension = "DrilldownTitleExtension";
        public const string DrilldownWhereClause = "DrilldownWhereClause";
        public const string DynamicMenuAssemblyName = "DynamicMenuAssemblyName";
        public const string DynamicMenuClassName = "DynamicMenuClassName";
        public const string DynamicMenuParameters = "DynamicMenuParameters";
        public const string DeleteRecentLists = "DeleteRecentLists";
        public const string EditOnlyExistingData = "EditOnlyExistingData";
        public const string EmbeddedHelp = "EmbeddedHelp";
        public const string ExecuteMacro = "ExecuteMacro";
        public const string Error = "Error";
        public const string ErrorMessage = "ErrorMessage";
        public const string EventName = "EventName";
        public const string Existing = "Existing";
        public const string ExportButtons = "ExportButtons";
        public const string ExportMode = "ExportMode";
        public const string Expression = "Expression";
        public const string ExpressionInputTokens = "ExpressionInputTokens";
        public const string ExistsReportPart = "ExistsReportPart";
        public const string ExtendedPaging = "ExtendedPaging";
        public const string EventFileLocationPlaceholders = "EventFileLocationPlaceholders";
        public const string DeploymentFileLocationPlaceholders = "DeploymentFileLocationPlaceholders";
        public const string ErgaenzendeAngaben = "ErgaenzendeAngaben";
        public const string ExtensionInterfaces = "ExtensionInterfaces";
        public const string EventExtensionInterfaceName = "EventExtensionInterfaceName";
        public const string FetchFactor = "FetchFactor";
        public const string FieldFilter = "FieldFilter";
        public const string FieldFilters = "FieldFilters";
        public const string FieldName = "FieldName";
        public const string FieldNameKey = "FieldNameKey";
        public const string FieldNameKey2 = "FieldNameKey2";
        public const string FieldNameMatchcode = "FieldNameMatchcode";
        public const string FieldGroups = "FieldGroups";
        public const string Fields = "Fields";
        public const string FileDate = "FileDate";
        public const string FileVersion = "FileVersion";
        public const string FilePath = "FilePath";
        /// <summary>
        /// Includes the leading dot and is upper case. An ordinal comparison is case-sensitive, so
        /// it matches a name ending in ".DLL" but not one ending in ".dll". Comparing with
        /// StringComparison.OrdinalIgnoreCase matches both.
        /// </summary>
        public const string FileExtensionDLL = ".DLL";
        public const string FilterIndex = "FilterIndex";
        public const string FilterConfiguration = "FilterConfiguration";
        public const string FilterConfigurations = "FilterConfigurations";
        public const string ActiveNamedFilterName = "ActiveNamedFilterName";
        public const string Filter = "Filter";
        public const string Filters = "Filters";
        public const string FilterType = "FilterType";
        /// <summary>
        /// FilterValue1 and FilterValue2 form a two-value pair, like InputValue1/InputValue2 and
        /// Value1/Value2 further down. Only the digits 1 and 2 exist for these names.
        /// </summary>
        public const string FilterValue1 = "FilterValue1";
        public const string FilterValue2 = "FilterValue2";
        public const string Fit2Height = "Fit2Height";
        public const string Free = "Free";
        public const string FollowLinks = "FollowLinks";
        public const string FollowUpAssemblyName = "FollowUpAssemblyName";
        public const string FollowUpClassName = "FollowUpClassName";
        public const string FollowUpQuestion = "FollowUpQuestion";
        public const string FontSize = "FontSize";
        public const string FrozenColumnCount = "FrozenColumnCount";
        public const string Functionality = "Functionality";
        public const string FunctionByChartSeries = "FunctionByChartSeries";
        public const string FunctionCall = "FunctionCall";
        public const string FunctionCallId = "FunctionCallId";
        public const string FunctionCallPackageId = "FunctionCallPackageId";
        /// <summary>
        /// Function call parameter keys numbered 1 to 6. Building a name such as
        /// FunctionCallParameter plus 7 gives a string no constant here matches.
        /// </summary>
        public const string FunctionCallParameter1 = "FunctionCallParameter1";
        public const string FunctionCallParameter2 = "FunctionCallParameter2";
        public const string FunctionCallParameter3 = "FunctionCallParameter3";
        public const string FunctionCallParameter4 = "FunctionCallParameter4";
        public const string FunctionCallParameter5 = "FunctionCallParameter5";
        public const string FunctionCallParameter6 = "FunctionCallParameter6";
        public const string FunctionCallPartnerId = "FunctionCallPartnerId";
        public const string FunctionImageName = "FunctionImageName";
        public const string FunctionName = "FunctionName";
        public const string Functions = "Functions";
        public const string FunctionSet = "FunctionSet";
        public const string FunctionSetDependency = "FunctionSetDependency";
        public const string FunctionSetDependencies = "FunctionSetDependencies";
        public const string FunctionSetMapping = "FunctionSetMapping";
        public const string FunctionSetMappings = "FunctionSetMappings";
        public const string FunctionSetName = "FunctionSetName";
        public const string FunctionSetActivationList = "FunctionSetActivationList";
        public const string FunctionSetKeyValue = "FunctionSetKeyValue";
        public const string FunctionSetPackageId = "FunctionSetPackageId";
        public const string FunctionSetPartnerId = "FunctionSetPartnerId";
        public const string FunctionShortcut = "FunctionShortcut";
        public const string FunctionTooltipp = "FunctionTooltipp";
        public const string GetMasterDetailPart = "GetMasterDetailPart";
        public const string GetPermissions = "GetPermissions";
        public const string GetPivotPart = "GetPivotPart";
        public const string GetReportPart = "GetReportPart";
        public const string GetDataSearchPart = "GetDataSearchPart";
        public const string GetDataEditPart = "GetDataEditPart";
        public const string Group = "Group";
        public const string GroupBy = "GroupBy";
        public const string GroupName = "GroupName";
        public const string GetRecentList = "GetRecentList";
        public const string HasAlternatingRows = "HasAlternatingRows";
        public const string HasCancelButton = "HasCancelButton";
        public const string HasColumnLines = "HasColumnLines";
        public const string HasMoreData = "HasMoreData";
        public const string HasReadPermission = "HasReadPermission";
        public const string HasUpdatePermission = "HasUpdatePermission";
        public const string HasCreatePermission = "HasCreatePermission";
        public const string HasDeletePermission = "HasDeletePermission";
        public const string HasFollowUpProcess = "HasFollowUpProcess";
        public const string HasRowLines = "HasRowLines";
        public const string HasTotalLine = "HasTotalLine";
        public const string HasMatchcode = "HasMatchcode";
        public const string Height = "Height";
        public const string HighResources = "HighResources";
        public const string HookName = "HookName";
        public const string HostSettings = "HostSettings";
        public const string Icon = "Icon";
        public const string IconFieldName = "IconFieldName";
        public const string IconLarge = "IconLarge";
        public const string Id = "Id";
        public const string IdFieldName = "IdFieldName";
        public const string IndentationFieldName = "IndentationFieldName";
        public const string IgnoreHighResourcesFlag = "IgnoreHighResourcesFlag";
        public const string ImportOnlineKontoauszuege = "ImportOnlineKontoauszuege";
        public const string IncludeInTotalLine = "IncludeInTotalLine";
        public const string Index = "Index";
        public const string Info1A = "Info1A";
        public const string Info1B = "Info1B";
        public const string Info2A = "Info2A";
        public const string Info2B = "Info2B";
        public const string InPlaceDataEditPart = "InPlaceDataEditPart";
        public const string InPlacePartPackageId = "InPlacePartPackageId";
        public const string InPlacePartPartnerId = "InPlacePartPartnerId";
        public const string InPlacePartName = "InPlacePartName";
        public const string InputMask = "InputMask";
        /// <summary>
        /// The value is "InputValidation", without the ServiceOperation part of the constant name.
        /// This matches the other operation names such as ReportServiceOperation, whose values also
        /// differ from their names.
        /// </summary>
        public const string InputValidationServiceOperation = "InputValidation";
        public const string InputValue = "InputValue";
        public const string InputValue1 = "InputValue1";
        public const string InputValue2 = "InputValue2";
        public const string OldValue = "OldValue";
        public const string IsActiveInNewLines = "IsActiveInNewLines";
        public const string IsAnimated = "IsAnimated";
        public const string IsAutoColor = "IsAutoColor";
        public const string IsAvailableForControlCenter = "IsAvailableForControlCenter";
        public const string IsAvailableForMenu = "IsAvailableForMenu";
        public const string IsChartTypeBarAllowed = "IsChartTypeBarAllowed";
        public const string IsChartTypeBubbleAllowed = "IsChartTypeBubbleAllowed";
        public const string IsChartTypeColumnAllowed = "IsChartTypeColumnAllowed";
        public const string IsChartTypeDoughnutAllowed = "IsChartTypeDoughnutAllowed";
        public const string IsChartTypeLineAllowed = "IsChartTypeLineAllowed";
        public const string IsChartTypePieAllowed = "IsChartTypePieAllowed";
        public const string IsChartTypeStackedBarAllowed = "IsChartTypeStackedBarAllowed";
        public const string IsChartTypeStackedColumnAllowed = "IsChartTypeStackedColumnAllowed";
        public const string IsChartTypeStackedLineAllowed = "IsChartTypeStackedLineAllowed";
        /// <summary>
        /// Dollar-prefixed like the other marker tokens, so it cannot collide with a plain key name
        /// that happens to read IsControlCenterPart.
        /// </summary>
        public const string IsControlCenterPart = "$IsControlCenterPart";
        public const string IsDecimalPlacesDefinitionInParent = "IsDecimalPlacesDefinitionInParent";
        public const string IsDisabled = "IsDisabled";
        public const string IsDone = "IsDone";
        public const string IsExtensible = "IsExtensible";
        public const string IsFavorite = "IsFavorite";
        public const string IsFieldCalculated = "IsFieldCalculated";
        public const string IsFilterActive = "IsFilterActive";
        public const string IsFormattedText = "IsFormattedText";
        public const string IsFromTo = "IsFromTo";
        public const string IsHidden = "IsHidden";
        public const string IsInGroupByClause = "IsInGroupByClause";
        public const string IsIndependent = "IsIndependent";
        public const string IsInplace = "IsInplace";
        public const string IsInternal = "IsInternal";
        public const string IsInvisibleInEditDialog = "IsInvisibleInEditDialog";
        public const string IsKeyVisible = "IsKeyVisible";
        public const string IsKey2Visible = "IsKey2Visible";
        public const string IsLabelVisible = "IsLabelVisible";
        public const string IsMainField = "IsMainField";
        public const string IsMandatory = "IsMandatory";
        public const string IsMultiselectAllowed = "IsMultiselectAllowed";
        public const string IsMultiselectSupported = "IsMultiselectSupported";
        public const string IsOnlyForFilter = "IsOnlyForFilter";
        public const string IsOrderedAsc = "IsOrderedAsc";
        public const string IsOrderedDesc = "IsOrderedDesc";
        public const string IsParameterControlled = "IsParameterControlled";
        public const string IsPreview = "IsPreview";
        public const string IsReadOnly = "IsReadOnly";
        /// <summary>
        /// The value is "$IsReport", not "$IsReportPart" as the constant name suggests, so code
        /// that builds the string from the name would not match it.
        /// </summary>
        public const string IsReportPart = "$IsReport";
        public const string IsRequired = "IsRequired";
        public const string IsSageAktuell = "IsSageAktuell";
        public const string IsSelectableDefinedByField = "IsSelectableDefinedByField";
        public const string IsSelectionMandatory = "IsSelectionMandatory";
        public const string IsSortable = "IsSortable";
        public const string IsSqlQueryAnAggregate = "IsSqlQueryAnAggregate";
        public const string IsDataEditPart = "IsDataEditPart";
        public const string IsDataSearchPart = "IsDataSearchPart";
        public const string IsSelectionPart = "IsSelectionPart";
        public const string IsTabStop = "IsTabStop";
        public const string IsTemplatesCommon = "IsTemplatesCommon";
        public const string IsTestsendung = "IsTestsendung";
        public const string IsTitleEditable = "IsTitleEditable";
        public const string IstKontoFuehrend = "IstKontoFuehrend";
        public const string IsTrafficLightAvailable = "IsTrafficLightAvailable";
        public const string IsTrafficLightLimitGreenInclusive = "IsTrafficLightLimitGreenInclusive";
        public const string IsTrafficLightLimitYellowInclusive = "IsTrafficLightLimitYellowInclusive";
        public const string IsTreeInfoItem = "IsTreeInfoItem";
        public const string IsUrlLocal = "IsUrlLocal";
        public const string IsUserDefinedUrlAllowed = "IsUserDefinedUrlAllowed";
        public const string IsValueOrientationHorizontal = "IsValueOrientationHorizontal";
        public const string IsVisible = "IsVisible";
        public const string IsWithParent = "IsWithParent";
        public const string IsPrimaryButton = "IsPrimaryButton";
        public const string IsUpdatable = "IsUpdatable";
        public const string Jahr = "Jahr";
        public const string JoinClause = "JoinClause";
        public const string Journal = "Journal";
        public const string KeyField = "KeyField";
        public const string KeyField2 = "KeyField2";
        public const string KeyField3 = "KeyField3";
        /// <summary>
        /// KeyFieldName without a digit is a separate key from KeyFieldName1 through KeyFieldName9
        /// below. The numbered ones are the base name plus one digit, and stop at 9.
        /// </summary>
        public const string KeyFieldName = "KeyFieldName";
        public const string KeyFieldName1 = "KeyFieldName1";
        public const string KeyFieldName2 = "KeyFieldName2";
        public const string KeyFieldName3 = "KeyFieldName3";
        public const string KeyFieldName4 = "KeyFieldName4";
        public const string KeyFieldName5 = "KeyFieldName5";
        public const string KeyFieldName6 = "KeyFieldName6";
        public const string KeyFieldName7 = "KeyFieldName7";
        public const string KeyFieldName8 = "KeyFieldName8";
        public const string KeyFieldName9 = "KeyFieldName9";
        public const string KeyFieldNumber = "KeyFieldNumber";
        public const string KeyFieldValue = "KeyFieldValue";
        public const string KeyForFormattingKey = "KeyForFormattingKey";
        public const string KeyForInputTokens = "KeyForInputTokens";
        public const string Key = "Key";
        public const string Keys = "Keys";
        /// <summary>
        /// String and char forms of the same dot. KeySeparatorChar suits String.Split(char) and
        /// IndexOf(char), KeySeparator suits string concatenation and Join. Both must change
        /// together, because FullNameTemplate and the METADATA_ELEMENT identifiers also use the
        /// dot.
        /// </summary>
        public const string KeySeparator = ".";
        public const char KeySeparatorChar = '.';
        public const string KeyExtension = "KeyExtension";
        public const string Language = "Language";
        public const string Layout = "Layout";
        public const string LicenseApplication = "LicenseApplication";
        public const string LicenseOptionFlags = "LicenseOptionFlags";
        public const string LineNumber = "LineNumber";
        public const string LinkPart = "LinkPart";
        public const string LinkPartLink = "LinkPartLink";
        public const string LinkPartLinkGroup = "LinkPartLinkGroup";
        public const string LinkPartLinkGroups = "LinkPartLinkGroups";
        public const string Links = "Links";
        public const string List = "List";
        public const string ListPart = "ListPart";
        public const string ListParts = "ListParts";
        public const string ListSortDesc = "ListSortDesc";
        public const string ListSortFieldName = "ListSortFieldName";
        public const string LocalizationOnly = "LocalizationOnly";
        public const string Locators = "Locators";
        public const string LocatorValue = "LocatorValue";
        public const string LoadSubNodesOnExpand = "LoadSubNodesOnExpand";
        public const string LocatorSign = "LocatorSign";
        public const string LowerBound = "LowerBound";
        public const string Level = "Level";
        public const string LevelBasedOn = "LevelBasedOn";
        public const string MajorVersion = "MajorVersion";
        public const string MandantFieldTable1 = "MandantFieldTable1";
        public const string MandantFieldTable2 = "MandantFieldTable2";
        public const string MainDataSource = "MainDataSource";
        public const string MainDataSourcePackageId = "MainDataSourcePackageId";
        public const string MainDataSourcePartnerId = "MainDataSourcePartnerId";
        public const string MainDataSourceName = "MainDataSourceName";
        public const string Mask = "Mask";
        public const string MasterDetailRecordJoin = "MasterDetailRecordJoin";
        public const string MasterDetailRecordJoins = "MasterDetailRecordJoins";
        public const string MasterDetailPart = "MasterDetailPart";
        public const string MasterDetailType = "MasterDetailType";
        public const string Master = "Master";
        public const string MasterKey = "MasterKey";
        public const string MasterMetadata = "MasterMetadata";
        public const string MasterPartConfigurationId = "MasterPartConfigurationId";
        public const string DetailPartConfigurationId = "DetailPartConfigurationId";
        public const string MasterPart = "MasterPart";
        public const string MasterPartName = "MasterPartName";
        public const string MasterPartPackageId = "MasterPartPackageId";
        public const string MasterPartPartnerId = "MasterPartPartnerId";
        public const string NamedParameter = "NamedParameter";
        public const string NamedParameters = "NamedParameters";
        public const string MasterType = "MasterType";
        public const string MasterList = "MasterList";
        public const string MasterChart = "MasterChart";
        public const string MasterDataInfo = "MasterDataInfo";
        public const string Matchcode = "Matchcode";
        public const string Matchcode2 = "Matchcode2";
        public const string MatchcodeField = "MatchcodeField";
        public const string MatchcodeField2 = "MatchcodeField2";
        public const string MatchcodeField3 = "MatchcodeField3";
        public const string MatchcodeFieldName = "MatchcodeFieldName";
        public const string MusterVertraege = "MusterVertraege";
        public const string MusterVertrag = "MusterVertrag";

        public const string Margin = "Margin";
        public const string Mode = "Mode";

        /// <summary>
        /// Numeric limits, mostly typed as short. Every value here fits easily within the short
        /// range, and a short converts implicitly to int, so comparing a string Length with one of
        /// them needs no cast. The same block also contains a few string key names whose names
        /// start with Max.
        /// </summary>
        public const short MaxApplicationConstantNameLength = 50;
        public const short MaxButtonTextLength = 70;
        public const short MaxChildTitleExtensionLength = 255;
        /// <summary>
        /// Equals MaxPartnerIdLength (10), just as MaxDataSourcePackageId (20) equals
        /// MaxPackageIdLength. The two pairs are separate constants, so a change to one of them
        /// does not carry over to its twin.
        /// </summary>
        public const short MaxDataSourcePartnerId = 10;
        public const short MaxDataSourcePackageId = 20;
        public const short MaxDecimalPlacesDefinedByFieldLength = 20;
        public const short MaxDefaultValueLength = 255;
        public const short MaxDataTypeIndexedInfoValueLength = 255;
        public const short MaxFavoriteFieldsCount = 20;
        public const short MaxFieldWidth = 600;
        public const short MaxFunctionCallIdLength = 50;
        /// <summary>
        /// Despite sitting among the numeric limits, this is a string key name ("MaxLevelCount"),
        /// not a number. MaxLength and MaxValue below are key names in the same way.
        /// </summary>
        public const string MaxLevelCount = "MaxLevelCount";
        /// <summary>
        /// Upper bound paired with MinPartHeight (80), giving a part height range of 80 to 760. A
        /// check like height &gt;= MinPartHeight &amp;&amp; height &lt;= MaxPartHeight accepts 80
        /// and 760 themselves.
        /// </summary>
        public const short MaxPartHeight = 760;
        public const short MaxIconLength = 70;
        public const short MaxLicenseApplicationLength = 20;
        /// <summary>
        /// Upper bound paired with MinMargin (0), giving a margin range of 0 to 100 inclusive of
        /// both ends when both are checked with &gt;= and &lt;=.
        /// </summary>
        public const short MaxMargin = 100;
        /// <summary>
        /// MaxMinHeight and MaxMinWidth are both 300, which lies inside the part height range 80 to
        /// 760 and the part width range 80 to 950.
        /// </summary>
        public const short MaxMinHeight = 300;
        public const short MaxMinWidth = 300;
        public const short MaxNameLength = 50;
        public const short MaxNoConnectionFileLenght = 70;
        public const short MaxNotificationLength = 20;
        public const short MaxPackageIdLength = 20;
        public const short MaxPartnerAliasLength = 100;
        public const short MaxPartnerIdLength = 10;
        /// <summary>
        /// Upper bound paired with MinPartWidth (80), so part widths range from 80 to 950. The
        /// width range is wider than the height range, which ends at 760.
        /// </summary>
        public const short MaxPartWidth = 950;
        public const short MaxPrimaryKeyFieldLength = 50;
        public const short MaxPrimaryKeyValueLength = 255;
        /// <summary>
        /// Upper end of the refresh range. Its lower end is MinRefresh, which is -1 rather than 0,
        /// so a range check has to accept negative input down to -1.
        /// </summary>
        public const short MaxRefresh = 120;
        public const short MaxRootLevelName = 50;
        public const short MaxRowVersionFieldTableLength = 50;
        /// <summary>
        /// A limit of exactly 1, so a count checked against it allows at most a single separator
        /// tree level.
        /// </summary>
        public const short MaxSeperatorTreeLevels = 1;
        public const short MaxStringResourceNameLength = 64;
        public const short MaxTableLength = 255;
        public const short MaxTextLength = 255;
        public const short MaxTitleLength = 70;
        public const short MaxTitleDetailLenght = 70;
        public const short MaxTitleSymbolLength = 255;
        public const short MaxUserDefinedFieldsLength = 50;
        /// <summary>
        /// A key name, not a length. Its neighbour MaxValueMaxLength is the numeric cap of 50.
        /// </summary>
        public const string MaxLength = "MaxLength";
        public const string MaxValue = "MaxValue";
        /// <summary>
        /// MaxValueMaxLength and MaxValueLength are both 50 but are separate constants.
        /// MinValueMaxLength, also 50, is declared as int rather than short.
        /// </summary>
        public const short MaxValueMaxLength = 50;
        public const short MaxValueLength = 50;

        public const string MessageText = "MessageText";
        public const string Metadata = "Metadata";
        public const string MetadataRevision = "MetadataRevision";
        public const string MinimumHeight = "MinimumHeight";
        public const string MinimumWidth = "MinimumWidth";
        public const short MinPartHeight = 80;
        public const short MinMargin = 0;
        public const string MinorVersion = "MinorVersion";
        public const short MinPartWidth = 80;
        /// <summary>
        /// The only negative limit in this class. Together with MaxRefresh it spans -1 to 120, so
        /// 122 distinct whole values pass an inclusive check.
        /// </summary>
        public const short MinRefresh = -1;
        public const string MinValue = "MinValue";
        /// <summary>
        /// Typed int while its counterpart MaxValueMaxLength is short. Both hold 50, so comparisons
        /// between them still work after the usual promotion to int.
        /// </summary>
        public const int MinValueMaxLength = 50;
        /// <summary>
        /// Lower bound paired with MaxFieldWidth (600), giving a field width range of 10 to 600.
        /// </summary>
        public const short MinFieldWidth = 10;
        /// <summary>
        /// The value is "MenuDefinitionItem", not "MenuItem". A comparison against the literal word
        /// MenuItem would not match what this constant holds.
        /// </summary>
        public const string MenuItem = "MenuDefinitionItem";
        public const string MenuItemType = "MenuItemType";
        public const string Message = "Message";
        public const string MessageContent = "MessageContent";
        public const string ModificationAssemblyName = "ModificationAssemblyName";
        public const string ModificationClassName = "ModificationClassName";
        public const string ModificationParameter = "ModificationParameter";
        public const string ModifiedTitle = "ModifiedTitle";
        public const string ModifiedTitleExtension = "ModifiedTitleExtension";
        public const string MultiDataEditPart = "MultiDataEditPart";
        public const string MultiDataEditParts = "MultiDataEditParts";
        public const string Name = "Name";
        public const string NamedFilter = "NamedFilter";
        public const string NamedFilters = "NamedFilters";
        public const string NavigationPartConfigurationId = "NavigationPartConfigurationId";
        public const string NavigationPartAutoSave = "NavigationPartAutoSave";
        public const string NavigationPartEditMode = "NavigationPartEditMode";
        public const string NavigationPartMetadata = "NavigationPartMetadata";
        public const string NavigationPartPartnerId = "NavigationPartPartnerId";
        public const string NavigationPartPackageId = "NavigationPartPackageId";
        public const string NavigationPartName = "NavigationPartName";
        public const string NeedsSingleRefresh = "NeedsSingleRefresh";
        public const string NeedsExplicitActivation = "NeedsExplicitActivation";
        public const string NoConnectionFile = "NoConnectionFile";
        public const string NoConnectionFileA = "NoConnectionFileA";
        public const string NoConnectionFileCH = "NoConnectionFileCH";
        public const string Notification = "Notification";
        public const string NumberOfCategories = "NumberOfCategories";
        public const string NumberOfLines = "NumberOfLines";
        public const string Nummernkreis = "Nummernkreis";
        public const string OnClick = "OnClick";
        public const string OnLoad = "OnLoad";
        public const string OnClosePart = "OnClosePart";
        public const string OnCurrent = "OnCurrent";
        public const string OnExecute = "OnExecute";
        public const string OnEnter = "OnEnter";
        public const string OpenFile = "OpenFile";
        public const string Options = "Options";
        public const string Order = "Order";
        public const string OrderDesc = "OrderDesc";
        public const string OrderDirection = "OrderDirection";
        public const string OrderPosition = "OrderPosition";
        public const string OtherTable = "OtherTable";
        public const string OnlyForCurrentClient = "OnlyForCurrentClient";
        public const string Package = "Package";
        public const string PackageId = "PackageId";
        public const string Packages = "Packages";
        public const string PageIndex = "PageIndex";
        public const string PageName = "PageName";
        public const string PageOrientation = "PageOrientation";
        public const string Pages = "Pages";
        public const string ParameterName = "ParameterName";
        public const string Parameters = "Parameters";
        public const string Parent = "Parent";
        public const string ParentIdFieldName = "ParentIdFieldName";
        public const string ParentKey = "ParentKey";
        /// <summary>
        /// Parent key names numbered 1 to 9 follow the same base-plus-digit rule as KeyFieldName
        /// and TreeKeyFieldName. ParentKey without a digit is a separate key.
        /// </summary>
        public const string ParentKey1 = "ParentKey1";
        public const string ParentKey2 = "ParentKey2";
        public const string ParentKey3 = "ParentKey3";
        public const string ParentKey4 = "ParentKey4";
        public const string ParentKey5 = "ParentKey5";
        public const string ParentKey6 = "ParentKey6";
        public const string ParentKey7 = "ParentKey7";
        public const string ParentKey8 = "ParentKey8";
        public const string ParentKey9 = "ParentKey9";
        public const string ParentPartKey = "ParentPartKey";
        public const string ParentPartType = "ParentPartType";
        public const string AppendToParents = "AppendToParents";
        public const string AppendToParentNodeName = "AppendToParentNodeName";
        public const string AppendToParentNodePackageId = "AppendToParentNodePackageId";
        public const string AppendToParentNodePartnerId = "AppendToParentNodePartnerId";
        public const string AppendToMenuType = "AppendToMenuType";
        public const string AppendToAccessNodeName = "AppendToAccessNodeName";
        public const string AccessPermissionNodeName = "AccessPermissionNodeName";
        public const string AppendToApplication = "AppendToApplication";
        public const string Part = "Part";
        public const string ObjectCallName = "ObjectCallName";
        public const string ObjectCallPackageId = "ObjectCallPackageId";
        public const string ObjectCallPartnerId = "ObjectCallPartnerId";
        public const string PartField = "PartField";
        public const string PartFields = "PartFields";
        public const string PartGroup = "PartGroup";
        public const string PartGroups = "PartGroups";
        public const string PartKey = "PartKey";
        public const string PartType = "PartType";
        public const string PartnerAlias = "PartnerAlias";
        public const string PartnerId = "PartnerId";
        public const string SourcePartnerId = "SourcePartnerId";
        public const string Parts = "Parts";
        public const string PermissionPathDesktop = "PermissionPathDesktop";
        public const string PictureFieldName = "PictureFieldName";
        public const string PivotPart = "PivotPart";
        public const string PivotParts = "PivotParts";
        /// <summary>
        /// The placeholder tokens all start with "$". Some are prefixes of others: "$Data" begins
        /// "$DataSourceIndex", and "$SelectionForm" begins "$SelectionFormAddIn" and
        /// "$SelectionFormMethod". A plain substring search or replace for the shorter token also
        /// hits the longer ones, so longer tokens need handling first or a boundary check.
        /// </summary>
        public const string PlaceHolderData = "$Data";
        public const string PlaceHolderIndexSelected = "$IndexSelected";
        public const string PlaceHolderUuidSelected = "$UuidSelected";
        public const string PlaceHolderMain = "$Main";
        public const string PlaceHolderNavigationPart = "$NavigationPart";
        public const string PlaceHolderNavigationSelection = "$NavigationSelection";
        public const string PlaceHolderMetadata = "$Metadata";
        public const string PlaceHolderPart = "$Part";
        public const string PlaceHolderFields = "$Fields";
        public const string PlaceHolderParent = "$Parent";
        public const string PlaceHolderSelf = "$Self";
        public const string Position = "Position";
        public const string Precedence = "Precedence";
        /// <summary>
        /// A prefix that ends in an underscore and is 15 characters long. Prepending it to "X"
        /// gives "USysUserDefRef_X", and Substring(15) on such a name gives "X" back.
        /// </summary>
        public const string PrefixUserDefinedDataReference = "USysUserDefRef_";
        public const string Presentation = "Presentation";
        public const string Presets = "Presets";
        public const string PresetNewEntry = "PresetNewEntry";
        public const string PresetsInputToken = "PresetsInputToken";
        /// <summary>
        /// The value is "AppDesignerPreviewConfiguration", which shares no text with the constant's
        /// name. It can only be found by looking up this constant.
        /// </summary>
        public const string PreviewConfigurationId = "AppDesignerPreviewConfiguration";
        /// <summary>
        /// The primary key groups (PrimaryKey, PrimaryKeyField, PrimaryKeyType, PrimaryKeyValue)
        /// each go from 1 to 3. So a loop over key positions has constants for three positions
        /// only.
        /// </summary>
        public const string PrimaryKey1 = "PrimaryKey1";
        public const string PrimaryKey2 = "PrimaryKey2";
        public const string PrimaryKey3 = "PrimaryKey3";
        public const string SpecialPrimaryKey1ForNew = "SpecialPrimaryKey1ForNew";
        public const string PrimaryKeyField1 = "PrimaryKeyField1";
        public const string PrimaryKeyField2 = "PrimaryKeyField2";
        public const string PrimaryKeyField3 = "PrimaryKeyField3";
        public const string PrimaryKeyType1 = "PrimaryKeyType1";
        public const string PrimaryKeyType2 = "PrimaryKeyType2";
        public const string PrimaryKeyType3 = "PrimaryKeyType3";
        public const string PrimaryKeyValue1 = "PrimaryKeyValue1";
        public const string PrimaryKeyValue2 = "PrimaryKeyValue2";
        public const string PrimaryKeyValue3 = "PrimaryKeyValue3";
        public const string PrintAndExportSettings = "PrintAndExportSettings";
        public const string PrinterName = "PrinterName";
        public const string Periode = "Periode";
        /// <summary>
        /// PeriodeVon and PeriodeBis equal Periode followed by FromToParamSuffixFrom and
        /// FromToParamSuffixTo. So "Periode" + FromToParamSuffixFrom == PeriodeVon holds as an
        /// ordinal string comparison.
        /// </summary>
        public const string PeriodeVon = "PeriodeVon";
        public const string PeriodeBis = "PeriodeBis";
        public const string PeriodenTitel = "PeriodenTitel";
        public const string PickList = "PickList";
        public const string PickLists = "PickLists";
        public const string QualifiedName = "QualifiedName";
        public const string RecordDeleteMethod = "RecordDeleteMethod";
        public const string RecordLimit = "RecordLimit";
        public const string Reference = "Reference";
        public const string ReferenceId = "ReferenceId";
        public const string ReferenceName = "ReferenceName";
        public const string ReferencePackageId = "ReferencePackageId";
        public const string ReferencePartnerId = "ReferencePartnerId";
        public const string Refresh = "Refresh";
        public const string RefreshAutomatically = "RefreshAutomatically";
        public const string RefreshNotification = "RefreshNotification";
        public const string RefreshNotifications = "RefreshNotifications";
        public const string RenderedPagesCount = "RenderedPagesCount";
        public const string RenderPart = "RenderPart";
        public const string ReportData = "ReportData";
        public const string ReportDefinition = "ReportDefinition";
        public const string ReportGroup = "ReportGroup";
        public const string ReportGroups = "ReportGroups";
        public const string ReportKey = "ReportKey";
        public const string ReportPart = "ReportPart";
        public const string ReportName = "ReportName";
        public const string ReportParts = "ReportParts";
        public const string ReportParameter = "ReportParameter";
        public const string ReportParameters = "ReportParameters";
        public const string ReportPrinter = "ReportPrinter";
        public const string ReportPrinters = "ReportPrinters";
        /// <summary>
        /// Report operation names whose values differ from their constant names: "ExecuteReport",
        /// "ExecuteAdhocReport" and "FollowUpReport". A comparison must use these values.
        /// </summary>
        public const string ReportServiceOperation = "ExecuteReport";
        public const string ReportAdhocServiceOperation = "ExecuteAdhocReport";
        public const string ReportFollowUpServiceOperation = "FollowUpReport";
        public const string ReportTitle = "ReportTitle";
        public const string ReportType = "ReportType";
        public const string ReportSubType = "ReportSubType";
        public const string ResourceType = "ResourceType";
        public const string ResourceKey = "ResourceKey";
        public const string RestoreHeight = "RestoreHeight";
        public const string RootLevelName = "RootLevelName";
        public const string RootLevelValue = "RootLevelValue";
        // RowVersionFieldTable(1/2) sind ab 9 jetzt auch in den Ziel-Strukturen gefüllt, so dass hier
        //    wenigstens ein sauberer Check vom Changed-Handling gemacht werden kann.
        public const string RowVersionFieldTable1 = "RowVersionFieldTable1";
        public const string RowVersionFieldTable2 = "RowVersionFieldTable2";

        public const string Revision = "Revision";
        public const string RowIndex = "RowIndex";
        public const string Rows = "Rows";
        public const string ReturnValue = "ReturnValue";
        public const string ReturnValue2 = "ReturnValue2"; // at the moment only used by datasource typhoon for the fieldname
        public const string ReturnCount = "ReturnCount";
        public const string RecentLists = "RecentLists";
        public const string RecentListEntries = "RecentListEntries";
        public const string Resource = "Resource";
        public const string SaveConfigurationUnits = "SaveConfigurationUnits";
        public const string SaveDataEditConfigurations = "SaveDataEditConfigurations";
        public const string SageLicenseApplication = "SageLicenseApplication";
        public const string SageLicenseOptionFlags = "SageLicenseOptionFlags";
        public const string SearchProvider1AssemblyName = "SearchProvider1AssemblyName";
        public const string SearchProvider1ClassName = "SearchProvider1ClassName";
        public const string SearchProvider2AssemblyName = "SearchProvider2AssemblyName";
        public const string SearchProvider2ClassName = "SearchProvider2ClassName";
        public const string SecondTableAppendWHERE = "SecondTableAppendWHERE";
        public const string SelectedDataSourceIndex = "SelectedDataSourceIndex";
        public const string SelectionCheckAssemblyName = "SelectionCheckAssemblyName";
        public const string SelectionCheckClassName = "SelectionCheckClassName";
        /// <summary>
        /// The value is "SelectionCheck", without the ServiceOperation part of the name, in the
        /// same way as InputValidationServiceOperation.
        /// </summary>
        public const string SelectionCheckServiceOperation = "SelectionCheck";
        public const string SelectionPart = "SelectionPart";
        public const string SelectionPartPartnerId = "SelectionPartPartnerId";
        public const string SelectionPartPackageId = "SelectionPartPackageId";
        public const string SelectionPartName = "SelectionPartName";
        public const string ServiceName = "ServiceName";
        /// <summary>
        /// "$SelectionForm" is a prefix of the two tokens below it. A StartsWith("$SelectionForm")
        /// test matches all three, so it needs an exact comparison to pick out this one.
        /// </summary>
        public const string SelectionForm = "$SelectionForm";
        public const string SelectionFormAddIn = "$SelectionFormAddIn";
        public const string SelectionFormMethod = "$SelectionFormMethod";
        public const string SeparatorTreeLevels = "SeparatorTreeLevels";
        public const string Shortcuts = "Shortcuts";
        public const string ShortcutsInputToken = "ShortcutsInputToken";
        public const string Shortcut1 = "Shortcut1";
        public const string Shortcut2 = "Shortcut2";
        public const string ShowBorder = "ShowBorder";
        public const string ShowGridLinesCategoryAxis = "ShowGridLinesCategoryAxis";
        public const string ShowGridLinesValueAxis = "ShowGridLinesValueAxis";
        public const string ShowHeadlinesOnly = "ShowHeadlinesOnly";
        public const string ShowOnlyWhenCalled = "ShowOnlyWhenCalled";
        public const string ShowPartPartnerId = "ShowPartPartnerId";
        public const string ShowPartPackageId = "ShowPartPackageId";
        public const string ShowPartName = "ShowPartName";
        public const string ShowPartParameters = "ShowPartParameters";
        public const string ShowSearchControl = "ShowSearchControl";
        public const string ShowStripLinesCategoryAxis = "ShowStripLinesCategoryAxis";
        public const string ShowStripLinesValueAxis = "ShowStripLinesValueAxis";
        /// <summary>
        /// SortAscending and SortDesc are key names whose values match their names, unlike
        /// Ascending and Descending, which hold the SQL words "ASC" and "DESC".
        /// </summary>
        public const string SortAscending = "SortAscending";
        public const string SortDesc = "SortDesc";
        public const string SortFieldName = "SortFieldName";
        public const string SqlQuery = "SqlQuery";
        public const string SqlQueryActiveField = "SqlQueryActiveField";
        public const string SqlQueryHtmlTable1 = "SqlQueryHtmlTable1";
        public const string SqlQueryHtmlTable2 = "SqlQueryHtmlTable2";
        public const string SqlQueryMatchcode = "SqlQueryMatchcode";
        public const string SqlQueryMatchcode2 = "SqlQueryMatchcode2";
        public const string SqlQueryRtfTable1 = "SqlQueryRtfTable1";
        public const string SqlQueryRtfTable2 = "SqlQueryRtfTable2";
        /// <summary>
        /// Table-related keys again come in pairs numbered 1 and 2, matching Table1/Table2,
        /// MandantFieldTable1/2 and the history-table keys.
        /// </summary>
        public const string SqlQueryTable1 = "SqlQueryTable1";
        public const string SqlQueryTable2 = "SqlQueryTable2";
        public const string SqlTop = "SqlTop";
        public const string State = "State";
        public const string StringResource = "StringResource";
        public const string StringResources = "StringResources";
        public const string SubAction = "SubAction";
        public const string SubDataInfoPart = "SubDataInfoPart";
        public const string SubDataInfoPartName = "SubDataInfoPartName";
        public const string SubDataInfoPartPackageId = "SubDataInfoPartPackageId";
        public const string SubDataInfoPartPartnerId = "SubDataInfoPartPartnerId";
        public const string SubDataSourceReferences = "SubDataSourceReferences";
        public const string SubDataSources = "SubDataSources";
        public const string SubPart = "SubPart";
        public const string SubPartName = "SubPartName";
        public const string SubPartPackageId = "SubPartPackageId";
        public const string SubPartPartnerId = "SubPartPartnerId";
        public const string SubType = "SubType";
        public const string Success = "Success";
        public const string SupportTemplateFlaggedBy = "SupportTemplateFlaggedBy";
        public const string Suggestions = "Suggestions";
        public const string Suggestion = "Suggestion";
        public const string StartNewRow = "StartNewRow";
        public const string SaveRecentLists = "SaveRecentLists";
        public const string Table = "Table";
        public const string Table1 = "Table1";
        public const string Table2 = "Table2";
        public const string Tables = "Tables";
        public const string Tan = "Tan";
        public const string Tans = "Tans";
        public const string Title = "Title";
        public const string Template = "Template";
        public const string Templates = "Templates";
        public const string TemplateSelectorField = "TemplateSelectorField";
        public const string TemplateSelectorValue = "TemplateSelectorValue";
        public const string TemplateType = "TemplateType";
        public const string TitleButton = "TitleButton";
        public const string TitleCategoryAxis = "TitleCategoryAxis";
        public const string TitleCategoryOthers = "TitleCategoryOthers";
        public const string TitleDetails = "TitleDetails";
        public const string TitleLegend = "TitleLegend";
        public const string TitleLink = "TitleLink";
        public const string TitleShort = "TitleShort";
        public const string TitleSymbol = "TitleSymbol";
        public const string TitleValueAxis = "TitleValueAxis";
        public const string Total = "Total";
        public const string TotalLine = "TotalLine";
        public const string TotalLineDataSource = "TotalLineDataSource";
        public const string TotalLineDataSourceName = "TotalLineDataSourceName";
        public const string TotalLineDataSourcePackageId = "TotalLineDataSourcePackageId";
        public const string TotalLineDataSourcePartnerId = "TotalLineDataSourcePartnerId";
        public const string TrafficLight = "TrafficLight";
        public const string TrafficLightLimitGreen = "TrafficLightLimitGreen";
        public const string TrafficLightLimitYellow = "TrafficLightLimitYellow";
        public const string TrafficLightParameter1 = "TrafficLightParameter1";
        public const string TrafficLightParameter1DataType = "TrafficLightParameter1DataType";
        public const string TrafficLightParameter1DecimalPlaces = "TrafficLightParameter1DecimalPlaces";
        public const string TrafficLightParameter1Value = "TrafficLightParameter1Value";
        public const string TrafficLightParameter2 = "TrafficLightParameter2";
        public const string TrafficLightParameter2DataType = "TrafficLightParameter2DataType";
        public const string TrafficLightParameter2DecimalPlaces = "TrafficLightParameter2DecimalPlaces";
        public const string TrafficLightParameter2Value = "TrafficLightParameter2Value";
        public const string TrafficLightSql = "TrafficLightSql";
        public const string TrafficLightValuation = "TrafficLightValuation";
        /// <summary>
        /// A suffix that starts with an underscore and is 23 characters long. Appending it to
        /// "Amount" gives "Amount_TrafficLightValueField", and removing the last 23 characters of
        /// such a name gives "Amount" back.
        /// </summary>
        public const string TrafficLightValueFieldExtension = "_TrafficLightValueField";
        public const string TransferTicket = "TransferTicket";
        public const string Translations = "Translations";
        /// <summary>
        /// Tree key field names numbered 1 to 9, using the same base-plus-digit rule as
        /// KeyFieldName1 to KeyFieldName9. There is no unnumbered TreeKeyFieldName constant.
        /// </summary>
        public const string TreeKeyFieldName1 = "TreeKeyFieldName1";
        public const string TreeKeyFieldName2 = "TreeKeyFieldName2";
        public const string TreeKeyFieldName3 = "TreeKeyFieldName3";
        public const string TreeKeyFieldName4 = "TreeKeyFieldName4";
        public const string TreeKeyFieldName5 = "TreeKeyFieldName5";
        public const string TreeKeyFieldName6 = "TreeKeyFieldName6";
        public const string TreeKeyFieldName7 = "TreeKeyFieldName7";
        public const string TreeKeyFieldName8 = "TreeKeyFieldName8";
        public const string TreeKeyFieldName9 = "TreeKeyFieldName9";
        public const string TreeDragDrop = "TreeDragDrop";
        public const string TreePart = "TreePart";
        public const string TreePartFields = "TreePartFields";
        public const string Type = "Type";
        public const string UnitField = "UnitField";
        public const string UpdateBelegnachweise = "UpdateBelegnachweise";
        public const string UpperBound = "UpperBound";
        public const string Url = "Url";
        public const string UrlA = "UrlA";
        public const string UrlCH = "UrlCH";
        public const string Usage = "Usage";
        public const string UseAutoPreset = "UseAutoPreset";
        public const string UseDimming = "UseDimming";
        public const string UseDistinct = "UseDistinct";
        public const string UseExtendedTimeout = "UseExtendedTimeout";
        public const string UseFilterInInnerClause = "UseFilterInInnerClause";
        public const string UseFixedColumnWidths = "UseFixedColumnWidths";
        public const string UseForDezAbf = "UseForDezAbf";
        public const string UseForWebClient = "UseForWebClient";
        public const string UseForCloud = "UseForCloud";
        public const string UseForMobile = "UseForMobile";
        public const string UseForRewe = "UseForRewe";
        public const string UseForTrafficLight = "UseForTrafficLight";
        public const string UseForWawi = "UseForWawi";
        public const string UseGlobalDatabase = "UseGlobalDatabase";
        public const string UseRuntimeCaching = "UseRuntimeCaching";
        public const string UserGroups = "UserGroups";
        public const string UserPart = "UserPart";
        public const string UserDefinedFields = "UserDefinedFields";
        public const string UserDefinedFieldsSource = "UserDefinedFieldsSource";
        public const string UserDefinedFieldsSources = "UserDefinedFieldsSources";
        public const string UsesTimeRelatedData = "UsesTimeRelatedData";
        public const string UseDataEditPartInPlace = "UseDataEditPartInPlace";
        public const string UStVoranmeldungProtokollURL = "UStVoranmeldungProtokollURL";
        public const string ValidationExpression = "ValidationExpression";
        public const string ValidationExpressionMessage = "ValidationExpressionMessage";
        public const string Value = "Value";
        public const string Value1 = "Value1";
        public const string Value2 = "Value2";
        /// <summary>
        /// DefaultValueTo and DefaultValueMultiSelect extend the DefaultValue key with a suffix.
        /// Their casing differs from FromToParamSuffixTo ("Bis") and FromToParamSuffixMultiselect,
        /// so they are not built from those suffixes.
        /// </summary>
        public const string DefaultValueTo = "DefaultValueTo";
        public const string DefaultValueMultiSelect = "DefaultValueMultiSelect";
        public const string ValueList = "ValueList";
        public const string ValueNumber = "ValueNumber";
        public const string Variables = "Variables";
        /// <summary>
        /// The Variable constants hold the name without the Variable prefix, so VariableAppDate is
        /// "AppDate" and VariableIsDirty is "IsDirty". Comparisons must use the short values.
        /// </summary>
        public const string VariableAppDate = "AppDate"; // Frontend related
        public const string VariableAppYear = "AppYear"; // Frontend related
        public const string VariableCanceled = "Canceled";
        public const string VariableCanceledMessage = "CanceledMessage";
        public const string VariableIsDirty = "IsDirty";
        public const string VariableIsSelected = "IsSelected";
        public const string VariableIsTemporarySaved = "IsTemporarySaved";
        public const string VariableHasErrors = "HasErrors";
        public const string VariableDialogResult = "DialogResult";
        public const string VariableDialogState = "DialogState";
        public const string VbaCall = "VbaCall";
        public const string VirtualFieldName = "VirtualFieldName";
        public const string VKA0AdressNummer = "VKA0AdressNummer";
        public const string BucheKontoauszuege = "BucheKontoauszuege";
        public const string Visibility = "Visibility";
        public const string WhereClause = "WhereClause";
        public const string Width = "Width";
        public const string WindowTitle = "WindowTitle";
        #endregion

        #region help methods to get localized string messages
        /// <summary>
        /// A static property rather than a const, so the text is read from Resources on each access
        /// and not fixed into callers at compile time. Unlike the constants, it cannot serve as a
        /// switch case label or an attribute argument.
        /// </summary>
        static public string PleaseContactYourSupport { get { return Resources.PleaseContactYourSupport; } }
        /// <summary>
        /// Read the same way as PleaseContactYourSupport, from Resources on every access, so
        /// callers see the text current at that moment.
        /// </summary>
        static public string PleaseContactYourAdmin { get { return Resources.PleaseContactYourAdmin; } }
        #endregion


        #region social cloud
        /// <summary>
        /// Nested static class, so its two limits are reached as
        /// MetadataConstants.RecentListConstants.MaxEntriesForFrontend and
        /// MetadataConstants.RecentListConstants.MaxSavedEntries. The frontend limit of 15 is half
        /// the stored limit of 30, so a stored list at its limit still holds twice as many entries
        /// as are shown.
        /// </summary>
        public static class RecentListConstants
        {
            public const int MaxEntriesForFrontend = 15; //How many recentlies listed for the frontend
            public const int MaxSavedEntries = 30; // How many recently lists can be saved per backend. Customer with more backends => more recentlies
        }

        #endregion    
    }
}
