using System;
using Renlarex.Shared.RealTimeData.Common.SDataContractAttributes;

namespace Renlarex.Shared.RealTimeData.Common
{
	/// <summary>
	/// A class collecting enumerations.
	/// </summary>
	public class Enumerations
	{
		/// <summary>
		/// The default filter type.
		/// </summary>
		public const Enumerations.FilterType DefaultFilterType = Enumerations.FilterType.Contains;

		/// <summary>
		/// Alignment of the text.
		/// </summary>
		public enum Alignment
		{
			/// <summary>
			/// Left alignment of the text.
			/// </summary>
			Left = 0,

			/// <summary>
			/// Right alignment of the text.
			/// </summary>
			Right = 1,

			/// <summary>
			/// Center alignment of the text.
			/// </summary>
			Center = 2,
			// Names of another version (024).
			None = -1
		}

		/// <summary>
		/// Append to application.
		/// </summary>
		public enum AppendToApplication
		{
			/// <summary>
			/// These values are compared by number, so their numbers must stay as they are.
			/// </summary>
			Rewe = 0,

			/// <summary>
			/// A new member needs a new number; reusing 0 or 1 would make it equal an existing
			/// member.
			/// </summary>
			Wawi = 1
		}

		/// <summary>
		/// The type of calculation.
		/// </summary>
		public enum CalculationModeCategoryType
		{
			/// <summary>
			/// No sum is displayed.
			/// </summary>
			NoSum = 0,

			/// <summary>
			/// The sum is only displayed by each client.
			/// </summary>
			SumByClient = 1,

			/// <summary>
			/// The sum by partner is displayed.
			/// </summary>
			Sum = 2,
		}

		/// <summary>
		/// The fields type of a chart.
		/// </summary>
		public enum ChartFieldType
		{
			/// <summary>
			/// Not definied.
			/// </summary>
			Undefined = -1,

			/// <summary>
			/// The field is a categorie of the chart.
			/// </summary>
			Category = 0,

			/// <summary>
			/// The field is a value of the chart.
			/// </summary>
			Value = 1,

			/// <summary>
			/// The field holds the bubble size.
			/// </summary>
			BubbleSize = 2,

			/// <summary>
			/// Any other field.
			/// </summary>
			Other = 3,

			/// <summary>
			/// The field is a title column of the chart.
			/// </summary>
			TitleColumn = 4,

			/// <summary>
			/// The field is the title of the category axis.
			/// </summary>
			TitleCategoryAxis = 5,
			// Names of another version (024).
			Serie = Value,
			SerieTitle = TitleColumn,
			TrafficLightValue = 6,
			Color = 7
		}

		/// <summary>
		/// Determines how the chart part should be presented.
		/// </summary>
		public enum ChartPartPresentation
		{
			/// <summary>
			/// The chart near the list.
			/// </summary>
			ChartAndList = 0,

			/// <summary>
			/// Just display the chart.
			/// </summary>
			Chart = 1,

			/// <summary>
			/// Just display the list.
			/// </summary>
			List = 2,
		}

		/// <summary>
		/// The type of a chart.
		/// </summary>
		public enum ChartType
		{
			/// <summary>
			/// Not definied.
			/// </summary>
			Undefined = 0,

			/// <summary>
			/// A Bar chart.
			/// </summary>
			Bar = 1,

			/// <summary>
			/// A stacked bar chart.
			/// </summary>
			StackedBar = 2,

			/// <summary>
			/// A column chart.
			/// </summary>
			Column = 3,

			/// <summary>
			/// A stacked column chart.
			/// </summary>
			StackedColumn = 4,

			/// <summary>
			/// A line chart.
			/// </summary>
			Line = 5,

			/// <summary>
			/// A stacked line chart.
			/// </summary>
			StackedLine = 6,

			/// <summary>
			/// A bubble chart.
			/// </summary>
			Bubble = 7,

			/// <summary>
			/// A pie chart.
			/// </summary>
			Pie = 8,

			/// <summary>
			/// A doughnut chart.
			/// </summary>
			Doughnut = 9,
			// Names of another version (024).
			BarHorizontal = Bar,
			BarHorizontalStacked = StackedBar,
			BarVertical = Column,
			BarVerticalStacked = StackedColumn,
			Point = 10,
			Area = 11
		}

		/// <summary>
		/// The enumeration that defines how paste and cut functions are used
		/// on a Datasource.
		/// </summary>
		public enum ClipboardFunctionalityTableEnum
		{
			/// <summary>
			/// The copy only
			/// </summary>
			CopyOnly = 0,

			/// <summary>
			/// The generic
			/// </summary>
			Generic = 1,

			/// <summary>
			/// The complex
			/// </summary>
			ChangesViaRoundtrip = 2,
		}

		/// <summary>
		/// Country.
		/// </summary>
		[Flags]
		public enum Country
		{
			/// <summary>
			/// All countries.
			/// </summary>
			All = -1,

			/// <summary>
			/// No country.
			/// </summary>
			None = 0,

			/// <summary>
			/// Germany
			/// </summary>
			Germany = 1,

			/// <summary>
			/// Swizerland
			/// </summary>
			Switzerland = 2,

			/// <summary>
			/// Germany and Switzerland
			/// </summary>
			GermanySwitzerland = 3,

			/// <summary>
			/// Austria
			/// </summary>
			Austria = 4,

			/// <summary>
			/// Germany and Austria
			/// </summary>
			GermanyAustria = 5,

			/// <summary>
			/// Switzerland and Austria
			/// </summary>
			SwitzerlandAustria = 6,

			/// <summary>
			/// Germany, Switzerland and Austria
			/// </summary>
			GermanySwitzerlandAustria = 7,

			/// <summary>
			/// This is bit 5 (value 32), separate from the country bits 1, 2 and 4. It can be
			/// combined with them by bitwise OR.
			/// </summary>
			International = 32,

			/// <summary>
			/// 33 = 32 | 1, so this is International together with Germany.
			/// </summary>
			GermanyInternational = 33,

			/// <summary>
			/// 34 = 32 | 2, so this is International together with Switzerland.
			/// </summary>
			SwitzerlandInternational = 34,

			/// <summary>
			/// 35 = 32 | 1 | 2.
			/// </summary>
			GermanySwitzerlandInternational = 35,

			/// <summary>
			/// 36 = 32 | 4, so this is International together with Austria.
			/// </summary>
			AustriaInternational = 36,

			/// <summary>
			/// 37 = 32 | 1 | 4.
			/// </summary>
			GermanyAustriaInternational = 37,

			/// <summary>
			/// 38 = 32 | 2 | 4. There is no named member for 39 (32 | 7). An OR of International
			/// with GermanySwitzerlandAustria is still valid, but ToString shows it as a list of
			/// flags. All is -1, so every bit is set, including 32 and the unused bits; testing
			/// HasFlag against All only succeeds for a value that is itself All.
			/// </summary>
			SwitzerlandAustriaInternational = 38,
		}
		/// <summary>
		/// Copy-Modus
		/// </summary>
		public enum DataCopyModeEnum
		{
			/// <summary>
			/// Copy the data.
			/// </summary>
			Copy = 0,

			/// <summary>
			/// Set the data that they are empty
			/// </summary>
			SetToNull = 1,

			/// <summary>
			/// Set the data that they are 0
			/// </summary>
			SetToZero = 2,

			/// <summary>
			/// Do not copy the data.
			/// </summary>
			DoNotCopy = 3,
		}
		/// <summary>
		/// Deteremins if and how the EditMask is used
		/// </summary>
		public enum DataEditUsageEnum
		{
			/// <summary>
			/// Entry
			/// </summary>
			Erfassung = 0,

