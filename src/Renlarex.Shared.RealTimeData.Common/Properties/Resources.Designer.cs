#pragma warning disable 1591

namespace Renlarex.Shared.RealTimeData.Common.Properties {
    
    
    /// <summary>
    ///   A strongly-typed resource class, for looking up localized strings, etc.
    /// </summary>
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Renlarex.Shared.Tools.VsResourceGenerator.SageResourceBuilder", "2.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    internal sealed class Resources {
        
        private static global::Renlarex.Core.Resources.ResourceManagerFactory _factory;
        
        internal Resources() {
        }
        
        /// <summary>
        ///   Overrides the current thread's CurrentUICulture property for all
        ///   resource lookups using this strongly typed resource class.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Globalization.CultureInfo Culture {
            get {
                return _resourceCulture;
            }
            set {
                _resourceCulture = value;
            }
        }
        
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::Renlarex.Core.Resources.ResourceManagerFactory ResourceManagerFactory {
            get {
                if (object.ReferenceEquals(_factory, null)) {
                    global::Renlarex.Core.Resources.ResourceManagerFactory temp = new global::Renlarex.Core.Resources.ResourceManagerFactory("Renlarex.Shared.RealTimeData.Common.Properties.Resources", typeof(Resources).Assembly);
                    _factory = temp;
                }
                return _factory;
            }
        }

        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                return ResourceManagerFactory.GetResourceManager(_resourceCulture);
            }
        }
        
        internal static string Alignment_Center {
            get {
                return ResourceManager.GetString("Alignment_Center", _resourceCulture);
            }
        }
        
        internal static string Alignment_Left {
            get {
                return ResourceManager.GetString("Alignment_Left", _resourceCulture);
            }
        }
        
        internal static string Alignment_Right {
            get {
                return ResourceManager.GetString("Alignment_Right", _resourceCulture);
            }
        }
        
        internal static string AppendToApplication_Rewe {
            get {
                return ResourceManager.GetString("AppendToApplication_Rewe", _resourceCulture);
            }
        }
        
        internal static string AppendToApplication_Wawi {
            get {
                return ResourceManager.GetString("AppendToApplication_Wawi", _resourceCulture);
            }
        }
        
        internal static string AtPosition {
            get {
                return ResourceManager.GetString("AtPosition", _resourceCulture);
            }
        }
        
        internal static string AvailableColumnCount_1_2 {
            get {
                return ResourceManager.GetString("AvailableColumnCount_1_2", _resourceCulture);
            }
        }
        
        internal static string CalculationModeCategoryType_NoSum {
            get {
                return ResourceManager.GetString("CalculationModeCategoryType_NoSum", _resourceCulture);
            }
        }
        
        internal static string CalculationModeCategoryType_Sum {
            get {
                return ResourceManager.GetString("CalculationModeCategoryType_Sum", _resourceCulture);
            }
        }
        
        internal static string CalculationModeCategoryType_SumByClient {
            get {
                return ResourceManager.GetString("CalculationModeCategoryType_SumByClient", _resourceCulture);
            }
        }
        
        internal static string CalculatorException {
            get {
                return ResourceManager.GetString("CalculatorException", _resourceCulture);
            }
        }
        
        internal static string ChartFieldType_BubbleSize {
            get {
                return ResourceManager.GetString("ChartFieldType_BubbleSize", _resourceCulture);
            }
        }
        
        internal static string ChartFieldType_Category {
            get {
                return ResourceManager.GetString("ChartFieldType_Category", _resourceCulture);
            }
        }
        
        internal static string ChartFieldType_Other {
            get {
                return ResourceManager.GetString("ChartFieldType_Other", _resourceCulture);
            }
        }
        
        internal static string ChartFieldType_TitleColumn {
            get {
                return ResourceManager.GetString("ChartFieldType_TitleColumn", _resourceCulture);
            }
        }
        
        internal static string ChartFieldType_Value {
            get {
                return ResourceManager.GetString("ChartFieldType_Value", _resourceCulture);
            }
        }
        
        internal static string ChartPartPresentation_Chart {
            get {
                return ResourceManager.GetString("ChartPartPresentation_Chart", _resourceCulture);
            }
        }
        
        internal static string ChartPartPresentation_ChartAndList {
            get {
                return ResourceManager.GetString("ChartPartPresentation_ChartAndList", _resourceCulture);
            }
        }
        
        internal static string ChartPartPresentation_List {
            get {
                return ResourceManager.GetString("ChartPartPresentation_List", _resourceCulture);
            }
        }
        
        internal static string ChartType_Bar {
            get {
                return ResourceManager.GetString("ChartType_Bar", _resourceCulture);
            }
        }
        
        internal static string ChartType_Bubble {
            get {
                return ResourceManager.GetString("ChartType_Bubble", _resourceCulture);
            }
        }
        
        internal static string ChartType_Column {
            get {
                return ResourceManager.GetString("ChartType_Column", _resourceCulture);
            }
        }
        
        internal static string ChartType_Doughnut {
            get {
                return ResourceManager.GetString("ChartType_Doughnut", _resourceCulture);
            }
        }
        
        internal static string ChartType_Line {
            get {
                return ResourceManager.GetString("ChartType_Line", _resourceCulture);
            }
        }
        
        internal static string ChartType_Pie {
            get {
                return ResourceManager.GetString("ChartType_Pie", _resourceCulture);
            }
        }
        
        internal static string ChartType_StackedBar {
            get {
                return ResourceManager.GetString("ChartType_StackedBar", _resourceCulture);
            }
        }
        
        internal static string ChartType_StackedColumn {
            get {
                return ResourceManager.GetString("ChartType_StackedColumn", _resourceCulture);
            }
        }
        
        internal static string ChartType_StackedLine {
            get {
                return ResourceManager.GetString("ChartType_StackedLine", _resourceCulture);
            }
        }
        
        internal static string ClientConnectionLostExceptionMessage {
            get {
                return ResourceManager.GetString("ClientConnectionLostExceptionMessage", _resourceCulture);
            }
        }
        
        internal static string ClientExceptionMessage {
            get {
                return ResourceManager.GetString("ClientExceptionMessage", _resourceCulture);
            }
        }
        
        internal static string ClientExceptionMessage_WithErrCode {
            get {
                return ResourceManager.GetString("ClientExceptionMessage_WithErrCode", _resourceCulture);
            }
        }
        
        internal static string ClientNameResolutionFailureExceptionMessage {
            get {
                return ResourceManager.GetString("ClientNameResolutionFailureExceptionMessage", _resourceCulture);
            }
        }
        
        internal static string ClientTimeOutExceptionMessage {
            get {
                return ResourceManager.GetString("ClientTimeOutExceptionMessage", _resourceCulture);
            }
        }
        
        internal static string ClipboardFunctionalityTableEnum_ChangesViaRoundtrip {
            get {
                return ResourceManager.GetString("ClipboardFunctionalityTableEnum_ChangesViaRoundtrip", _resourceCulture);
            }
        }
        
        internal static string ClipboardFunctionalityTableEnum_CopyOnly {
            get {
                return ResourceManager.GetString("ClipboardFunctionalityTableEnum_CopyOnly", _resourceCulture);
            }
        }
        
        internal static string ClipboardFunctionalityTableEnum_Generic {
            get {
                return ResourceManager.GetString("ClipboardFunctionalityTableEnum_Generic", _resourceCulture);
            }
        }
        
        internal static string Confirmation2Buttons {
            get {
                return ResourceManager.GetString("Confirmation2Buttons", _resourceCulture);
            }
        }
        
        internal static string Confirmation3Buttons {
            get {
                return ResourceManager.GetString("Confirmation3Buttons", _resourceCulture);
            }
        }
        
        internal static string Country_All {
            get {
                return ResourceManager.GetString("Country_All", _resourceCulture);
            }
        }
        
        internal static string Country_Austria {
            get {
                return ResourceManager.GetString("Country_Austria", _resourceCulture);
            }
        }
        
        internal static string Country_AustriaInternational {
            get {
                return ResourceManager.GetString("Country_AustriaInternational", _resourceCulture);
            }
        }
        
        internal static string Country_Germany {
            get {
                return ResourceManager.GetString("Country_Germany", _resourceCulture);
            }
        }
        
        internal static string Country_GermanyAustria {
            get {
                return ResourceManager.GetString("Country_GermanyAustria", _resourceCulture);
            }
        }
        
        internal static string Country_GermanyAustriaInternational {
            get {
                return ResourceManager.GetString("Country_GermanyAustriaInternational", _resourceCulture);
            }
        }
        
        internal static string Country_GermanyInternational {
            get {
                return ResourceManager.GetString("Country_GermanyInternational", _resourceCulture);
            }
        }
        
        internal static string Country_GermanySwitzerland {
            get {
                return ResourceManager.GetString("Country_GermanySwitzerland", _resourceCulture);
            }
        }
        
        internal static string Country_GermanySwitzerlandAustria {
            get {
                return ResourceManager.GetString("Country_GermanySwitzerlandAustria", _resourceCulture);
            }
        }
        
        internal static string Country_GermanySwitzerlandInternational {
            get {
                return ResourceManager.GetString("Country_GermanySwitzerlandInternational", _resourceCulture);
            }
        }
        
        internal static string Country_International {
            get {
                return ResourceManager.GetString("Country_International", _resourceCulture);
            }
        }
        
        internal static string Country_Switzerland {
            get {
                return ResourceManager.GetString("Country_Switzerland", _resourceCulture);
            }
        }
        
        internal static string Country_SwitzerlandAustria {
            get {
                return ResourceManager.GetString("Country_SwitzerlandAustria", _resourceCulture);
            }
        }
        
        internal static string Country_SwitzerlandAustriaInternational {
            get {
                return ResourceManager.GetString("Country_SwitzerlandAustriaInternational", _resourceCulture);
            }
        }
        
        internal static string Country_SwitzerlandInternational {
            get {
                return ResourceManager.GetString("Country_SwitzerlandInternational", _resourceCulture);
            }
        }
        
        internal static string DataCopyModeEnum_Copy {
            get {
                return ResourceManager.GetString("DataCopyModeEnum_Copy", _resourceCulture);
            }
        }
        
        internal static string DataCopyModeEnum_DoNotCopy {
            get {
                return ResourceManager.GetString("DataCopyModeEnum_DoNotCopy", _resourceCulture);
            }
        }
        
        internal static string DataCopyModeEnum_SetToNull {
            get {
                return ResourceManager.GetString("DataCopyModeEnum_SetToNull", _resourceCulture);
            }
        }
        
        internal static string DataCopyModeEnum_SetToZero {
            get {
                return ResourceManager.GetString("DataCopyModeEnum_SetToZero", _resourceCulture);
            }
        }
        
        internal static string DataEditUsageEnum_Erfassung {
            get {
                return ResourceManager.GetString("DataEditUsageEnum_Erfassung", _resourceCulture);
            }
        }
        
        internal static string DataEditUsageEnum_Stammdaten {
            get {
                return ResourceManager.GetString("DataEditUsageEnum_Stammdaten", _resourceCulture);
            }
        }
        
        internal static string DataEditUsageEnum_StammdatenDataService {
            get {
                return ResourceManager.GetString("DataEditUsageEnum_StammdatenDataService", _resourceCulture);
            }
        }
        
        internal static string DataTypeBusinessProcessParameter_Boolean {
            get {
                return ResourceManager.GetString("DataTypeBusinessProcessParameter_Boolean", _resourceCulture);
            }
        }
        
        internal static string DataTypeBusinessProcessParameter_Currency {
            get {
                return ResourceManager.GetString("DataTypeBusinessProcessParameter_Currency", _resourceCulture);
            }
        }
        
        internal static string DataTypeBusinessProcessParameter_DataSourceFieldName {
            get {
                return ResourceManager.GetString("DataTypeBusinessProcessParameter_DataSourceFieldName", _resourceCulture);
            }
        }
        
        internal static string DataTypeBusinessProcessParameter_Date {
            get {
                return ResourceManager.GetString("DataTypeBusinessProcessParameter_Date", _resourceCulture);
            }
        }
        
        internal static string DataTypeBusinessProcessParameter_DateTime {
            get {
                return ResourceManager.GetString("DataTypeBusinessProcessParameter_DateTime", _resourceCulture);
            }
        }
        
        internal static string DataTypeBusinessProcessParameter_Decimal {
            get {
                return ResourceManager.GetString("DataTypeBusinessProcessParameter_Decimal", _resourceCulture);
            }
        }
        
        internal static string DataTypeBusinessProcessParameter_Integer {
            get {
                return ResourceManager.GetString("DataTypeBusinessProcessParameter_Integer", _resourceCulture);
            }
        }
        
        internal static string DataTypeBusinessProcessParameter_String {
            get {
                return ResourceManager.GetString("DataTypeBusinessProcessParameter_String", _resourceCulture);
            }
        }
        
        internal static string DataTypeBusinessProcessParameter_Time {
            get {
                return ResourceManager.GetString("DataTypeBusinessProcessParameter_Time", _resourceCulture);
            }
        }
        
        internal static string DataTypeDataRecord_Boolean {
            get {
                return ResourceManager.GetString("DataTypeDataRecord_Boolean", _resourceCulture);
            }
        }
        
        internal static string DataTypeDataRecord_Currency {
            get {
                return ResourceManager.GetString("DataTypeDataRecord_Currency", _resourceCulture);
            }
        }
        
        internal static string DataTypeDataRecord_DataClassKey {
            get {
                return ResourceManager.GetString("DataTypeDataRecord_DataClassKey", _resourceCulture);
            }
        }
        
        internal static string DataTypeDataRecord_DataClassKeyAsPrimaryKey {
            get {
                return ResourceManager.GetString("DataTypeDataRecord_DataClassKeyAsPrimaryKey", _resourceCulture);
            }
        }
        
        internal static string DataTypeDataRecord_DataClassKeyExtension {
            get {
                return ResourceManager.GetString("DataTypeDataRecord_DataClassKeyExtension", _resourceCulture);
            }
        }
        
        internal static string DataTypeDataRecord_DataClassKeyExtensionMatchcode {
            get {
                return ResourceManager.GetString("DataTypeDataRecord_DataClassKeyExtensionMatchcode", _resourceCulture);
            }
        }
        
        internal static string DataTypeDataRecord_DataClassMatchCode {
            get {
                return ResourceManager.GetString("DataTypeDataRecord_DataClassMatchCode", _resourceCulture);
            }
        }
        
        internal static string DataTypeDataRecord_Date {
            get {
                return ResourceManager.GetString("DataTypeDataRecord_Date", _resourceCulture);
            }
        }
        
        internal static string DataTypeDataRecord_DateTime {
            get {
                return ResourceManager.GetString("DataTypeDataRecord_DateTime", _resourceCulture);
            }
        }
        
        internal static string DataTypeDataRecord_Decimal {
            get {
                return ResourceManager.GetString("DataTypeDataRecord_Decimal", _resourceCulture);
            }
        }
        
        internal static string DataTypeDataRecord_IndexedImage {
            get {
                return ResourceManager.GetString("DataTypeDataRecord_IndexedImage", _resourceCulture);
            }
        }
        
        internal static string DataTypeDataRecord_IndexedString {
            get {
                return ResourceManager.GetString("DataTypeDataRecord_IndexedString", _resourceCulture);
            }
        }
        
        internal static string DataTypeDataRecord_Integer {
            get {
                return ResourceManager.GetString("DataTypeDataRecord_Integer", _resourceCulture);
            }
        }
        
        internal static string DataTypeDataRecord_PostalCodeCity {
            get {
                return ResourceManager.GetString("DataTypeDataRecord_PostalCodeCity", _resourceCulture);
            }
        }
        
        internal static string DataTypeDataRecord_PostalCodeCountry {
            get {
                return ResourceManager.GetString("DataTypeDataRecord_PostalCodeCountry", _resourceCulture);
            }
        }
        
        internal static string DataTypeDataRecord_PostalCodeNumber {
            get {
                return ResourceManager.GetString("DataTypeDataRecord_PostalCodeNumber", _resourceCulture);
            }
        }
        
        internal static string DataTypeDataRecord_String {
            get {
                return ResourceManager.GetString("DataTypeDataRecord_String", _resourceCulture);
            }
        }
        
        internal static string DataTypeDataRecord_StringList {
            get {
                return ResourceManager.GetString("DataTypeDataRecord_StringList", _resourceCulture);
            }
        }
        
        internal static string DataTypeDataRecord_Time {
            get {
                return ResourceManager.GetString("DataTypeDataRecord_Time", _resourceCulture);
            }
        }
        
        internal static string DataTypeExtended_Boolean {
            get {
                return ResourceManager.GetString("DataTypeExtended_Boolean", _resourceCulture);
            }
        }
        
        internal static string DataTypeExtended_Currency {
            get {
                return ResourceManager.GetString("DataTypeExtended_Currency", _resourceCulture);
            }
        }
        
        internal static string DataTypeExtended_DataClassKey {
            get {
                return ResourceManager.GetString("DataTypeExtended_DataClassKey", _resourceCulture);
            }
        }
        
        internal static string DataTypeExtended_Date {
            get {
                return ResourceManager.GetString("DataTypeExtended_Date", _resourceCulture);
            }
        }
        
        internal static string DataTypeExtended_DateTime {
            get {
                return ResourceManager.GetString("DataTypeExtended_DateTime", _resourceCulture);
            }
        }
        
        internal static string DataTypeExtended_Decimal {
            get {
                return ResourceManager.GetString("DataTypeExtended_Decimal", _resourceCulture);
            }
        }
        
        internal static string DataTypeExtended_IndexedImage {
            get {
                return ResourceManager.GetString("DataTypeExtended_IndexedImage", _resourceCulture);
            }
        }
        
        internal static string DataTypeExtended_IndexedString {
            get {
                return ResourceManager.GetString("DataTypeExtended_IndexedString", _resourceCulture);
            }
        }
        
        internal static string DataTypeExtended_Integer {
            get {
                return ResourceManager.GetString("DataTypeExtended_Integer", _resourceCulture);
            }
        }
        
        internal static string DataTypeExtended_String {
            get {
                return ResourceManager.GetString("DataTypeExtended_String", _resourceCulture);
            }
        }
        
        internal static string DataTypeExtended_StringList {
            get {
                return ResourceManager.GetString("DataTypeExtended_StringList", _resourceCulture);
            }
        }
        
        internal static string DataTypeExtended_Time {
            get {
                return ResourceManager.GetString("DataTypeExtended_Time", _resourceCulture);
            }
        }
        
        internal static string DataTypeSimple_Boolean {
            get {
                return ResourceManager.GetString("DataTypeSimple_Boolean", _resourceCulture);
            }
        }
        
        internal static string DataTypeSimple_Date {
            get {
                return ResourceManager.GetString("DataTypeSimple_Date", _resourceCulture);
            }
        }
        
        internal static string DataTypeSimple_DateTime {
            get {
                return ResourceManager.GetString("DataTypeSimple_DateTime", _resourceCulture);
            }
        }
        
        internal static string DataTypeSimple_Decimal {
            get {
                return ResourceManager.GetString("DataTypeSimple_Decimal", _resourceCulture);
            }
        }
        
        internal static string DataTypeSimple_Integer {
            get {
                return ResourceManager.GetString("DataTypeSimple_Integer", _resourceCulture);
            }
        }
        
        internal static string DataTypeSimple_String {
            get {
                return ResourceManager.GetString("DataTypeSimple_String", _resourceCulture);
            }
        }
        
        internal static string DataTypeSimple_Time {
            get {
                return ResourceManager.GetString("DataTypeSimple_Time", _resourceCulture);
            }
        }
        
        internal static string DeploymentActionType_GAC {
            get {
                return ResourceManager.GetString("DeploymentActionType_GAC", _resourceCulture);
            }
        }
        
        internal static string DeploymentActionType_None {
            get {
                return ResourceManager.GetString("DeploymentActionType_None", _resourceCulture);
            }
        }
        
        internal static string DeploymentActionType_StartExe {
            get {
                return ResourceManager.GetString("DeploymentActionType_StartExe", _resourceCulture);
            }
        }
        
        internal static string DeploymentTargetType_Client {
            get {
                return ResourceManager.GetString("DeploymentTargetType_Client", _resourceCulture);
            }
        }
        
        internal static string DeploymentTargetType_ClientAndServer {
            get {
                return ResourceManager.GetString("DeploymentTargetType_ClientAndServer", _resourceCulture);
            }
        }
        
        internal static string DeploymentTargetType_Server {
            get {
                return ResourceManager.GetString("DeploymentTargetType_Server", _resourceCulture);
            }
        }
        
        internal static string DoRecordDeleteMethod_Code {
            get {
                return ResourceManager.GetString("DoRecordDeleteMethod_Code", _resourceCulture);
            }
        }
        
        internal static string DoRecordDeleteMethod_Generic {
            get {
                return ResourceManager.GetString("DoRecordDeleteMethod_Generic", _resourceCulture);
            }
        }
        
        internal static string DoRecordDeleteMethod_Trigger {
            get {
                return ResourceManager.GetString("DoRecordDeleteMethod_Trigger", _resourceCulture);
            }
        }
        
        internal static string ElseIfWithoutIf {
            get {
                return ResourceManager.GetString("ElseIfWithoutIf", _resourceCulture);
            }
        }
        
        internal static string EndIfWithoutIf {
            get {
                return ResourceManager.GetString("EndIfWithoutIf", _resourceCulture);
            }
        }
        
        internal static string Error {
            get {
                return ResourceManager.GetString("Error", _resourceCulture);
            }
        }
        
        internal static string Error_AllowMultiselectTrue {
            get {
                return ResourceManager.GetString("Error_AllowMultiselectTrue", _resourceCulture);
            }
        }
        
        internal static string Error_ClassKeysForHistoryTable {
            get {
                return ResourceManager.GetString("Error_ClassKeysForHistoryTable", _resourceCulture);
            }
        }
        
        internal static string Error_ClassNameCannotHaveBlanks {
            get {
                return ResourceManager.GetString("Error_ClassNameCannotHaveBlanks", _resourceCulture);
            }
        }
        
        internal static string Error_ClassNameMissingParameter {
            get {
                return ResourceManager.GetString("Error_ClassNameMissingParameter", _resourceCulture);
            }
        }
        
        internal static string Error_DataRecord_UserDefinedFieldSource {
            get {
                return ResourceManager.GetString("Error_DataRecord_UserDefinedFieldSource", _resourceCulture);
            }
        }
        
        internal static string Error_DataRecord_UserDefinedFieldSources {
            get {
                return ResourceManager.GetString("Error_DataRecord_UserDefinedFieldSources", _resourceCulture);
            }
        }
        
        internal static string Error_DataReferenceService {
            get {
                return ResourceManager.GetString("Error_DataReferenceService", _resourceCulture);
            }
        }
        
        internal static string Error_DataTypeDataClassKeyInvalid {
            get {
                return ResourceManager.GetString("Error_DataTypeDataClassKeyInvalid", _resourceCulture);
            }
        }
        
        internal static string Error_DataTypeKey2 {
            get {
                return ResourceManager.GetString("Error_DataTypeKey2", _resourceCulture);
            }
        }
        
        internal static string Error_DecimalStartsWithComma {
            get {
                return ResourceManager.GetString("Error_DecimalStartsWithComma", _resourceCulture);
            }
        }
        
        internal static string Error_DoAppendToNotAllowed {
            get {
                return ResourceManager.GetString("Error_DoAppendToNotAllowed", _resourceCulture);
            }
        }
        
        internal static string Error_EqualCv {
            get {
                return ResourceManager.GetString("Error_EqualCv", _resourceCulture);
            }
        }
        
        internal static string Error_FieldNameKey2 {
            get {
                return ResourceManager.GetString("Error_FieldNameKey2", _resourceCulture);
            }
        }
        
        internal static string Error_FieldNotInFields {
            get {
                return ResourceManager.GetString("Error_FieldNotInFields", _resourceCulture);
            }
        }
        
        internal static string Error_FieldsHaveToBeEmpty {
            get {
                return ResourceManager.GetString("Error_FieldsHaveToBeEmpty", _resourceCulture);
            }
        }
        
        internal static string Error_FieldWithSameTypeAlreadyExists {
            get {
                return ResourceManager.GetString("Error_FieldWithSameTypeAlreadyExists", _resourceCulture);
            }
        }
        
        internal static string Error_FilterTypeCalculation {
            get {
                return ResourceManager.GetString("Error_FilterTypeCalculation", _resourceCulture);
            }
        }
        
        internal static string Error_FilterTypeDataReference {
            get {
                return ResourceManager.GetString("Error_FilterTypeDataReference", _resourceCulture);
            }
        }
        
        internal static string Error_FilterTypeIndexedTypeDataType {
            get {
                return ResourceManager.GetString("Error_FilterTypeIndexedTypeDataType", _resourceCulture);
            }
        }
        
        internal static string Error_FilterTypeMultiselectDataType {
            get {
                return ResourceManager.GetString("Error_FilterTypeMultiselectDataType", _resourceCulture);
            }
        }
        
        internal static string Error_FilterTypeTypeDataType {
            get {
                return ResourceManager.GetString("Error_FilterTypeTypeDataType", _resourceCulture);
            }
        }
        
        internal static string Error_FilterValue1FilterType {
            get {
                return ResourceManager.GetString("Error_FilterValue1FilterType", _resourceCulture);
            }
        }
        
        internal static string Error_FilterValue2FilterType {
            get {
                return ResourceManager.GetString("Error_FilterValue2FilterType", _resourceCulture);
            }
        }
        
        internal static string Error_Functionality {
            get {
                return ResourceManager.GetString("Error_Functionality", _resourceCulture);
            }
        }
        
        internal static string Error_GreaterEqualCv {
            get {
                return ResourceManager.GetString("Error_GreaterEqualCv", _resourceCulture);
            }
        }
        
        internal static string Error_GreaterThanCv {
            get {
                return ResourceManager.GetString("Error_GreaterThanCv", _resourceCulture);
            }
        }
        
        internal static string Error_InvalidChars {
            get {
                return ResourceManager.GetString("Error_InvalidChars", _resourceCulture);
            }
        }
        
        internal static string Error_InvalidCharValue {
            get {
                return ResourceManager.GetString("Error_InvalidCharValue", _resourceCulture);
            }
        }
        
        internal static string Error_InvalidEnumEntry {
            get {
                return ResourceManager.GetString("Error_InvalidEnumEntry", _resourceCulture);
            }
        }
        
        internal static string Error_IsAvailableForControlCenter {
            get {
                return ResourceManager.GetString("Error_IsAvailableForControlCenter", _resourceCulture);
            }
        }
        
        internal static string Error_IsExtensible {
            get {
                return ResourceManager.GetString("Error_IsExtensible", _resourceCulture);
            }
        }
        
        internal static string Error_IsFieldCaculatedTrue {
            get {
                return ResourceManager.GetString("Error_IsFieldCaculatedTrue", _resourceCulture);
            }
        }
        
        internal static string Error_KeyForFormattingKeyEqualZero {
            get {
                return ResourceManager.GetString("Error_KeyForFormattingKeyEqualZero", _resourceCulture);
            }
        }
        
        internal static string Error_KeyForFormattingKeyGreaterZero {
            get {
                return ResourceManager.GetString("Error_KeyForFormattingKeyGreaterZero", _resourceCulture);
            }
        }
        
        internal static string Error_KeyNotInCollection {
            get {
                return ResourceManager.GetString("Error_KeyNotInCollection", _resourceCulture);
            }
        }
        
        internal static string Error_LessCv {
            get {
                return ResourceManager.GetString("Error_LessCv", _resourceCulture);
            }
        }
        
        internal static string Error_LessEqualCv {
            get {
                return ResourceManager.GetString("Error_LessEqualCv", _resourceCulture);
            }
        }
        
        internal static string Error_LicenseOptionFlags {
            get {
                return ResourceManager.GetString("Error_LicenseOptionFlags", _resourceCulture);
            }
        }
        
        internal static string Error_Mandatory {
            get {
                return ResourceManager.GetString("Error_Mandatory", _resourceCulture);
            }
        }
        
        internal static string Error_MissingAssemblyName {
            get {
                return ResourceManager.GetString("Error_MissingAssemblyName", _resourceCulture);
            }
        }
        
        internal static string Error_MissingClassName {
            get {
                return ResourceManager.GetString("Error_MissingClassName", _resourceCulture);
            }
        }
        
        internal static string Error_nDecimalPlacesAllowed {
            get {
                return ResourceManager.GetString("Error_nDecimalPlacesAllowed", _resourceCulture);
            }
        }
        
        internal static string Error_NotNullValidation {
            get {
                return ResourceManager.GetString("Error_NotNullValidation", _resourceCulture);
            }
        }
        
        internal static string Error_NotValidWith {
            get {
                return ResourceManager.GetString("Error_NotValidWith", _resourceCulture);
            }
        }
        
        internal static string Error_OnlyTypeEightAllowed {
            get {
                return ResourceManager.GetString("Error_OnlyTypeEightAllowed", _resourceCulture);
            }
        }
        
        internal static string Error_ParameterMissingClassName {
            get {
                return ResourceManager.GetString("Error_ParameterMissingClassName", _resourceCulture);
            }
        }
        
        internal static string Error_PropertyValueCanOnlyBeXorY {
            get {
                return ResourceManager.GetString("Error_PropertyValueCanOnlyBeXorY", _resourceCulture);
            }
        }
        
        internal static string Error_SqlQueryMatchcode2 {
            get {
                return ResourceManager.GetString("Error_SqlQueryMatchcode2", _resourceCulture);
            }
        }
        
        internal static string Error_TypeRequired {
            get {
                return ResourceManager.GetString("Error_TypeRequired", _resourceCulture);
            }
        }
        
        internal static string Error_ValidationExpression {
            get {
                return ResourceManager.GetString("Error_ValidationExpression", _resourceCulture);
            }
        }
        
        internal static string Error_ValidationFieldNotFoundException {
            get {
                return ResourceManager.GetString("Error_ValidationFieldNotFoundException", _resourceCulture);
            }
        }
        
        internal static string Error_ValidationFileNotFoundException {
            get {
                return ResourceManager.GetString("Error_ValidationFileNotFoundException", _resourceCulture);
            }
        }
        
        internal static string Error_ValidationInvalidCharsException {
            get {
                return ResourceManager.GetString("Error_ValidationInvalidCharsException", _resourceCulture);
            }
        }
        
        internal static string Error_ValidationLengthOverflowException {
            get {
                return ResourceManager.GetString("Error_ValidationLengthOverflowException", _resourceCulture);
            }
        }
        
        internal static string Error_ValidationNullException {
            get {
                return ResourceManager.GetString("Error_ValidationNullException", _resourceCulture);
            }
        }
        
        internal static string Error_ValidationOutOfRangeException {
            get {
                return ResourceManager.GetString("Error_ValidationOutOfRangeException", _resourceCulture);
            }
        }
        
        internal static string Error_ValidationRequiredCollectionEmptyException {
            get {
                return ResourceManager.GetString("Error_ValidationRequiredCollectionEmptyException", _resourceCulture);
            }
        }
        
        internal static string Error_ValidationValueNegativeException {
            get {
                return ResourceManager.GetString("Error_ValidationValueNegativeException", _resourceCulture);
            }
        }
        
        internal static string Error_ValidationValueZeroOrNegativeException {
            get {
                return ResourceManager.GetString("Error_ValidationValueZeroOrNegativeException", _resourceCulture);
            }
        }
        
        internal static string Error_ValueCannotBeZero {
            get {
                return ResourceManager.GetString("Error_ValueCannotBeZero", _resourceCulture);
            }
        }
        
        internal static string Error_ValueHasToBeEmpty {
            get {
                return ResourceManager.GetString("Error_ValueHasToBeEmpty", _resourceCulture);
            }
        }
        
        internal static string Error_ValueHasToBeOne {
            get {
                return ResourceManager.GetString("Error_ValueHasToBeOne", _resourceCulture);
            }
        }
        
        internal static string Error_ValueHasToBeZero {
            get {
                return ResourceManager.GetString("Error_ValueHasToBeZero", _resourceCulture);
            }
        }
        
        internal static string Error_ValueNotEqualComparisonValue {
            get {
                return ResourceManager.GetString("Error_ValueNotEqualComparisonValue", _resourceCulture);
            }
        }
        
        internal static string Error_Visibility {
            get {
                return ResourceManager.GetString("Error_Visibility", _resourceCulture);
            }
        }
        
        internal static string Error_WrongOrMissingFileExtension {
            get {
                return ResourceManager.GetString("Error_WrongOrMissingFileExtension", _resourceCulture);
            }
        }
        
        internal static string ErrorActivationDefinedByFunctionWithoutNeedsExplicitActivation {
            get {
                return ResourceManager.GetString("ErrorActivationDefinedByFunctionWithoutNeedsExplicitActivation", _resourceCulture);
            }
        }
        
        internal static string ErrorForeachParameterCount {
            get {
                return ResourceManager.GetString("ErrorForeachParameterCount", _resourceCulture);
            }
        }
        
        internal static string ErrorInvalidMetadata {
            get {
                return ResourceManager.GetString("ErrorInvalidMetadata", _resourceCulture);
            }
        }
        
        internal static string ErrorIsFormattedTextOnlyValidForStrings {
            get {
                return ResourceManager.GetString("ErrorIsFormattedTextOnlyValidForStrings", _resourceCulture);
            }
        }
        
        internal static string ErrorMandantFieldTable2IsDependentFromTable2 {
            get {
                return ResourceManager.GetString("ErrorMandantFieldTable2IsDependentFromTable2", _resourceCulture);
            }
        }
        
        internal static string ErrorOnExecuteMacro {
            get {
                return ResourceManager.GetString("ErrorOnExecuteMacro", _resourceCulture);
            }
        }
        
        internal static string ErrorRowVersionFieldTable2IsDependentFromTable2 {
            get {
                return ResourceManager.GetString("ErrorRowVersionFieldTable2IsDependentFromTable2", _resourceCulture);
            }
        }
        
        internal static string EvaluatorException {
            get {
                return ResourceManager.GetString("EvaluatorException", _resourceCulture);
            }
        }
        
        internal static string Ext_ValidationExpression {
            get {
                return ResourceManager.GetString("Ext_ValidationExpression", _resourceCulture);
            }
        }
        
        internal static string FieldOrReferenceAlreadyExists {
            get {
                return ResourceManager.GetString("FieldOrReferenceAlreadyExists", _resourceCulture);
            }
        }
        
        internal static string FieldWidth_Large {
            get {
                return ResourceManager.GetString("FieldWidth_Large", _resourceCulture);
            }
        }
        
        internal static string FieldWidth_Medium {
            get {
                return ResourceManager.GetString("FieldWidth_Medium", _resourceCulture);
            }
        }
        
        internal static string FieldWidth_Small {
            get {
                return ResourceManager.GetString("FieldWidth_Small", _resourceCulture);
            }
        }
        
        internal static string FilterType_BeginsWith {
            get {
                return ResourceManager.GetString("FilterType_BeginsWith", _resourceCulture);
            }
        }
        
        internal static string FilterType_Between {
            get {
                return ResourceManager.GetString("FilterType_Between", _resourceCulture);
            }
        }
        
        internal static string FilterType_Calculation {
            get {
                return ResourceManager.GetString("FilterType_Calculation", _resourceCulture);
            }
        }
        
        internal static string FilterType_Contains {
            get {
                return ResourceManager.GetString("FilterType_Contains", _resourceCulture);
            }
        }
        
        internal static string FilterType_Disabled {
            get {
                return ResourceManager.GetString("FilterType_Disabled", _resourceCulture);
            }
        }
        
        internal static string FilterType_EndsWith {
            get {
                return ResourceManager.GetString("FilterType_EndsWith", _resourceCulture);
            }
        }
        
        internal static string FilterType_Equal {
            get {
                return ResourceManager.GetString("FilterType_Equal", _resourceCulture);
            }
        }
        
        internal static string FilterType_Greater {
            get {
                return ResourceManager.GetString("FilterType_Greater", _resourceCulture);
            }
        }
        
        internal static string FilterType_GreaterOrEqual {
            get {
                return ResourceManager.GetString("FilterType_GreaterOrEqual", _resourceCulture);
            }
        }
        
        internal static string FilterType_IsEmpty {
            get {
                return ResourceManager.GetString("FilterType_IsEmpty", _resourceCulture);
            }
        }
        
        internal static string FilterType_IsNotEmpty {
            get {
                return ResourceManager.GetString("FilterType_IsNotEmpty", _resourceCulture);
            }
        }
        
        internal static string FilterType_Less {
            get {
                return ResourceManager.GetString("FilterType_Less", _resourceCulture);
            }
        }
        
        internal static string FilterType_LessOrEqual {
            get {
                return ResourceManager.GetString("FilterType_LessOrEqual", _resourceCulture);
            }
        }
        
        internal static string FilterType_Like {
            get {
                return ResourceManager.GetString("FilterType_Like", _resourceCulture);
            }
        }
        
        internal static string FilterType_Multiselect {
            get {
                return ResourceManager.GetString("FilterType_Multiselect", _resourceCulture);
            }
        }
        
        internal static string FilterType_NotLike {
            get {
                return ResourceManager.GetString("FilterType_NotLike", _resourceCulture);
            }
        }
        
        internal static string FilterType_Unavailable {
            get {
                return ResourceManager.GetString("FilterType_Unavailable", _resourceCulture);
            }
        }
        
        internal static string FilterType_Unequal {
            get {
                return ResourceManager.GetString("FilterType_Unequal", _resourceCulture);
            }
        }
        
        internal static string FormattedTextEnum_HTML {
            get {
                return ResourceManager.GetString("FormattedTextEnum_HTML", _resourceCulture);
            }
        }
        
        internal static string FormattedTextEnum_No {
            get {
                return ResourceManager.GetString("FormattedTextEnum_No", _resourceCulture);
            }
        }
        
        internal static string FormattedTextEnum_RTF {
            get {
                return ResourceManager.GetString("FormattedTextEnum_RTF", _resourceCulture);
            }
        }
        
        internal static string Functionality_EMailAdress {
            get {
                return ResourceManager.GetString("Functionality_EMailAdress", _resourceCulture);
            }
        }
        
        internal static string Functionality_Hyperlink {
            get {
                return ResourceManager.GetString("Functionality_Hyperlink", _resourceCulture);
            }
        }
        
        internal static string Functionality_None {
            get {
                return ResourceManager.GetString("Functionality_None", _resourceCulture);
            }
        }
        
        internal static string Functionality_TelefonNumber {
            get {
                return ResourceManager.GetString("Functionality_TelefonNumber", _resourceCulture);
            }
        }
        
        internal static string FunctionBehavior_Cascaded {
            get {
                return ResourceManager.GetString("FunctionBehavior_Cascaded", _resourceCulture);
            }
        }
        
        internal static string FunctionBehavior_Default {
            get {
                return ResourceManager.GetString("FunctionBehavior_Default", _resourceCulture);
            }
        }
        
        internal static string FunctionBehavior_Dynamic {
            get {
                return ResourceManager.GetString("FunctionBehavior_Dynamic", _resourceCulture);
            }
        }
        
        internal static string FunctionBehavior_Regular {
            get {
                return ResourceManager.GetString("FunctionBehavior_Regular", _resourceCulture);
            }
        }
        
        internal static string FunctionCallType_AppLibraryExecute {
            get {
                return ResourceManager.GetString("FunctionCallType_AppLibraryExecute", _resourceCulture);
            }
        }
        
        internal static string FunctionCallType_AppServiceExecute {
            get {
                return ResourceManager.GetString("FunctionCallType_AppServiceExecute", _resourceCulture);
            }
        }
        
        internal static string FunctionCallType_Copy {
            get {
                return ResourceManager.GetString("FunctionCallType_Copy", _resourceCulture);
            }
        }
        
        internal static string FunctionCallType_DataServiceExecute {
            get {
                return ResourceManager.GetString("FunctionCallType_DataServiceExecute", _resourceCulture);
            }
        }
        
        internal static string FunctionCallType_Delete {
            get {
                return ResourceManager.GetString("FunctionCallType_Delete", _resourceCulture);
            }
        }
        
        internal static string FunctionCallType_Drag {
            get {
                return ResourceManager.GetString("FunctionCallType_Drag", _resourceCulture);
            }
        }
        
        internal static string FunctionCallType_Drilldown {
            get {
                return ResourceManager.GetString("FunctionCallType_Drilldown", _resourceCulture);
            }
        }
        
        internal static string FunctionCallType_Drop {
            get {
                return ResourceManager.GetString("FunctionCallType_Drop", _resourceCulture);
            }
        }
        
        internal static string FunctionCallType_Edit {
            get {
                return ResourceManager.GetString("FunctionCallType_Edit", _resourceCulture);
            }
        }
        
        internal static string FunctionCallType_InPlaceDrilldown {
            get {
                return ResourceManager.GetString("FunctionCallType_InPlaceDrilldown", _resourceCulture);
            }
        }
        
        internal static string FunctionCallType_Internet {
            get {
                return ResourceManager.GetString("FunctionCallType_Internet", _resourceCulture);
            }
        }
        
        internal static string FunctionCallType_New {
            get {
                return ResourceManager.GetString("FunctionCallType_New", _resourceCulture);
            }
        }
        
        internal static string FunctionCallType_Save {
            get {
                return ResourceManager.GetString("FunctionCallType_Save", _resourceCulture);
            }
        }
        
        internal static string FunctionCallType_ShowPart {
            get {
                return ResourceManager.GetString("FunctionCallType_ShowPart", _resourceCulture);
            }
        }
        
        internal static string FunctionCallType_Vba {
            get {
                return ResourceManager.GetString("FunctionCallType_Vba", _resourceCulture);
            }
        }
        
        internal static string FunctionParameterLabel_Datenuebergabe {
            get {
                return ResourceManager.GetString("FunctionParameterLabel_Datenuebergabe", _resourceCulture);
            }
        }
        
        internal static string FunctionParameterLabel_DialogAnzeigen {
            get {
                return ResourceManager.GetString("FunctionParameterLabel_DialogAnzeigen", _resourceCulture);
            }
        }
        
        internal static string FunctionParameterLabel_Feldname {
            get {
                return ResourceManager.GetString("FunctionParameterLabel_Feldname", _resourceCulture);
            }
        }
        
        internal static string FunctionParameterLabel_FilterFuerFeld {
            get {
                return ResourceManager.GetString("FunctionParameterLabel_FilterFuerFeld", _resourceCulture);
            }
        }
        
        internal static string FunctionParameterLabel_Methodenname {
            get {
                return ResourceManager.GetString("FunctionParameterLabel_Methodenname", _resourceCulture);
            }
        }
        
        internal static string FunctionParameterLabel_Parameterliste {
            get {
                return ResourceManager.GetString("FunctionParameterLabel_Parameterliste", _resourceCulture);
            }
        }
        
        internal static string FunctionParameterLabel_Url {
            get {
                return ResourceManager.GetString("FunctionParameterLabel_Url", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlB {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlB", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlD {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlD", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlE {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlE", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlF {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlF", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlG {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlG", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlH {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlH", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlI {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlI", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlJ {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlJ", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlK {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlK", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlL {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlL", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlM {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlM", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlN {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlN", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlO {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlO", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlP {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlP", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlQ {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlQ", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlR {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlR", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlS {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlS", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlShiftA {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlShiftA", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlShiftB {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlShiftB", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlShiftC {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlShiftC", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlShiftD {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlShiftD", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlShiftE {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlShiftE", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlShiftF {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlShiftF", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlShiftG {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlShiftG", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlShiftH {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlShiftH", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlShiftI {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlShiftI", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlShiftJ {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlShiftJ", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlShiftK {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlShiftK", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlShiftL {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlShiftL", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlShiftM {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlShiftM", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlShiftN {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlShiftN", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlShiftO {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlShiftO", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlShiftP {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlShiftP", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlShiftQ {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlShiftQ", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlShiftR {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlShiftR", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlShiftS {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlShiftS", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlShiftT {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlShiftT", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlShiftU {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlShiftU", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlShiftV {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlShiftV", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlShiftW {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlShiftW", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlShiftX {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlShiftX", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlShiftY {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlShiftY", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlShiftZ {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlShiftZ", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlT {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlT", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlU {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlU", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlW {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlW", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_CtrlY {
            get {
                return ResourceManager.GetString("FunctionShortcut_CtrlY", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_Delete {
            get {
                return ResourceManager.GetString("FunctionShortcut_Delete", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_Insert {
            get {
                return ResourceManager.GetString("FunctionShortcut_Insert", _resourceCulture);
            }
        }
        
        internal static string FunctionShortcut_None {
            get {
                return ResourceManager.GetString("FunctionShortcut_None", _resourceCulture);
            }
        }
        
        internal static string HeightRange_80_760 {
            get {
                return ResourceManager.GetString("HeightRange_80_760", _resourceCulture);
            }
        }
        
        internal static string HighResourcesType_No {
            get {
                return ResourceManager.GetString("HighResourcesType_No", _resourceCulture);
            }
        }
        
        internal static string HighResourcesType_Variable {
            get {
                return ResourceManager.GetString("HighResourcesType_Variable", _resourceCulture);
            }
        }
        
        internal static string HighResourcesType_Yes {
            get {
                return ResourceManager.GetString("HighResourcesType_Yes", _resourceCulture);
            }
        }
        
        internal static string Information {
            get {
                return ResourceManager.GetString("Information", _resourceCulture);
            }
        }
        
        internal static string InvalidColumnNumber {
            get {
                return ResourceManager.GetString("InvalidColumnNumber", _resourceCulture);
            }
        }
        
        internal static string InvalidLineNumber {
            get {
                return ResourceManager.GetString("InvalidLineNumber", _resourceCulture);
            }
        }
        
        internal static string InvalidLineNumberRange {
            get {
                return ResourceManager.GetString("InvalidLineNumberRange", _resourceCulture);
            }
        }
        
        internal static string InvalidOperatorType {
            get {
                return ResourceManager.GetString("InvalidOperatorType", _resourceCulture);
            }
        }
        
        internal static string InvalidRasterWidth {
            get {
                return ResourceManager.GetString("InvalidRasterWidth", _resourceCulture);
            }
        }
        
        internal static string IsTemplatesCommonIsOnlyValidInDefaultTemplate {
            get {
                return ResourceManager.GetString("IsTemplatesCommonIsOnlyValidInDefaultTemplate", _resourceCulture);
            }
        }
        
        internal static string Key2DataType_Integer {
            get {
                return ResourceManager.GetString("Key2DataType_Integer", _resourceCulture);
            }
        }
        
        internal static string Key2DataType_String {
            get {
                return ResourceManager.GetString("Key2DataType_String", _resourceCulture);
            }
        }
        
        internal static string Key2DataType_Undefined {
            get {
                return ResourceManager.GetString("Key2DataType_Undefined", _resourceCulture);
            }
        }
        
        internal static string KeyDataType_Integer {
            get {
                return ResourceManager.GetString("KeyDataType_Integer", _resourceCulture);
            }
        }
        
        internal static string KeyDataType_String {
            get {
                return ResourceManager.GetString("KeyDataType_String", _resourceCulture);
            }
        }
        
        internal static string KeyDataType_TAN {
            get {
                return ResourceManager.GetString("KeyDataType_TAN", _resourceCulture);
            }
        }
        
        internal static string LinkPartLinkUsageType_Edit {
            get {
                return ResourceManager.GetString("LinkPartLinkUsageType_Edit", _resourceCulture);
            }
        }
        
        internal static string LinkPartLinkUsageType_Internet {
            get {
                return ResourceManager.GetString("LinkPartLinkUsageType_Internet", _resourceCulture);
            }
        }
        
        internal static string LinkPartLinkUsageType_Processing {
            get {
                return ResourceManager.GetString("LinkPartLinkUsageType_Processing", _resourceCulture);
            }
        }
        
        internal static string LinkPartLinkUsageType_Report {
            get {
                return ResourceManager.GetString("LinkPartLinkUsageType_Report", _resourceCulture);
            }
        }
        
        internal static string ListPartEditMode_None {
            get {
                return ResourceManager.GetString("ListPartEditMode_None", _resourceCulture);
            }
        }
        
        internal static string ListPartEditMode_WithDetails {
            get {
                return ResourceManager.GetString("ListPartEditMode_WithDetails", _resourceCulture);
            }
        }
        
        internal static string ListPartEditMode_WithoutDetails {
            get {
                return ResourceManager.GetString("ListPartEditMode_WithoutDetails", _resourceCulture);
            }
        }
        
        internal static string MacroCommand_CallContextMenu {
            get {
                return ResourceManager.GetString("MacroCommand_CallContextMenu", _resourceCulture);
            }
        }
        
        internal static string MacroCommand_CallDLL {
            get {
                return ResourceManager.GetString("MacroCommand_CallDLL", _resourceCulture);
            }
        }
        
        internal static string MacroCommand_Cancel {
            get {
                return ResourceManager.GetString("MacroCommand_Cancel", _resourceCulture);
            }
        }
        
        internal static string MacroCommand_Comment {
            get {
                return ResourceManager.GetString("MacroCommand_Comment", _resourceCulture);
            }
        }
        
        internal static string MacroCommand_Else {
            get {
                return ResourceManager.GetString("MacroCommand_Else", _resourceCulture);
            }
        }
        
        internal static string MacroCommand_ElseIf {
            get {
                return ResourceManager.GetString("MacroCommand_ElseIf", _resourceCulture);
            }
        }
        
        internal static string MacroCommand_EndForeach {
            get {
                return ResourceManager.GetString("MacroCommand_EndForeach", _resourceCulture);
            }
        }
        
        internal static string MacroCommand_EndIf {
            get {
                return ResourceManager.GetString("MacroCommand_EndIf", _resourceCulture);
            }
        }
        
        internal static string MacroCommand_Error {
            get {
                return ResourceManager.GetString("MacroCommand_Error", _resourceCulture);
            }
        }
        
        internal static string MacroCommand_ErrorToMessageList {
            get {
                return ResourceManager.GetString("MacroCommand_ErrorToMessageList", _resourceCulture);
            }
        }
        
        internal static string MacroCommand_Foreach {
            get {
                return ResourceManager.GetString("MacroCommand_Foreach", _resourceCulture);
            }
        }
        
        internal static string MacroCommand_HighlightContextMenuButton {
            get {
                return ResourceManager.GetString("MacroCommand_HighlightContextMenuButton", _resourceCulture);
            }
        }
        
        internal static string MacroCommand_If {
            get {
                return ResourceManager.GetString("MacroCommand_If", _resourceCulture);
            }
        }
        
        internal static string MacroCommand_InfoToMessageList {
            get {
                return ResourceManager.GetString("MacroCommand_InfoToMessageList", _resourceCulture);
            }
        }
        
        internal static string MacroCommand_InsertText {
            get {
                return ResourceManager.GetString("MacroCommand_InsertText", _resourceCulture);
            }
        }
        
        internal static string MacroCommand_LoadDataRecord {
            get {
                return ResourceManager.GetString("MacroCommand_LoadDataRecord", _resourceCulture);
            }
        }
        
        internal static string MacroCommand_MessageField {
            get {
                return ResourceManager.GetString("MacroCommand_MessageField", _resourceCulture);
            }
        }
        
        internal static string MacroCommand_None {
            get {
                return ResourceManager.GetString("MacroCommand_None", _resourceCulture);
            }
        }
        
        internal static string MacroCommand_OpenReport {
            get {
                return ResourceManager.GetString("MacroCommand_OpenReport", _resourceCulture);
            }
        }
        
        internal static string MacroCommand_OpenSelectionDialog {
            get {
                return ResourceManager.GetString("MacroCommand_OpenSelectionDialog", _resourceCulture);
            }
        }
        
        internal static string MacroCommand_ProtocolEvent {
            get {
                return ResourceManager.GetString("MacroCommand_ProtocolEvent", _resourceCulture);
            }
        }
        
        internal static string MacroCommand_RefreshDataReference {
            get {
                return ResourceManager.GetString("MacroCommand_RefreshDataReference", _resourceCulture);
            }
        }
        
        internal static string MacroCommand_AddRecentListEntry {
            get {
                return ResourceManager.GetString("MacroCommand_AddRecentListEntry", _resourceCulture);
            }
        }
        
        internal static string MacroCommand_RefreshList {
            get {
                return ResourceManager.GetString("MacroCommand_RefreshList", _resourceCulture);
            }
        }
        
        internal static string MacroCommand_SaveDataRecord {
            get {
                return ResourceManager.GetString("MacroCommand_SaveDataRecord", _resourceCulture);
            }
        }
        
        internal static string MacroCommand_SearchDataRecord {
            get {
                return ResourceManager.GetString("MacroCommand_SearchDataRecord", _resourceCulture);
            }
        }
        
        internal static string MacroCommand_SetAdhocFilterSearch {
            get {
                return ResourceManager.GetString("MacroCommand_SetAdhocFilterSearch", _resourceCulture);
            }
        }
        
        internal static string MacroCommand_SetFieldEmpty {
            get {
                return ResourceManager.GetString("MacroCommand_SetFieldEmpty", _resourceCulture);
            }
        }
        
        internal static string MacroCommand_SetFieldEnabled {
            get {
                return ResourceManager.GetString("MacroCommand_SetFieldEnabled", _resourceCulture);
            }
        }
        
        internal static string MacroCommand_SetFieldReadOnly {
            get {
                return ResourceManager.GetString("MacroCommand_SetFieldReadOnly", _resourceCulture);
            }
        }
        
        internal static string MacroCommand_SetFieldValue {
            get {
                return ResourceManager.GetString("MacroCommand_SetFieldValue", _resourceCulture);
            }
        }
        
        internal static string MacroCommand_SetFieldVisible {
            get {
                return ResourceManager.GetString("MacroCommand_SetFieldVisible", _resourceCulture);
            }
        }
        
        internal static string MacroCommand_SetVariable {
            get {
                return ResourceManager.GetString("MacroCommand_SetVariable", _resourceCulture);
            }
        }
        
        internal static string MacroCommand_StopMacro {
            get {
                return ResourceManager.GetString("MacroCommand_StopMacro", _resourceCulture);
            }
        }
        
        internal static string MacroCommand_VBACall {
            get {
                return ResourceManager.GetString("MacroCommand_VBACall", _resourceCulture);
            }
        }
        
        internal static string MasterDetailType_Detail {
            get {
                return ResourceManager.GetString("MasterDetailType_Detail", _resourceCulture);
            }
        }
        
        internal static string MasterDetailType_Extension {
            get {
                return ResourceManager.GetString("MasterDetailType_Extension", _resourceCulture);
            }
        }
        
        internal static string MasterDetailType_Master {
            get {
                return ResourceManager.GetString("MasterDetailType_Master", _resourceCulture);
            }
        }
        
        internal static string MasterDetailType_MasterDetail {
            get {
                return ResourceManager.GetString("MasterDetailType_MasterDetail", _resourceCulture);
            }
        }
        
        internal static string MenuAppendToType_AccessNode {
            get {
                return ResourceManager.GetString("MenuAppendToType_AccessNode", _resourceCulture);
            }
        }
        
        internal static string MenuAppendToType_MetadataNode {
            get {
                return ResourceManager.GetString("MenuAppendToType_MetadataNode", _resourceCulture);
            }
        }
        
        internal static string MenuAppendToType_Root {
            get {
                return ResourceManager.GetString("MenuAppendToType_Root", _resourceCulture);
            }
        }
        
        internal static string MenuItemType_Node {
            get {
                return ResourceManager.GetString("MenuItemType_Node", _resourceCulture);
            }
        }
        
        internal static string MenuItemType_Part {
            get {
                return ResourceManager.GetString("MenuItemType_Part", _resourceCulture);
            }
        }
        
        internal static string MenuItemType_Pivot {
            get {
                return ResourceManager.GetString("MenuItemType_Pivot", _resourceCulture);
            }
        }
        
        internal static string MenuItemType_Report {
            get {
                return ResourceManager.GetString("MenuItemType_Report", _resourceCulture);
            }
        }
        
        internal static string MenuItemType_VbaCall {
            get {
                return ResourceManager.GetString("MenuItemType_VbaCall", _resourceCulture);
            }
        }
        
        internal static string MenutreeItemCategory_Edit {
            get {
                return ResourceManager.GetString("MenutreeItemCategory_Edit", _resourceCulture);
            }
        }
        
        internal static string MenutreeItemCategory_Folder {
            get {
                return ResourceManager.GetString("MenutreeItemCategory_Folder", _resourceCulture);
            }
        }
        
        internal static string MenutreeItemCategory_Report {
            get {
                return ResourceManager.GetString("MenutreeItemCategory_Report", _resourceCulture);
            }
        }
        
        internal static string MenutreeItemCategory_Undefined {
            get {
                return ResourceManager.GetString("MenutreeItemCategory_Undefined", _resourceCulture);
            }
        }
        
        internal static string MenutreeItemCategory_Work {
            get {
                return ResourceManager.GetString("MenutreeItemCategory_Work", _resourceCulture);
            }
        }
        
        internal static string MenutreeItemCategory_Works {
            get {
                return ResourceManager.GetString("MenutreeItemCategory_Works", _resourceCulture);
            }
        }
        
        internal static string MessageType_Confirmation2Buttons {
            get {
                return ResourceManager.GetString("MessageType_Confirmation2Buttons", _resourceCulture);
            }
        }
        
        internal static string MessageType_Confirmation3Buttons {
            get {
                return ResourceManager.GetString("MessageType_Confirmation3Buttons", _resourceCulture);
            }
        }
        
        internal static string MessageType_Error {
            get {
                return ResourceManager.GetString("MessageType_Error", _resourceCulture);
            }
        }
        
        internal static string MessageType_Information {
            get {
                return ResourceManager.GetString("MessageType_Information", _resourceCulture);
            }
        }
        
        internal static string MessageType_Warning1Button {
            get {
                return ResourceManager.GetString("MessageType_Warning1Button", _resourceCulture);
            }
        }
        
        internal static string MessageType_Warning2Buttons {
            get {
                return ResourceManager.GetString("MessageType_Warning2Buttons", _resourceCulture);
            }
        }
        
        internal static string MessageType_Warning3Buttons {
            get {
                return ResourceManager.GetString("MessageType_Warning3Buttons", _resourceCulture);
            }
        }
        
        internal static string MinHeightRange_80_300 {
            get {
                return ResourceManager.GetString("MinHeightRange_80_300", _resourceCulture);
            }
        }
        
        internal static string MissingPrimaryKeyField_n {
            get {
                return ResourceManager.GetString("MissingPrimaryKeyField_n", _resourceCulture);
            }
        }
        
        internal static string MultiDataEditTemplateType_GroupFooter {
            get {
                return ResourceManager.GetString("MultiDataEditTemplateType_GroupFooter", _resourceCulture);
            }
        }
        
        internal static string MultiDataEditTemplateType_GroupHeader {
            get {
                return ResourceManager.GetString("MultiDataEditTemplateType_GroupHeader", _resourceCulture);
            }
        }
        
        internal static string MultiDataEditTemplateType_Unspecific {
            get {
                return ResourceManager.GetString("MultiDataEditTemplateType_Unspecific", _resourceCulture);
            }
        }
        
        internal static string OnlyDataRecordOrDataStructureAllowed {
            get {
                return ResourceManager.GetString("OnlyDataRecordOrDataStructureAllowed", _resourceCulture);
            }
        }
        
        internal static string OnlyDataSourceOrDataStructureAllowed {
            get {
                return ResourceManager.GetString("OnlyDataSourceOrDataStructureAllowed", _resourceCulture);
            }
        }
        
        internal static string OnlyDate_DateTimeOperatorAllowed {
            get {
                return ResourceManager.GetString("OnlyDate_DateTimeOperatorAllowed", _resourceCulture);
            }
        }
        
        internal static string OnlyDateOperatorAllowed {
            get {
                return ResourceManager.GetString("OnlyDateOperatorAllowed", _resourceCulture);
            }
        }
        
        internal static string OnlyForTypeServiceCallAllowed {
            get {
                return ResourceManager.GetString("OnlyForTypeServiceCallAllowed", _resourceCulture);
            }
        }
        
        internal static string OnlyForTypeServiceCallMethodsAllowed {
            get {
                return ResourceManager.GetString("OnlyForTypeServiceCallMethodsAllowed", _resourceCulture);
            }
        }
        
        internal static string OnlyTimeOperatorAllowed {
            get {
                return ResourceManager.GetString("OnlyTimeOperatorAllowed", _resourceCulture);
            }
        }
        
        internal static string OrderDirectionType_Ascending {
            get {
                return ResourceManager.GetString("OrderDirectionType_Ascending", _resourceCulture);
            }
        }
        
        internal static string OrderDirectionType_Descending {
            get {
                return ResourceManager.GetString("OrderDirectionType_Descending", _resourceCulture);
            }
        }
        
        internal static string PartType_Browser {
            get {
                return ResourceManager.GetString("PartType_Browser", _resourceCulture);
            }
        }
        
        internal static string PartType_Chart {
            get {
                return ResourceManager.GetString("PartType_Chart", _resourceCulture);
            }
        }
        
        internal static string PartType_DataEdit {
            get {
                return ResourceManager.GetString("PartType_DataEdit", _resourceCulture);
            }
        }
        
        internal static string PartType_DataInfo {
            get {
                return ResourceManager.GetString("PartType_DataInfo", _resourceCulture);
            }
        }
        
        internal static string PartType_DataSearch {
            get {
                return ResourceManager.GetString("PartType_DataSearch", _resourceCulture);
            }
        }
        
        internal static string PartType_Link {
            get {
                return ResourceManager.GetString("PartType_Link", _resourceCulture);
            }
        }
        
        internal static string PartType_List {
            get {
                return ResourceManager.GetString("PartType_List", _resourceCulture);
            }
        }
        
        internal static string PartType_MasterDetail {
            get {
                return ResourceManager.GetString("PartType_MasterDetail", _resourceCulture);
            }
        }
        
        internal static string PartType_MultiDataEdit {
            get {
                return ResourceManager.GetString("PartType_MultiDataEdit", _resourceCulture);
            }
        }
        
        internal static string PartType_Pivot {
            get {
                return ResourceManager.GetString("PartType_Pivot", _resourceCulture);
            }
        }
        
        internal static string PartType_Report {
            get {
                return ResourceManager.GetString("PartType_Report", _resourceCulture);
            }
        }
        
        internal static string PartType_Selection {
            get {
                return ResourceManager.GetString("PartType_Selection", _resourceCulture);
            }
        }
        
        internal static string PartType_Tree {
            get {
                return ResourceManager.GetString("PartType_Tree", _resourceCulture);
            }
        }
        
        internal static string PivotPartFieldSubType_Average {
            get {
                return ResourceManager.GetString("PivotPartFieldSubType_Average", _resourceCulture);
            }
        }
        
        internal static string PivotPartFieldSubType_Count {
            get {
                return ResourceManager.GetString("PivotPartFieldSubType_Count", _resourceCulture);
            }
        }
        
        internal static string PivotPartFieldSubType_Maximum {
            get {
                return ResourceManager.GetString("PivotPartFieldSubType_Maximum", _resourceCulture);
            }
        }
        
        internal static string PivotPartFieldSubType_Minimum {
            get {
                return ResourceManager.GetString("PivotPartFieldSubType_Minimum", _resourceCulture);
            }
        }
        
        internal static string PivotPartFieldSubType_Sum {
            get {
                return ResourceManager.GetString("PivotPartFieldSubType_Sum", _resourceCulture);
            }
        }
        
        internal static string PivotPartFieldType_ColumnCaption {
            get {
                return ResourceManager.GetString("PivotPartFieldType_ColumnCaption", _resourceCulture);
            }
        }
        
        internal static string PivotPartFieldType_OnlyForFiltering {
            get {
                return ResourceManager.GetString("PivotPartFieldType_OnlyForFiltering", _resourceCulture);
            }
        }
        
        internal static string PivotPartFieldType_OtherFields {
            get {
                return ResourceManager.GetString("PivotPartFieldType_OtherFields", _resourceCulture);
            }
        }
        
        internal static string PivotPartFieldType_PivotValue {
            get {
                return ResourceManager.GetString("PivotPartFieldType_PivotValue", _resourceCulture);
            }
        }
        
        internal static string PivotPartFieldType_RowCaption {
            get {
                return ResourceManager.GetString("PivotPartFieldType_RowCaption", _resourceCulture);
            }
        }
        
        internal static string PleaseContactYourAdmin {
            get {
                return ResourceManager.GetString("PleaseContactYourAdmin", _resourceCulture);
            }
        }
        
        internal static string PleaseContactYourSupport {
            get {
                return ResourceManager.GetString("PleaseContactYourSupport", _resourceCulture);
            }
        }
        
        internal static string PrimaryKeyType_Constant {
            get {
                return ResourceManager.GetString("PrimaryKeyType_Constant", _resourceCulture);
            }
        }
        
        internal static string PrimaryKeyType_Foreign {
            get {
                return ResourceManager.GetString("PrimaryKeyType_Foreign", _resourceCulture);
            }
        }
        
        internal static string PrimaryKeyType_Identity {
            get {
                return ResourceManager.GetString("PrimaryKeyType_Identity", _resourceCulture);
            }
        }
        
        internal static string PrimaryKeyType_Mandant {
            get {
                return ResourceManager.GetString("PrimaryKeyType_Mandant", _resourceCulture);
            }
        }
        
        internal static string PrimaryKeyType_Reference {
            get {
                return ResourceManager.GetString("PrimaryKeyType_Reference", _resourceCulture);
            }
        }
        
        internal static string PrimaryKeyType_Table1 {
            get {
                return ResourceManager.GetString("PrimaryKeyType_Table1", _resourceCulture);
            }
        }
        
        internal static string PrimaryKeyType_Table2 {
            get {
                return ResourceManager.GetString("PrimaryKeyType_Table2", _resourceCulture);
            }
        }
        
        internal static string PrimaryKeyType_Variable {
            get {
                return ResourceManager.GetString("PrimaryKeyType_Variable", _resourceCulture);
            }
        }
        
        internal static string RecordDeleteMethod_DeleteTable1First {
            get {
                return ResourceManager.GetString("RecordDeleteMethod_DeleteTable1First", _resourceCulture);
            }
        }
        
        internal static string RecordDeleteMethod_DeleteTable1Only {
            get {
                return ResourceManager.GetString("RecordDeleteMethod_DeleteTable1Only", _resourceCulture);
            }
        }
        
        internal static string RecordDeleteMethod_DeleteTable2First {
            get {
                return ResourceManager.GetString("RecordDeleteMethod_DeleteTable2First", _resourceCulture);
            }
        }
        
        internal static string ReferenceToSelfError {
            get {
                return ResourceManager.GetString("ReferenceToSelfError", _resourceCulture);
            }
        }
        
        internal static string ReportPartSubType_PayingTransferCorrespondence {
            get {
                return ResourceManager.GetString("ReportPartSubType_PayingTransferCorrespondence", _resourceCulture);
            }
        }
        
        internal static string ReportPartSubType_RegularCorrespondence {
            get {
                return ResourceManager.GetString("ReportPartSubType_RegularCorrespondence", _resourceCulture);
            }
        }
        
        internal static string ReportPartType_CommonReport {
            get {
                return ResourceManager.GetString("ReportPartType_CommonReport", _resourceCulture);
            }
        }
        
        internal static string ReportPartType_Correspondence {
            get {
                return ResourceManager.GetString("ReportPartType_Correspondence", _resourceCulture);
            }
        }
        
        internal static string ServerBusyExceptionMessage {
            get {
                return ResourceManager.GetString("ServerBusyExceptionMessage", _resourceCulture);
            }
        }
        
        internal static string ServerExceptionMessage {
            get {
                return ResourceManager.GetString("ServerExceptionMessage", _resourceCulture);
            }
        }
        
        internal static string TotalLineFieldBehavior_Aggregate {
            get {
                return ResourceManager.GetString("TotalLineFieldBehavior_Aggregate", _resourceCulture);
            }
        }
        
        internal static string TotalLineFieldBehavior_GroupBy {
            get {
                return ResourceManager.GetString("TotalLineFieldBehavior_GroupBy", _resourceCulture);
            }
        }
        
        internal static string TotalLineFieldBehavior_None {
            get {
                return ResourceManager.GetString("TotalLineFieldBehavior_None", _resourceCulture);
            }
        }
        
        internal static string TotalLineType_AutoDetect {
            get {
                return ResourceManager.GetString("TotalLineType_AutoDetect", _resourceCulture);
            }
        }
        
        internal static string TotalLineType_Disabled {
            get {
                return ResourceManager.GetString("TotalLineType_Disabled", _resourceCulture);
            }
        }
        
        internal static string TotalLineType_ViaBusinessProcess {
            get {
                return ResourceManager.GetString("TotalLineType_ViaBusinessProcess", _resourceCulture);
            }
        }
        
        internal static string TotalLineType_ViaDataSource {
            get {
                return ResourceManager.GetString("TotalLineType_ViaDataSource", _resourceCulture);
            }
        }
        
        internal static string TrafficLightType_AfterValue {
            get {
                return ResourceManager.GetString("TrafficLightType_AfterValue", _resourceCulture);
            }
        }
        
        internal static string TrafficLightType_AsCellBackground {
            get {
                return ResourceManager.GetString("TrafficLightType_AsCellBackground", _resourceCulture);
            }
        }
        
        internal static string TrafficLightType_AsValue {
            get {
                return ResourceManager.GetString("TrafficLightType_AsValue", _resourceCulture);
            }
        }
        
        internal static string TrafficLightType_BeforeValue {
            get {
                return ResourceManager.GetString("TrafficLightType_BeforeValue", _resourceCulture);
            }
        }
        
        internal static string TrafficLightType_ColouredValue {
            get {
                return ResourceManager.GetString("TrafficLightType_ColouredValue", _resourceCulture);
            }
        }
        
        internal static string TrafficLightType_Disabled {
            get {
                return ResourceManager.GetString("TrafficLightType_Disabled", _resourceCulture);
            }
        }
        
        internal static string TrafficLightType_Unavailable {
            get {
                return ResourceManager.GetString("TrafficLightType_Unavailable", _resourceCulture);
            }
        }
        
        internal static string TrafficLightValuation_BigRed {
            get {
                return ResourceManager.GetString("TrafficLightValuation_BigRed", _resourceCulture);
            }
        }
        
        internal static string TrafficLightValuation_SmallRed {
            get {
                return ResourceManager.GetString("TrafficLightValuation_SmallRed", _resourceCulture);
            }
        }
        
        internal static string TrafficLightValuation_Sql {
            get {
                return ResourceManager.GetString("TrafficLightValuation_Sql", _resourceCulture);
            }
        }
        
        internal static string TypeNotSupportedForMultiDataEditPartFields {
            get {
                return ResourceManager.GetString("TypeNotSupportedForMultiDataEditPartFields", _resourceCulture);
            }
        }
        
        internal static string UserFriendlyExceptionMessage {
            get {
                return ResourceManager.GetString("UserFriendlyExceptionMessage", _resourceCulture);
            }
        }
        
        internal static string UserInterfaceFieldType_Child {
            get {
                return ResourceManager.GetString("UserInterfaceFieldType_Child", _resourceCulture);
            }
        }
        
        internal static string UserInterfaceFieldType_Field {
            get {
                return ResourceManager.GetString("UserInterfaceFieldType_Field", _resourceCulture);
            }
        }
        
        internal static string UserInterfaceFieldType_FixedValueFromParent {
            get {
                return ResourceManager.GetString("UserInterfaceFieldType_FixedValueFromParent", _resourceCulture);
            }
        }
        
        internal static string UserInterfaceFieldType_None {
            get {
                return ResourceManager.GetString("UserInterfaceFieldType_None", _resourceCulture);
            }
        }
        
        internal static string Visibility_Forbidden {
            get {
                return ResourceManager.GetString("Visibility_Forbidden", _resourceCulture);
            }
        }
        
        internal static string Visibility_Hidden {
            get {
                return ResourceManager.GetString("Visibility_Hidden", _resourceCulture);
            }
        }
        
        internal static string Visibility_Visible {
            get {
                return ResourceManager.GetString("Visibility_Visible", _resourceCulture);
            }
        }
        
        internal static string Warning1Button {
            get {
                return ResourceManager.GetString("Warning1Button", _resourceCulture);
            }
        }
        
        internal static string Warning2Buttons {
            get {
                return ResourceManager.GetString("Warning2Buttons", _resourceCulture);
            }
        }
        
        internal static string Warning3Buttons {
            get {
                return ResourceManager.GetString("Warning3Buttons", _resourceCulture);
            }
        }
        
        internal static string WhereClauseMustContainPlaceholder {
            get {
                return ResourceManager.GetString("WhereClauseMustContainPlaceholder", _resourceCulture);
            }
        }
        
        internal static string WidthRage_80_600 {
            get {
                return ResourceManager.GetString("WidthRage_80_600", _resourceCulture);
            }
        }
        
        internal static string WidthRage_80_760 {
            get {
                return ResourceManager.GetString("WidthRage_80_760", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Gibt die lokalisierte Zeichenfolge für die angegebene Ressourcennummer zurück.
        /// </summary>
        internal static string GetString(short resourceNumber) {
            string name = "str" + resourceNumber.ToString("#####", global::System.Globalization.CultureInfo.InvariantCulture);
            return ResourceManager.GetString(name, _resourceCulture);
        }
        
        internal static string ClientExceptionMessage_WithErrCodeFormat(object arg0) {
            return string.Format(ClientExceptionMessage_WithErrCode, arg0);
        }
        
        internal static string ClientNameResolutionFailureExceptionMessageFormat(object arg0, object arg1, object arg2) {
            return string.Format(ClientNameResolutionFailureExceptionMessage, arg0, arg1, arg2);
        }
        
        internal static string Error_DoAppendToNotAllowedFormat(object arg0) {
            return string.Format(Error_DoAppendToNotAllowed, arg0);
        }
        
        internal static string Error_FieldsHaveToBeEmptyFormat(object arg0, object arg1, object arg2) {
            return string.Format(Error_FieldsHaveToBeEmpty, arg0, arg1, arg2);
        }
        
        internal static string Error_FilterTypeDataReferenceFormat(object arg0) {
            return string.Format(Error_FilterTypeDataReference, arg0);
        }
        
        internal static string Error_FilterTypeIndexedTypeDataTypeFormat(object arg0) {
            return string.Format(Error_FilterTypeIndexedTypeDataType, arg0);
        }
        
        internal static string Error_FilterTypeMultiselectDataTypeFormat(object arg0) {
            return string.Format(Error_FilterTypeMultiselectDataType, arg0);
        }
        
        internal static string Error_FilterTypeTypeDataTypeFormat(object arg0) {
            return string.Format(Error_FilterTypeTypeDataType, arg0);
        }
        
        internal static string Error_FilterValue1FilterTypeFormat(object arg0, object arg1) {
            return string.Format(Error_FilterValue1FilterType, arg0, arg1);
        }
        
        internal static string Error_FilterValue2FilterTypeFormat(object arg0, object arg1) {
            return string.Format(Error_FilterValue2FilterType, arg0, arg1);
        }
        
        internal static string Error_FunctionalityFormat(object arg0) {
            return string.Format(Error_Functionality, arg0);
        }
        
        internal static string Error_InvalidCharValueFormat(object arg0) {
            return string.Format(Error_InvalidCharValue, arg0);
        }
        
        internal static string Error_InvalidEnumEntryFormat(object arg0, object arg1) {
            return string.Format(Error_InvalidEnumEntry, arg0, arg1);
        }
        
        internal static string Error_IsAvailableForControlCenterFormat(object arg0) {
            return string.Format(Error_IsAvailableForControlCenter, arg0);
        }
        
        internal static string Error_IsFieldCaculatedTrueFormat(object arg0) {
            return string.Format(Error_IsFieldCaculatedTrue, arg0);
        }
        
        internal static string Error_KeyNotInCollectionFormat(object arg0) {
            return string.Format(Error_KeyNotInCollection, arg0);
        }
        
        internal static string Error_LicenseOptionFlagsFormat(object arg0) {
            return string.Format(Error_LicenseOptionFlags, arg0);
        }
        
        internal static string Error_nDecimalPlacesAllowedFormat(object arg0) {
            return string.Format(Error_nDecimalPlacesAllowed, arg0);
        }
        
        internal static string Error_NotNullValidationFormat(object arg0) {
            return string.Format(Error_NotNullValidation, arg0);
        }
        
        internal static string Error_NotValidWithFormat(object arg0, object arg1) {
            return string.Format(Error_NotValidWith, arg0, arg1);
        }
        
        internal static string Error_PropertyValueCanOnlyBeXorYFormat(object arg0, object arg1, object arg2) {
            return string.Format(Error_PropertyValueCanOnlyBeXorY, arg0, arg1, arg2);
        }
        
        internal static string Error_ValidationFieldNotFoundExceptionFormat(object arg0, object arg1) {
            return string.Format(Error_ValidationFieldNotFoundException, arg0, arg1);
        }
        
        internal static string Error_ValidationFileNotFoundExceptionFormat(object arg0) {
            return string.Format(Error_ValidationFileNotFoundException, arg0);
        }
        
        internal static string Error_ValidationInvalidCharsExceptionFormat(object arg0) {
            return string.Format(Error_ValidationInvalidCharsException, arg0);
        }
        
        internal static string Error_ValidationLengthOverflowExceptionFormat(object arg0, object arg1) {
            return string.Format(Error_ValidationLengthOverflowException, arg0, arg1);
        }
        
        internal static string Error_ValidationNullExceptionFormat(object arg0) {
            return string.Format(Error_ValidationNullException, arg0);
        }
        
        internal static string Error_ValidationOutOfRangeExceptionFormat(object arg0, object arg1, object arg2) {
            return string.Format(Error_ValidationOutOfRangeException, arg0, arg1, arg2);
        }
        
        internal static string Error_ValidationRequiredCollectionEmptyExceptionFormat(object arg0) {
            return string.Format(Error_ValidationRequiredCollectionEmptyException, arg0);
        }
        
        internal static string Error_ValidationValueNegativeExceptionFormat(object arg0) {
            return string.Format(Error_ValidationValueNegativeException, arg0);
        }
        
        internal static string Error_ValidationValueZeroOrNegativeExceptionFormat(object arg0) {
            return string.Format(Error_ValidationValueZeroOrNegativeException, arg0);
        }
        
        internal static string Error_ValueCannotBeZeroFormat(object arg0) {
            return string.Format(Error_ValueCannotBeZero, arg0);
        }
        
        internal static string Error_ValueHasToBeEmptyFormat(object arg0) {
            return string.Format(Error_ValueHasToBeEmpty, arg0);
        }
        
        internal static string Error_ValueHasToBeOneFormat(object arg0) {
            return string.Format(Error_ValueHasToBeOne, arg0);
        }
        
        internal static string Error_ValueHasToBeZeroFormat(object arg0) {
            return string.Format(Error_ValueHasToBeZero, arg0);
        }
        
        internal static string Error_ValueNotEqualComparisonValueFormat(object arg0, object arg1, object arg2, object arg3) {
            return string.Format(Error_ValueNotEqualComparisonValue, arg0, arg1, arg2, arg3);
        }
        
        internal static string Error_VisibilityFormat(object arg0) {
            return string.Format(Error_Visibility, arg0);
        }
        
        internal static string Error_WrongOrMissingFileExtensionFormat(object arg0) {
            return string.Format(Error_WrongOrMissingFileExtension, arg0);
        }
        
        internal static string ErrorOnExecuteMacroFormat(object arg0, object arg1, object arg2) {
            return string.Format(ErrorOnExecuteMacro, arg0, arg1, arg2);
        }
        
        internal static string EvaluatorExceptionFormat(object arg0) {
            return string.Format(EvaluatorException, arg0);
        }
        
        internal static string FieldOrReferenceAlreadyExistsFormat(object arg0) {
            return string.Format(FieldOrReferenceAlreadyExists, arg0);
        }
        
        internal static string InvalidOperatorTypeFormat(object arg0) {
            return string.Format(InvalidOperatorType, arg0);
        }
        
        internal static string MissingPrimaryKeyField_nFormat(object arg0) {
            return string.Format(MissingPrimaryKeyField_n, arg0);
        }
        
        internal static string ReferenceToSelfErrorFormat(object arg0) {
            return string.Format(ReferenceToSelfError, arg0);
        }
        
        internal static string WhereClauseMustContainPlaceholderFormat(object arg0) {
            return string.Format(WhereClauseMustContainPlaceholder, arg0);
        }
        
        private static global::System.Globalization.CultureInfo _resourceCulture = global::System.Globalization.CultureInfo.CurrentCulture;
    }
}