			/// <summary>
			/// Stammdaten
			/// </summary>
			Stammdaten = 10,

			/// <summary>
			/// Stammdatenservice
			/// </summary>
			StammdatenDataService = 11,
			// Names of another version (024).
			Create = Erfassung,
			InputFDF = Erfassung,
			ERPFDF = Stammdaten,
			CustomFDF = StammdatenDataService,
			View = 20
		}

		/// <summary>
		/// Data type of a business process parameter.
		/// </summary>
		public enum DataTypeBusinessProcessParameter
		{
			/// <summary>
			/// Undefined.
			/// </summary>
			Undefined = 0,

			/// <summary>
			/// Boolean.
			/// </summary>
			Boolean = 1,

			/// <summary>
			/// 32-bit Integer.
			/// </summary>
			Integer = 2,

			/// <summary>
			/// 64-bit Floating point
			/// </summary>
			Decimal = 3,

			/// <summary>
			/// Date.
			/// </summary>
			Date = 4,

			/// <summary>
			/// Date and time.
			/// </summary>
			DateTime = 6,

			/// <summary>
			/// Time.
			/// </summary>
			Time = 7,

			/// <summary>
			/// Time span.
			/// </summary>
			Duration = 8,

			/// <summary>
			/// Unicode character string.
			/// </summary>
			String = 5,

			/// <summary>
			/// Currency.
			/// </summary>
			Currency = 23,

			/// <summary>
			/// DataSourceFieldName.
			/// </summary>
			DataSourceFieldName = 25,
		}

		/// <summary>
		/// Data type of a <see cref="DataRecord">data record field</see>. 
		/// </summary>
		public enum DataTypeDataRecord
		{
			/// <summary>
			/// Undefined.
			/// </summary>
			Undefined = 0,

			/// <summary>
			/// Boolean.
			/// </summary>
			Boolean = 1,

			/// <summary>
			/// 32-bit Integer.
			/// </summary>
			Integer = 2,

			/// <summary>
			/// 64-bit Floating point
			/// </summary>
			Decimal = 3,

			/// <summary>
			/// Date.
			/// </summary>
			Date = 4,

			/// <summary>
			/// Date and time.
			/// </summary>
			DateTime = 6,

			/// <summary>
			/// Time.
			/// </summary>
			Time = 7,

			/// <summary>
			/// Time span.
			/// </summary>
			Duration = 8,

			/// <summary>
			/// Unicode character string.
			/// </summary>
			String = 5,

			/// <summary>
			/// The index to a string.
			/// </summary>
			IndexedString = 15,

			/// <summary>
			/// Binary Large Object.
			/// </summary>
			IndexedImage = 16,

			/// <summary>
			/// Currency.
			/// </summary>
			Currency = 23,

			/// <summary>
			/// DataClassKey.
			/// </summary>
			DataClassKey = 100,

			/// <summary>
			/// DataClassMatchCode.
			/// </summary>
			DataClassMatchCode = 101,

			/// <summary>
			/// DataClassKeyExtension.
			/// </summary>
			DataClassKeyExtension = 110,

			/// <summary>
			/// DataClassKeyExtensionMatchcode.
			/// </summary>
			DataClassKeyExtensionMatchcode = 111,

			/// <summary>
			/// DataClassKeyAsPrimaryKey.
			/// </summary>
			DataClassKeyAsPrimaryKey = 105,

			/// <summary>
			/// PostalCodeCountry.
			/// </summary>
			PostalCodeCountry = 200,

			/// <summary>
			/// PostalCodeNumber.
			/// </summary>
			PostalCodeNumber = 201,

			/// <summary>
			/// PostalCodeCity.
			/// </summary>
			PostalCodeCity = 202,

			/// <summary>
			/// StringList.
			/// </summary>
			StringList = 900,

			// The types below are named by ValidationHelper, which comes from a version with a
			// longer type list; their numbers are chosen here, none of them is produced by this
			// version's metadata.
			Any = -1,
			Guid = 9,
			Text = 10,
			LongText = 11,
			Html = 12,
			Xml = 13,
			Serial = 14,
			Filename = 17,
			Code = 18,
			MacroString = 19,
			// Names of another version (024); the new kinds take the numbers DataTypeExtended gives them.
			Bool = Boolean,
			Int = Integer,
			Int16 = Integer,
			Int32 = Integer,
			Int64 = Integer,
			Integer32 = Integer,
			Integer64 = Integer,
			Byte = Integer,
			Number10 = Integer,
			Double = Decimal,
			Double64 = Decimal,
			Float = Decimal,
			Real = Decimal,
			Number = Decimal,
			CHAR = String,
			Char20 = String,
			Char60 = String,
			ShortText = String,
			AltText = String,
			Memo = LongText,
			DatePicker = Date,
			DayTime = Time,
			WeekTime = Time,
			TimeSpan = Duration,
			Indexed = IndexedString,
			IndexedText = IndexedString,
			IndexedInfoType = IndexedString,
			List = IndexedString,
			ListBoxStatic = IndexedString,
			IndexedImageString = IndexedImage,
			ImageStrip = IndexedImage,
			DataClass = DataClassKey,
			DataClassSegment = DataClassKey,
			DataClassDataField = DataClassKey,
			Class_ = DataClassKey,
			Class_Key2 = DataClassKeyExtension,
			DataClassDataFieldMatchcode = DataClassMatchCode,
			Unknown = Undefined,
			Enum = 20,
			Binary = 30,
			Binary2 = Binary,
			BinaryBuffer = Binary,
			Blob = Binary,
			ShortBlob = Binary,
			Image = 33,
			Multilist = 45,
			Language = 46,
			DataRecord = 47,
			DataReference = 56,
			PlaceHolder = 57,
			PrimaryKey = 58,
			RowTimeStamp = 59,
			Special = 61,
			Vektor = 62,
			UdcAdmissionSelection = 63,
			UdcDischargeSelection = 64,
			TB = 65
		}

		/// <summary>
		/// Extended data type of a <see cref="DataRecord">data record field</see>.
		/// </summary>
		public enum DataTypeExtended
		{
			/// <summary>
			/// Undefined.
			/// </summary>
			Undefined = 0,

			/// <summary>
			/// Boolean.
			/// </summary>
			Boolean = 1,

			/// <summary>
			/// 32-bit Integer.
			/// </summary>
			Integer = 2,

			/// <summary>
			/// 64-bit Floating point.
			/// </summary>
			Decimal = 3,

			/// <summary>
			/// Date.
			/// </summary>
			Date = 4,

			/// <summary>
			/// Unicode character string.
			/// </summary>
			String = 5,

			/// <summary>
			/// Date and time.
			/// </summary>
			DateTime = 6,

			/// <summary>
			/// Time.
			/// </summary>
			Time = 7,

			/// <summary>
			/// Time span.
			/// </summary>
			Duration = 8,

			/// <summary>
			/// The index to a string.
			/// </summary>
			IndexedString = 15,

			/// <summary>
			/// Binary Large Object.
			/// </summary>
			IndexedImage = 16,

			/// <summary>
			/// Currency.
			/// </summary>
			Currency = 23,

			/// <summary>
			/// Key of a data class.
			/// </summary>
			DataClassKey = 100,

			/// <summary>
			/// StringList.
			/// </summary>
			StringList = 900,

			// Names of another version (024, 026).
			None = Undefined,
			Text = 17,
			Oid = 18,
			GridLabel = 19,
			Enumeration = 20,
			MoneyCH = 24,
			Bool = Boolean,
			Boolean_Boolean = Boolean,
			DataTypeBoolean = Boolean,
			CheckBox = Boolean,
			Flag_Binary = Binary,
			Int = Integer,
			Int16 = Integer,
			Int32 = Integer,
			TinyInt = Integer,
			Byte = Integer,
			DataTypeInt = Integer,
			Number_Integer = Integer,
			Double = Decimal,
			Float = Decimal,
			Single = Decimal,
			Number = Decimal,
			Numeric = Decimal,
			Number_Float = Decimal,
			DataTypeDouble = Decimal,
			Datum = Date,
			PureDate = Date,
			DataTypeDate = Date,
			File_Simple = Date,
			DataTypeDateTime = DateTime,
			Time_Simple = Time,
			String_String = String,
			DataTypeText = String,
			MultiString = StringList,
			Memo = Text,
			Currency_Currency = Currency,
			Enum = Enumeration,
			DataTypeEnumeration = Enumeration,
			ComboBox = Enumeration,
			DataTypeSelection = Enumeration,
			IndexedText = IndexedString,
			List = IndexedString,
			IndexedImageString = IndexedImage,
			ImageData = IndexedImage,
			Unknown = Undefined,
			Null_Null = Undefined,
			X = Undefined,
			Html = 12,
			Binary = 30,
			Binary_Binary = Binary,
			Image = 33,
			Pictures = Image,
			Color = 34,
			DataTypeColor = Color,
			Shape = 35,
			DataTypeShape = Shape,
			Percentage = 36,
			Percentage_Number = Percentage,
			PercentOrValue = 37,
			CalculatedString = 38,
			CalculatedInteger = 39,
			CalculatedFloat = 40,
			CalculatedCurrency = 41,
			CalculatedDateTime = 42,
			EnumExtended = 43,
			Multilingual = 44,
			Multilist = 45,
			Language = 46,
			DataRecord = 47,
			Relation = 48,
			Dimension = 49,
			DimensionMember = 50,
			ConnectionId = 51,
			Group = 52,
			Exception = 53,
			UnitScaling = 54,
			Zip = 201
		}
		/// <summary>
		/// Simple data type of a <see cref="DataRecord">data record field</see>.
		/// ONLY used for grouping!
		/// </summary>
		public enum DataTypeSimple
		{
			/// <summary>
			/// Undefined.
			/// </summary>
			Undefined = 0,

			/// <summary>
			/// Boolean.
			/// </summary>
			Boolean = 1,

			/// <summary>
			/// 32-bit Integer.
			/// </summary>
			Integer = 2,

			/// <summary>
			/// 64-bit Floating point.
			/// </summary>
			Decimal = 3,

			/// <summary>
			/// Date.
			/// </summary>
			Date = 4,

			/// <summary>
			/// Unicode character string.
			/// </summary>
			String = 5,

			/// <summary>
			/// Date and time.
			/// </summary>
			DateTime = 6,

			/// <summary>
			/// Time.
			/// </summary>
			Time = 7,

			/// <summary>
			/// Time span.
			/// </summary>
			Duration = 8,
			// Names of another version (024).
			Record = 9
		}

		/// <summary>
		/// The type of a <see cref="Deployment" />.
		/// </summary>
		public enum DeploymentActionType
		{
			/// <summary>
			/// Nothing
			/// </summary>
			None = 0,

			/// <summary>
			/// GAC
			/// </summary>
			GAC = 1,

			/// <summary>
			/// Start an exe
			/// </summary>
			StartExe = 2,
		}

		/// <summary>
		/// The type of a <see cref="Deployment" />.
		/// </summary>
		public enum DeploymentTargetType
		{
			/// <summary>
			/// Client
			/// </summary>
			Client = 0,

			/// <summary>
			/// Server
			/// </summary>
			Server = 1,

			/// <summary>
			/// Client and server
			/// </summary>
			ClientAndServer = 2,
		}

		/// <summary>
		/// The method how to delete the record.
		/// Either use the one of the data source, a generic delete or special procedure.
		/// </summary>
		public enum DoRecordDeleteMethod
		{
			/// <summary>
			/// The method of the datasource has to be used.
			/// </summary>
			Trigger = 0,

			/// <summary>
			/// Delete generic.
			/// </summary>
			Generic = 1,

			/// <summary>
			/// The delete is performed in specific code.
			/// </summary>
			Code = 2,
		}

		/// <summary>
		/// The type of a data field.
		/// </summary>
		public enum FieldUsage
		{
			/// <summary>
			/// The fields belongs to no key.
			/// </summary>
			None = 0,

			/// <summary>
			/// The field belongs to a foreign key.
			/// </summary>
			ForeignKey = 1,

			/// <summary>
			/// The field belongs to the primary key.
			/// </summary>
			PrimaryKey = 2,

			/// <summary>
			/// The field is a range field and belongs to no key.
			/// </summary>
			Range = 3,

			/// <summary>
			/// The field is a partial match and belongs to no key.
			/// </summary>
			Partial = 4,
			// Names of another version (024).
			Llkey = PrimaryKey,
			Editor = 10,
			Write = Editor,
			BoldEditor = 11,
			Readonly = 12,
			Selection = 13,
			AdHocFilter = 14,
			PermanentFilter = 15,
			FilterSettings = 16,
			ExtensionName = 17
		}

		/// <summary>
		/// The widths of a field.
		/// </summary>
		public enum FieldWidth
		{
			/// <summary>
			/// Medium size.
			/// </summary>
			Medium = 0,

			/// <summary>
			/// Small size.
			/// </summary>
			Small = 1,

			/// <summary>
			/// Large size.
			/// </summary>
			Large = 2,
		}

		/// <summary>
		/// Filtervariants for the adhoc filter in the list part.
		/// </summary>
		public enum FilterType
		{
			/// <summary>
			/// Only multiselect is possible.
			/// </summary>
			Unavailable = -1,

			/// <summary>
			/// The filter is disabled.
			/// </summary>
			Disabled = 0,

			/// <summary>
			/// Equal.
			/// </summary>
			Equal = 1,

			/// <summary>
			/// Unequal.
			/// </summary>
			Unequal = 2,

			/// <summary>
			/// Greater.
			/// </summary>
			Greater = 3,

			/// <summary>
			/// Greater or Equal.
			/// </summary>
			GreaterOrEqual = 4,

			/// <summary>
			/// Less.
			/// </summary>
			Less = 5,

			/// <summary>
			/// Less or Equal.
			/// </summary>
			LessOrEqual = 6,

			/// <summary>
			/// Begins with.
			/// </summary>
			BeginsWith = 7,

			/// <summary>
			/// Between.
			/// </summary>
			Between = 8,

			/// <summary>
			/// Calculation.
			/// </summary>
			Calculation = 9,

			/// <summary>
			/// Multiselect.
			/// </summary>
			Multiselect = 10,

			/// <summary>
			/// Contains.
			/// </summary>
			Contains = 11,

			/// <summary>
			/// Is empty.
			/// </summary>
			IsEmpty = 12,

			/// <summary>
			/// Is not empty.
			/// </summary>
			IsNotEmpty = 13,

			/// <summary>
			/// Contains not.
			/// </summary>
			ContainsNot = 14,

			/// <summary>
			/// Ends with.
			/// </summary>
			EndsWith = 15,

			/// <summary>
			/// Like.
			/// </summary>
			Like = 16,

			/// <summary>
			/// Not like.
			/// </summary>
			NotLike = 17,
			// Names of another version (024).
			None = Disabled,
			NoFilter = Disabled,
			NotActive = Disabled,
			StandardDataDefault = Disabled,
			Undefined = Unavailable,
			Unknown = Unavailable,
			NotFilterable = Unavailable,
			Eq = Equal,
			EqualsOrNull = Equal,
			DefaultDoesEqual = Equal,
			NotEquals = Unequal,
			WithoutClipper = Unequal,
			GreaterThan = Greater,
			GreaterOrEqualThan = GreaterOrEqual,
			EqualOrGreater = GreaterOrEqual,
			SmallerThan = Less,
			Lower = Less,
			SmallerOrEqualThan = LessOrEqual,
			LowerOrEqual = LessOrEqual,
			EqualOrLess = LessOrEqual,
			StringBegins = BeginsWith,
			LikeStartsWith = BeginsWith,
			DefaultStartsWith = BeginsWith,
			IndexedString = BeginsWith,
			StringEndsWith = EndsWith,
			LikeEndsWith = EndsWith,
			IndexedFootString = EndsWith,
			IsBetween = Between,
			DefaultBetween = Between,
			LikeBetween = Between,
			Interval = Between,
			Calculate = Calculation,
			CalcProofing = Calculation,
			CalculationPlacedOnRangeTo = Calculation,
			FilterMultiSelect = Multiselect,
			MultivalueFilter = Multiselect,
			In = Multiselect,
			IsInList = Multiselect,
			ReferenceList = Multiselect,
			DateList = Multiselect,
			Beinhaltet = Contains,
			StringWith = Contains,
			StringWithout = ContainsNot,
			WithoutText = IsEmpty,
			IsNull = IsEmpty,
			ItemChecked = IsEmpty,
			WithText = IsNotEmpty,
			IsNotNull = IsNotEmpty,
			ItemUnchecked = IsNotEmpty,
			IsLike = Like,
			IsNotLike = NotLike,
			ReferenceListGroupFalseReverse = 18,
			ReferenceListGroupTrueReverse = 19,
			ContainsMatchStart = 20,
			ContainsMatchEnd = 21
		}

		/// <summary>
		/// Format of the field.
		/// Used for rich-text or HTML in string fields
		/// </summary>
		public enum FormattedTextEnum
		{
			/// <summary>
			/// No format, just a plain text field
			/// </summary>
			No = 0,

			/// <summary>
			/// RichText format, EDIT-ONLY - not for display!
			/// </summary>
			RTF = 1,

			/// <summary>
			/// HTML format, display-only - no editing!
			/// </summary>
			HTML = 2,
			// Names of another version (024).
			PlainText = No,
			ContentRtf = RTF,
			ContentHtml = HTML
		}

		/// <summary>
		/// The behavior of a function.
		/// </summary>
		public enum FunctionBehavior
		{
			/// <summary>
			/// The function acts regularly.
			/// </summary>
			Regular = 0,

			/// <summary>
			/// The function is a default function.
			/// A default function is executed after every list refresh.
			/// </summary>
			Default = 1,

			/// <summary>
			/// The function is a cascaded function.
			/// </summary>
			Cascaded = 2,

			/// <summary>
			/// The function is a dynamic function.
			/// </summary>
			Dynamic = 3,
			// Names of another version (024).
			Normal = Regular,
			Neutral = Regular,
			None = Regular,
			Null = Regular,
			Application = Default,
			Container = Cascaded,
			ProgressDropDown = Cascaded,
			FourEyes = 4,
			Bookmark = 5,
			DataReference = 6,
			OtherButtons = 7,
			Link = 8
		}

		/// <summary>
		/// Defines the action which is triggered by the function.
		/// </summary>
		public enum FunctionCallType
		{
			/// <summary>
			/// VBA call.
			/// </summary>
			Vba = 0,

			/// <summary>
			/// Internet connection.
			/// </summary>
			Internet = 1,

			/// <summary>
			/// Drilldown.
			/// </summary>
			Drilldown = 2,

			/// <summary>
			/// InPlace-Drilldown.
			/// </summary>
			InPlaceDrilldown = 3,

			/// <summary>
			/// Drag.
			/// </summary>
			Drag = 4,

			/// <summary>
			/// Drop.
			/// </summary>
			Drop = 5,

			/// <summary>
			/// New.
			/// </summary>
			New = 6,

			/// <summary>
			/// Edit.
			/// </summary>
			Edit = 7,

			/// <summary>
			/// Delete.
			/// </summary>
			Delete = 8,

			/// <summary>
			/// Copy.
			/// </summary>
			Copy = 9,

			/// <summary>
			/// ShowPart.
			/// </summary>
			ShowPart = 11,

			/// <summary>
			/// Save.
			/// </summary>
			Save = 13,

			/// <summary>
			/// DataServiceExecute.
			/// </summary>
			DataServiceExecute = 15,

			/// <summary>
			/// AppServiceExecute.
			/// </summary>
			AppServiceExecute = 16,

			/// <summary>
			/// ExecuteMacro.
			/// </summary>
			ExecuteMacro = 17,

			/// <summary>
			/// DiscardChanges.
			/// </summary>
			DiscardChanges = 18,

			/// <summary>
			/// AppLibraryExecute.
			/// </summary>
			AppLibraryExecute = 19,
			// Names of another version (024).
			eVba = Vba,
			Application = Vba,
			ApplicationCustom = Vba,
			Hyperlink = Internet,
			MainLink = Internet,
			DragDrop = Drag,
			NewDataSet = New,
			SaveEntity = Save,
			DeleteEntity = Delete,
			MacroCommand = ExecuteMacro,
			ApplicationMacroSimple = ExecuteMacro,
			Script = ExecuteMacro,
			ServiceExecute = DataServiceExecute,
			ExecuteScript = DataServiceExecute,
			AppService = AppServiceExecute,
			CloseOrSave = 20,
			SaveFieldAssignments = 21,
			Custom = 22,
			ExtensionMethodCall = 23,
			StaticMethodCall = 24
		}

		/// <summary>
		/// The shortcuts for the functions.
		/// </summary>
		public enum FunctionShortcut
		{
			/// <summary>
			/// Without shortcut.
			/// </summary>
			None = 0,

			/// <summary>
			/// UNDERLINE
			/// </summary>
			CtrlB = 0 + 2048 - 3,

			/// <summary>
			/// DELETE
			/// </summary>
			CtrlD = 0 + 2048 - 1,

			/// <summary>
			/// EDIT
			/// </summary>
			CtrlE = 0 + 2048,

			/// <summary>
			/// SEARCH
			/// </summary>
			CtrlF = 1 + 2048,

			/// <summary>
			/// COPY
			/// </summary>
			CtrlG = 2 + 2048,

			/// <summary>
			/// DRILLDOWN
			/// </summary>
			CtrlH = 3 + 2048,

			/// <summary>
			/// ITALIC
			/// </summary>
			CtrlI = 4 + 2048,

			/// <summary>
			/// NEW
			/// </summary>
			CtrlJ = 5 + 2048,

			/// <summary>
			/// REVERT
			/// </summary>
			CtrlK = 6 + 2048,

			/// <summary>
			/// LOAD
			/// </summary>
			CtrlL = 7 + 2048,

			/// <summary>
			/// DRAG
			/// </summary>
			CtrlM = 8 + 2048,

			/// <summary>
			/// DROP
			/// </summary>
			CtrlN = 9 + 2048,

			/// <summary>
			/// OPENURL
			/// </summary>
			CtrlO = 10 + 2048,

			/// <summary>
			/// PRINT
			/// </summary>
			CtrlP = 11 + 2048,

			/// <summary>
			/// CLOSE
			/// </summary>
			CtrlQ = 12 + 2048,

			/// <summary>
			/// PRINT
			/// </summary>
			CtrlR = 13 + 2048,

			/// <summary>
			/// SAVE
			/// </summary>
			CtrlS = 14 + 2048,

			/// <summary>
			/// BOLD
			/// </summary>
			CtrlT = 15 + 2048,

			/// <summary>
			/// PASTE
			/// </summary>
			CtrlU = 16 + 2048,

			/// <summary>
			/// UNDO
			/// </summary>
			CtrlW = 18 + 2048,

			/// <summary>
			/// UNDELETE
			/// </summary>
			CtrlY = 20 + 2048,

			/// <summary>
			/// AUTOFILTER
			/// </summary>
			CtrlShiftA = 6044,

			/// <summary>
			/// BOLD
			/// </summary>
			CtrlShiftB = 6045,

			/// <summary>
			/// COPY
			/// </summary>
			CtrlShiftC = 6046,

			/// <summary>
			/// DELETE
			/// </summary>
			CtrlShiftD = 6047,

			/// <summary>
			/// EDIT
			/// </summary>
			CtrlShiftE = 6048,

			/// <summary>
			/// SEARCH
			/// </summary>
			CtrlShiftF = 6049,

			/// <summary>
			/// HELP
			/// </summary>
			CtrlShiftG = 6050,

			/// <summary>
			/// DRILLDOWN
			/// </summary>
			CtrlShiftH = 6051,

			/// <summary>
			/// ITALIC
			/// </summary>
			CtrlShiftI = 6052,

			/// <summary>
			/// NEW
			/// </summary>
			CtrlShiftJ = 6053,

			/// <summary>
			/// REVERT
			/// </summary>
			CtrlShiftK = 6054,

			/// <summary>
			/// LOAD
			/// </summary>
			CtrlShiftL = 6055,

			/// <summary>
			/// DRAG
			/// </summary>
			CtrlShiftM = 6056,

			/// <summary>
			/// DROP
			/// </summary>
			CtrlShiftN = 6057,

			/// <summary>
			/// OPENURL
			/// </summary>
			CtrlShiftO = 6058,

			/// <summary>
			/// PRINT
			/// </summary>
			CtrlShiftP = 6059,

			/// <summary>
			/// CLOSE
			/// </summary>
			CtrlShiftQ = 6060,

			/// <summary>
			/// PRINT
			/// </summary>
			CtrlShiftR = 6061,

			/// <summary>
			/// SAVE
			/// </summary>
			CtrlShiftS = 6062,

			/// <summary>
			/// BOLD
			/// </summary>
			CtrlShiftT = 6063,

			/// <summary>
			/// PASTE
			/// </summary>
			CtrlShiftU = 6064,

			/// <summary>
			/// VALIDATE
			/// </summary>
			CtrlShiftV = 6065,

			/// <summary>
			/// UNDO
			/// </summary>
			CtrlShiftW = 6066,

			/// <summary>
			/// EXPORT
			/// </summary>
			CtrlShiftX = 6067,

			/// <summary>
			/// UNDELETE
			/// </summary>
			CtrlShiftY = 6068,

			/// <summary>
			/// RELOAD
			/// </summary>
			CtrlShiftZ = 6069,

			/// <summary>
			/// INSERT
			/// </summary>
			Insert = 30 + 1,

			/// <summary>
			/// DELETE
			/// </summary>
			Delete = 30 + 2,
			// Names of another version (024).
			DEFAULT = None
		}

		/// <summary>
		/// The functionality of a browser.
		/// </summary>
		public enum Functionality
		{
			/// <summary>
			/// Just display.
			/// </summary>
			None = 0,

			/// <summary>
			/// The field is a phone number.
			/// </summary>
			TelefonNumber = 1,

			/// <summary>
			/// The field is a email adress.
			/// </summary>
			EMailAdress = 2,

			/// <summary>
			/// The field is a hyperlink.
			/// </summary>
			Hyperlink = 3,
		}

		/// <summary>
		/// The performance type.
		/// </summary>
		public enum HighResourcesType
		{
			/// <summary>
			/// There is no performance needed.
			/// </summary>
			No = 0,

			/// <summary>
			/// A high performance is needed.
			/// </summary>
			Yes = 1,

			/// <summary>
			/// The performance is variable.
			/// </summary>
			Variable = 2
		}
		/// <summary>
		/// A simple or complex key, depending on the relation and its type (foreign, primary)
		/// </summary>
		public enum Key2DataType
		{
			/// <summary>
			/// Undefined.
			/// </summary>
			Undefined = 0,

			/// <summary>
			/// 32-bit Integer.
			/// </summary>
			Integer = 2,

			/// <summary>
			/// Unicode character string.
			/// </summary>
			String = 5,
			// Names of another version (024).
			None = Undefined
		}
		/// <summary>
		/// A simple key of a relation (primary or foreign).
		/// </summary>
		public enum KeyDataType
		{
			/// <summary>
			/// Not set; validation reports it as missing.
			/// </summary>
			Undefined = 0,

			/// <summary>
			/// 32-bit Integer.
			/// </summary>
			Integer = 2,

			/// <summary>
			/// Unicode character string.
			/// </summary>
			String = 5,

			/// <summary>
			/// TAN.
			/// </summary>
			TAN = 200,
			// Names of another version (024).
			Numeric = Integer,
			TB = 201,
			NewEntry = 202
		}

		/// <summary>
		/// The type of a link part link.
		/// </summary>
		public enum LinkPartLinkUsageType
		{
			/// <summary>
			/// Editing.
			/// </summary>
			Edit = 0,

			/// <summary>
			/// Report.
			/// </summary>
			Report = 1,

			/// <summary>
			/// Processing.
			/// </summary>
			Processing = 2,

			/// <summary>
			/// Internet.
			/// </summary>
			Internet = 3,
			// Names of another version (024).
			Admin = Processing,
			MANAGEMENTCENTER = 4
		}

		/// <summary>
		/// The presentation type of a link part.
		/// </summary>
		public enum LinkPartPresentation
		{
			/// <summary>
			/// List.
			/// </summary>
			List = 0,

			/// <summary>
			/// Buttons.
			/// </summary>
			Buttons = 1,

			/// <summary>
			/// Symbols.
			/// </summary>
			Symbols = 2,
			// Names of another version (024).
			Liste = List,
			Button = Buttons,
			Symbol = Symbols
		}

		/// <summary>
		/// Determines whether and how the list is editable.
		/// </summary>
		public enum ListPartEditMode
		{
			/// <summary>
			/// The list part is not editable.
			/// </summary>
			None = 0,

			/// <summary>
			/// The list part is editable with a detail form.
			/// </summary>
			WithDetails = 1,

			/// <summary>
			/// The list part is editable via the grid.
			/// </summary>
			WithoutDetails = 2,
			// Names of another version (024).
			ReadOnly = None,
			EditDialogAtTopLevel = WithDetails,
			LightWeight = WithoutDetails
		}

		/// <summary>
		/// The method how the list should be read.
		/// </summary>
		public enum ListPartReadMode
		{
			/// <summary>
			/// No data will be read.
			/// </summary>
			None = 0,

			/// <summary>
			/// All data will be loaded lazy on the client.
			/// </summary>
			ClientSide = 1,

			/// <summary>
			/// Data will be loaded via the look ahead buffer.
			/// </summary>
			ServerSide = 2,
			// Names of another version (024).
			NotSet = None,
			Clientmode = ClientSide,
			Servermode = ServerSide,
			Auswahl = ClientSide,
			Auskunft = ServerSide
		}

		/// <summary>
		/// Functionality of commands.
		/// </summary>
		public enum MacroCommand
		{
			/// <summary>
			/// No command.
			/// </summary>
			None = 0,

			/// <summary>
			/// Set field.
			/// </summary>
			SetFieldValue = 1,

			/// <summary>
			/// Set field enabled.
			/// </summary>
			SetFieldEnabled = 2,

			/// <summary>
			/// Set field visible.
			/// </summary>
			SetFieldVisible = 3,

			/// <summary>
			/// Set variable.
			/// </summary>
			SetVariable = 4,

			/// <summary>
			/// Set field read only.
			/// </summary>
			SetFieldReadOnly = 6,

			/// <summary>
			/// Set field empty.
			/// </summary>
			SetFieldEmpty = 7,

			/// <summary>
			/// Highlights a context menu entry.
			/// </summary>
			HighlightContextMenuButton = 41,

			/// <summary>
			/// SetAdhocFilterSearch
			/// </summary>
			SetAdhocFilterSearch = 51,

			/// <summary>
			/// Call context menu.
			/// </summary>
			CallContextMenu = 52,

			/// <summary>
			/// Search data record.
			/// </summary>
			SearchDataRecord = 53,

			/// <summary>
			/// Save data record.
			/// </summary>
			SaveDataRecord = 54,

			/// <summary>
			/// Load data record.
			/// </summary>
			LoadDataRecord = 55,

			/// <summary>
			/// Refresh list part.
			/// </summary>
			RefreshList = 60,

			/// <summary>
			/// Refresh reference data.
			/// </summary>
			RefreshDataReference = 61,

			/// <summary>
			/// AddRecentListEntry
			/// </summary>
			AddRecentListEntry = 70,

			/// <summary>
			/// Call DLL.
			/// </summary>
			CallDLL = 101,

			/// <summary>
			/// Open selection dialog.
			/// </summary>
			OpenSelectionDialog = 102,

			/// <summary>
			/// Open report.
			/// </summary>
			OpenReport = 120,

			/// <summary>
			/// If.
			/// </summary>
			If = 201,

			/// <summary>
			/// ElseIf.
			/// </summary>
			ElseIf = 202,

			/// <summary>
			/// Else.
			/// </summary>
			Else = 203,

			/// <summary>
			/// EndIf.
			/// </summary>
			EndIf = 204,

			/// <summary>
			/// Error.
			/// </summary>
			Error = 205,

			/// <summary>
			/// Stop macro.
			/// </summary>
			StopMacro = 206,

			/// <summary>
			/// Cancel.
			/// </summary>
			Cancel = 207,

			/// <summary>
			/// Foreach.
			/// </summary>
			Foreach = 211,

			/// <summary>
			/// EndForeach.
			/// </summary>
			EndForeach = 212,

			/// <summary>
			/// Message field.
			/// </summary>
			MessageField = 301,

			/// <summary>
			/// Protocol event.
			/// </summary>
			ProtocolEvent = 302,

			/// <summary>
			/// ErrorToMessageList
			/// </summary>
			ErrorToMessageList = 303,

			/// <summary>
			/// InfoToMessageList
			/// </summary>
			InfoToMessageList = 304,

			/// <summary>
			/// Comment.
			/// </summary>
			Comment = 401,

			/// <summary>
			/// InsertText.
			/// </summary>
			InsertText = 501,

			/// <summary>
			/// Call VBA.
			/// </summary>
			VBACall = 9999,
		}

		/// <summary>
		/// The type of a master detail part.
		/// </summary>
		public enum MasterDetailType
		{
			/// <summary>
			/// Undefined.
			/// </summary>
			Undefined = 0,

			/// <summary>
			/// Master.
			/// </summary>
			Master = 1,

			/// <summary>
			/// Detail.
			/// </summary>
			Detail = 2,

			/// <summary>
			/// MasterDetail.
			/// </summary>
			MasterDetail = 3,

			/// <summary>
			/// Extension.
			/// </summary>
			Extension = 4,
			// Names of another version (024).
			Standard = MasterDetail,
			MasterMultiDetail = 5,
			MasterDetailComplex = 6
		}

		/// <summary>
		/// The type of an item.
		/// </summary>
		public enum MenuAppendToType
		{
			/// <summary>
			/// Root.
			/// </summary>
			Root = 0,

			/// <summary>
			/// Metadata.
			/// </summary>
			MetadataNode = 1,

			/// <summary>
			/// Access.
			/// </summary>
			AccessNode = 2,
		}

		/// <summary>
		/// The item type.
		/// </summary>
		public enum MenuItemType
		{
			/// <summary>
			/// A regular node.
			/// </summary>
			Node = 0,

			/// <summary>
			/// Excecute VBA macro.
			/// </summary>
			VbaCall = 1,

			/// <summary>
			/// A part should e opened.
			/// </summary>
			Part = 2,

			/// <summary>
			/// Report
			/// </summary>
			Report = 3,

			/// <summary>
			/// Pivot
			/// </summary>
			Pivot = 4,
		}
		/// <summary>
		/// The category of an item.
		/// </summary>
		public enum MenutreeItemCategory
		{
			/// <summary>
			/// Undefinied.
			/// </summary>
			Undefined = 0,

			/// <summary>
			/// Folder.
			/// </summary>
			Folder = 1,

			/// <summary>
			/// Edit.
			/// </summary>
			Edit = 3,

			/// <summary>
			/// Report.
			/// </summary>
			Report = 4,

			/// <summary>
			/// Work.
			/// </summary>
			Work = 5,

			/// <summary>
			/// Works.
			/// </summary>
			Works = 6
		}
		/// <summary>
		/// The type of a message.
		/// </summary>
		public enum MessageType
		{
			/// <summary>
			/// Undefined.
			/// </summary>
			Undefined = 0,

			/// <summary>
			/// Error.
			/// </summary>
			Error = 11,

			/// <summary>
			/// Warning 1 button.
			/// </summary>
			Warning1Button = 21,

			/// <summary>
			/// Warning 2 buttons.
			/// </summary>
			Warning2Buttons = 22,

			/// <summary>
			/// Warning 3 buttons.
			/// </summary>
			Warning3Buttons = 23,

			/// <summary>
			/// Information.
			/// </summary>
			Information = 31,

			/// <summary>
			/// Confirmation 2 buttons.
			/// </summary>
			Confirmation2Buttons = 42,

			/// <summary>
			/// Confirmation 3 buttons.
			/// </summary>
			Confirmation3Buttons = 43,
			// Names of another version (024).
			ErrorMessage = Error,
			Error_Ok = Error,
			Fehler = Error,
			PopupError = Error,
			ErrorEventLogModal = Error,
			ErrorEventLogModalYes = Error,
			Warning = Warning1Button,
			Question = Confirmation2Buttons,
			Frage = Confirmation2Buttons,
			InfoEventLogModalYesNo = Confirmation2Buttons,
			QuestionYesNo = Confirmation3Buttons,
			JaNeinStop = Confirmation3Buttons,
			UserHelp = 51,
			UserHelpYesNo = 52
		}

		/// <summary>
		/// The type of a <see cref="MultiDataEditPart" />.
		/// </summary>
		public enum MultiDataEditTemplateType
		{
			/// <summary>
			/// Specific data edit template. There is only one edit section. 
			/// </summary>
			Unspecific = 0,

			/// <summary>
			/// There are several sections per group which are arranged in a grid beside each other.
			/// </summary>
			GroupHeader = 1,

			/// <summary>
			/// The last section of a group, which usually contains some sums. 
			/// </summary>
			GroupFooter = 2,
			// Names of another version (024).
			Header = GroupHeader,
			Footer = GroupFooter
		}

		/// <summary>
		/// The order direction of a <see cref="OrderDefinition">order definition</see>.
		/// </summary>
		public enum OrderDirectionType
		{
			/// <summary>
			/// Undefined direction
			/// </summary>
			Undefined = 0,

			/// <summary>
			/// SQL: ORDER BY asc.
			/// </summary>
			Ascending = 1,

			/// <summary>
			/// SQL: ORDER BY desc.
			/// </summary>
			Descending = 2
		}

		/// <summary>
		/// Kind of a traffic light parameter (named by the traffic light dialog of another version, 024).
		/// </summary>
		public enum ParameterType
		{
			/// <summary>
			/// The parameter is a constant value.
			/// </summary>
			Constant = 0
		}

		/// <summary>
		/// The partType of the part.
		/// </summary>
		[SDataEnum]
		public enum PartType
		{
			/// <summary>
			/// Undefined.
			/// </summary>
			Undefined = 0,

			/// <summary>
			/// List.
			/// </summary>
			List = 1,

			/// <summary>
			/// Chart.
			/// </summary>
			Chart = 2,

			/// <summary>
			/// Browser.
			/// </summary>
			Browser = 3,

			/// <summary>
			/// Link.
			/// </summary>
			Link = 4,

			/// <summary>
			/// MasterDetail.
			/// </summary>
			MasterDetail = 5,

			/// <summary>
			/// DataEdit.
			/// </summary>
			DataEdit = 6,

			/// <summary>
			/// DataInfo.
			/// </summary>
			DataInfo = 7,

			/// <summary>
			/// DataSearch.
			/// </summary>
			DataSearch = 8,

			/// <summary>
			/// Tree.
			/// </summary>
			Tree = 9,

			/// <summary>
			/// Zeilenauswahl
			/// </summary>
			Selection = 10,

			/// <summary>
			/// Pivot
			/// </summary>
			Pivot = 11,

			/// <summary>
			/// A report.
			/// </summary>
			Report = 12,

			/// <summary>
			/// MultiDataEdit.
			/// </summary>
			MultiDataEdit = 13,
			// Names of another version (024).
			ListPart = List,
			ChartPart = Chart,
			BrowserPart = Browser,
			LinkPart = Link,
			Links = Link,
			MasterDetailPart = MasterDetail,
			DataEditPart = DataEdit,
			DataInfoPart = DataInfo,
			DataSearchPart = DataSearch,
			TreePart = Tree,
			SelectionPart = Selection,
			PivotPart = Pivot,
			ReportPart = Report,
			Cockpit = 14,
			CockpitPart = Cockpit,
			WatchlistPart = 15,
			DataWebEdit = 16,
			DataField = 17,
			// Drill-down hosts of another version (009).
			Dialog = 18,
			Window = 19
		}

		/// <summary>
		/// The subtype of a pivot part field (<see cref="PivotPartField" />).
		/// </summary>
		[SDataEnum]
		public enum PivotPartFieldSubType
		{
			/// <summary>
			/// Sum
			/// </summary>
			Sum = 0,

			/// <summary>
			/// Count
			/// </summary>
			Count = 1,

			/// <summary>
			/// Minimum
			/// </summary>
			Minimum = 2,

			/// <summary>
			/// Maximum
			/// </summary>
			Maximum = 3,
		}

		/// <summary>
		/// The type of a pivot part field (<see cref="PivotPartField" />).
		/// </summary>
		[SDataEnum]
		public enum PivotPartFieldType
		{
			/// <summary>
			/// Row caption
			/// </summary>
			RowCaption = 0,

			/// <summary>
			/// Column caption
			/// </summary>
			ColumnCaption = 1,

			/// <summary>
			/// Pivot value
			/// </summary>
			PivotValue = 2,

			/// <summary>
			/// Other fields
			/// </summary>
			OtherFields = 3,

			/// <summary>
			/// Columns which are used to filter only
			/// </summary>
			OnlyForFiltering = 4,

			// Names of another version (024, 026): the areas of the pivot grid and the field kinds
			// of the pivot chart.
			RowArea = RowCaption,
			ColArea = ColumnCaption,
			DataArea = PivotValue,
			FilterArea = OnlyForFiltering,
			Calculated = 5,
			Classification = 6,
			Dimension = 7,
			Measure = 8,
			XAxis = 9,
			UnUsed = OtherFields,
			Lookup = 10

		}

		/// <summary>
		/// The type of a primary key.
		/// </summary>
		public enum PrimaryKeyType
		{
			/// <summary>
			/// Variable.
			/// </summary>
			Variable = 0,

			/// <summary>
			/// Table 1.
			/// </summary>
			Table1 = 1,

			/// <summary>
			/// Table 2.
			/// </summary>
			Table2 = 2,

			/// <summary>
			/// Constant.
			/// </summary>
			Constant = 3,

			/// <summary>
			/// Reference.
			/// </summary>
			Reference = 4,

			/// <summary>
			/// Identity.
			/// </summary>
			Identity = 5,

			/// <summary>
			/// Foreign key.
			/// </summary>
			Foreign = 6,
		}
		/// <summary>
		/// Determines whether the first or 2nd table should be
		/// used in the delete statement (reference integrity in some cases).
		/// </summary>
		public enum RecordDeleteMethod
		{
			/// <summary>
			/// Delete table 1 first.
			/// </summary>
			DeleteTable1First = 0,

			/// <summary>
			/// Delete table 2 first.
			/// </summary>
			DeleteTable2First = 1,

			/// <summary>
			/// Delete only table 1.
			/// </summary>
			DeleteTable1Only = 2
		}

		/// <summary>
		/// The type of the report part.
		/// </summary>
		[SDataEnum]
		public enum ReportPartSubType
		{
			/// <summary>
			/// The normal correspondence.
			/// </summary>
			RegularCorrespondence = 0,

			/// <summary>
			/// The print form for a paying transfer.
			/// </summary>
			PayingTransferCorrespondence = 1,
		}

		/// <summary>
		/// The type of the report part.
		/// </summary>
		[SDataEnum]
		public enum ReportPartType
		{
			/// <summary>
			/// Not defined.
			/// </summary>
			Undefined = 0,

			/// <summary>
			/// A correspondence.
			/// </summary>
			Correspondence = 1,

			/// <summary>
			/// A common report
			/// </summary>
			CommonReport = 99,
			// Names of another version (024).
			ReportForm = Correspondence
		}

		/// <summary>
		/// Resource types
		/// </summary>
		public enum ResourceType
		{
			/// <summary>
			/// Zero is the default value of this enumeration, so a field that was never set reads
			/// as Unknown.
			/// </summary>
			Unknown = 0,

			/// <summary>
			/// The numbers from 1 to 46 run without gaps. Inserting a member in the middle would
			/// shift every later number and change the meaning of any value stored as an integer.
			/// </summary>
			DataRevision = 1,

			Packages = 2,

			PartGroups = 3,

			Parts = 4,

			BusinessProcessGroups = 5,

			BusinessProcesses = 6,

			BusinessProcessDetails = 7,

			DataSourceGroups = 8,

			DataSources = 9,

			DataSourceDetails = 10,

			FunctionCalls = 11,

			StringResources = 12,

			/// <summary>
			/// The resource type for the FunctionSets collection defined in this assembly.
			/// </summary>
			FunctionSets = 13,

			FunctionSetMappings = 14,

			ListParts = 15,

			ChartParts = 16,

			BrowserParts = 17,

			LinkParts = 18,

			LinkPartLinkGroups = 19,

			LinkPartLinks = 20,

			DataReferenceGroups = 21,

			DataReferences = 22,

			DataReferenceDetails = 23,

			MasterDetailParts = 24,

			ApplicationConstants = 25,

			Messages = 26,

			DataClasses = 27,

			DataRecordGroups = 28,

			DataRecords = 29,

			DataRecordIndexes = 30,

			DataStructureGroups = 31,

			DataStructures = 32,

			DataStructureIndexes = 33,

			DataEditParts = 34,

			DataInfoParts = 35,

			DataSearchParts = 36,

			TreeParts = 37,

			SelectionParts = 38,

			ReportGroups = 39,

			ReportParts = 40,

			/// <summary>
			/// The members up to here have no summary comments; their numbers continue the same run
			/// without a gap.
			/// </summary>
			ReportPartIndexes = 41,

			/// <summary>
			/// PivotParts
			/// </summary>
			PivotParts = 42,

			/// <summary>
			/// MultiDataEdits
			/// </summary>
			MultiDataEditParts = 43,

			/// <summary>
			/// Menu-Schema-Eintragsliste
			/// </summary>
			MenuDefinitionItems = 44,

			/// <summary>
			/// New members go at the end of the run, after 46, so that existing numbers keep their
			/// meaning.
			/// </summary>
			EventHandlerMappings = 45,

			/// <summary>
			/// This is the highest value. Code that treats the run as a range, for example from 1
			/// to 46, must be updated when a member is added.
			/// </summary>
			DeploymentFiles = 46
		}

		/// <summary>
		/// The behavior how the field is displayed.
		/// </summary>
		public enum TotalLineFieldBehavior
		{
			/// <summary>
			/// There is no total line.
			/// </summary>
			None = 0,

			/// <summary>
			/// Group by this criteria.
			/// </summary>
			GroupBy = 1,

			/// <summary>
			/// Aggregate found column
			/// </summary>
			Aggregate = 2,
			// Names of another version (024).
			Normal = Aggregate,
			Info = 3
		}

		/// <summary>
		/// The type of the total line.
		/// </summary>
		public enum TotalLineType
		{
			/// <summary>
			/// The total line is not visible.
			/// </summary>
			Disabled = 0,

			/// <summary>
			/// The total line is within the visible area the datagrid - no scrolling is possible.
			/// </summary>
			AutoDetect = 1,

			/// <summary>
			/// The total line is generated via the business process. It can be scrolled in and out.
			/// </summary>
			ViaBusinessProcess = 2
		}

		/// <summary>
		/// Kind of traffic light.
		/// </summary>
		public enum TrafficLightType
		{
			/// <summary>
			/// Traffic lights are unavailable.
			/// </summary>
			Unavailable = -1,

			/// <summary>
			/// Traffic lights are disabled.
			/// </summary>
			Disabled = 0,

			/// <summary>
			/// Traffic lights are enabled in front of the value.
			/// </summary>
			BeforeValue = 1,

			/// <summary>
			/// Traffic lights are enabled after the value.
			/// </summary>
			AfterValue = 2,

			/// <summary>
			/// Traffic lights are enabled instead of the value.
			/// </summary>
			AsValue = 3,

			/// <summary>
			/// Lies between AsValue (3) and AsCellBackground (5). Its number must not change,
			/// because the members on both sides are fixed.
			/// </summary>
			ColouredValue = 4,

			/// <summary>
			/// Color the cell background
			/// </summary>
			AsCellBackground = 5,
			// Names of another version (024).
			None = Disabled,
			NoTrafficLight = Disabled,
			Undefined = Disabled,
			NotAvailable = Unavailable,
			Before = BeforeValue,
			After = AfterValue,
			CellBackGround = AsCellBackground,
			IsAvailable = BeforeValue,
			TrafficLightColors = AsValue,
			BackgroundColorOfText = ColouredValue,
			BackgroundColorOfHeader = AsCellBackground,
			Cell = BeforeValue,
			CellOnlyImage = AsValue,
			CellOnlyText = ColouredValue,
			Row = 6,
			RowForeground = 7,
			Lamp = 8,
			LampList = 9,
			Light = 10,
			ArrowUp = 11,
			ArrowDown = 12,
			OverallStrict = 13,
			OverallNotSafe = 14
		}

		/// <summary>
		/// Kind of traffic light field valuation.
		/// </summary>
		public enum TrafficLightValuation
		{
			/// <summary>
			/// Undefined.
			/// </summary>
			Undefined = 0,
			/// <summary>
			/// The valuation is better or greater.
			/// </summary>
			BigRed = 1,

			/// <summary>
			/// The valuation is les or better.
			/// </summary>
			SmallRed = 2,

			/// <summary>
			/// Evaluate via SQL and return -1, 0 or 1.
			/// -1 = red, 0 = no traffic light, 1 = green
			/// </summary>
			Sql = 3,
			// Names of another version (024).
			None = Undefined,
			NotValuated = Undefined,
			Maximal = BigRed,
			ShouldBeGreaterThanZero = BigRed,
			Positive = BigRed,
			HigherIsBetterForTrue = BigRed,
			Minimal = SmallRed,
			LowerIsBetter = SmallRed,
			Negative = SmallRed,
			Inverted = SmallRed,
			FalseIsBetter = SmallRed,
			ByValueSql = Sql,
			Formula = Sql,
			ConsiderTrafficLightField = Sql,
			ValueRange = Sql,
			USes = Sql
		}

		/// <summary>
		/// The type of a user interface field.
		/// </summary>
		public enum UserInterfaceFieldType
		{
			/// <summary>
			/// No type defined.
			/// </summary>
			None = 0,

			/// <summary>
			/// This is the default value.
			/// </summary>
			Field = 1,

			/// <summary>
			/// This a user interface field.
			/// </summary>
			Child = 2,

			/// <summary>
			/// This a user interface field that lists its childs.
			/// </summary>
			FixedValueFromParent = 3,
			// Names of another version (024).
			Display = Field,
			Hidden = 4,
			Key = 5,
			BusinessLink = 6
		}

		/// <summary>
		/// Visibilities.
		/// </summary>
		public enum Visibility
		{
			/// <summary>
			/// Visible.
			/// </summary>
			Visible = 0,

			/// <summary>
			/// Hidden.
			/// </summary>
			Hidden = 1,

			/// <summary>
			/// Forbidden.
			/// </summary>
			Forbidden = 2,
			// Names of another version (024).
			Always = Visible,
			Normal = Visible,
			Shown = Visible,
			Never = Hidden,
			HiddenByUser = Hidden,
			Invisible = Hidden,
			Collapsed = Hidden,
			Disabled = Forbidden,
			Automatic = Forbidden
		}

		/// <summary>
		/// The window state of a form.
		/// </summary>
		public enum WindowState
		{
			/// <summary>
			/// The windows uses the normal state.
			/// </summary> 
			Normal = 0,

			/// <summary>
			/// The windows state is minimized.
			/// </summary> 
			Minimized = 1,

			/// <summary>
			/// The windows state is maximized.
			/// </summary> 
			Maximized = 2
		}
	}
}
