/*
 * Holds the configuration of a chart part as keyed values and child containers inside the
 * inherited Part container, with typed properties that read through GetValue/GetChild and write
 * through the indexer or SetChild. New parts built with a capacity are seeded with chart defaults,
 * while parts wrapped around an existing IDataContainerElement are not. A few read-only properties
 * derive values: solution keys from name, partner and package ids, the ad-hoc filters gathered
 * from Fields, and the sort order picked for the current list sort field. Validate throws at the
 * first broken rule and EvalValidate gathers errors into a list, and both walk the same property
 * keys before checking Fields as a whole, including the favourite limit and the bubble-size
 * pairing.
 */
namespace Renlarex.Shared.RealTimeData.Common
{
	using System;
	using System.Collections.Generic;
	using System.Linq;
	using Exceptions;
	using JetBrains.Annotations;
	using MetadataSchema;
	using Properties;
	using Renlarex.Core.Data;
	using Utilities;

	/// <summary>
	/// ChartPart
	/// Part, which contains content in the form of a chart.
	/// </summary>
	[Serializable]
	[MetadataType]
	public class ChartPart : Part
	{
		/// <summary>
		/// Extra value slots reserved on top of the caller's capacity. For example, the
		/// parameterless constructor becomes base(0 + 24, 0), and Initialize then writes 23 keys
		/// into that space.
		/// </summary>
		private const int DefaultValuesCount = 24;

		#region Constructor

		/// <summary>
		/// Constructor
		/// </summary>
		public ChartPart()
			: this(0, 0)
		{
		}

		/// <summary>
		/// Constructor
		/// </summary>
		public ChartPart(int capacity, int childrenCapacity)
			: base(capacity + DefaultValuesCount, childrenCapacity)
		{
			// Only the capacity constructors seed defaults. The IDataContainerElement constructor
			// does not call Initialize, so a part built that way gets no defaults from this class.
			this.Initialize();
		}

		/// <summary>
		/// Constructor
		/// </summary>
		public ChartPart(IDataContainerElement container)
			: base(container)
		{
		}

		/// <summary>
		/// Initialize
		/// </summary>
		private void Initialize()
		{
			// Records the part kind as Chart under the shared Type key. The Fill calls that follow
			// seed the chart-specific defaults.
			this.Fill(MetadataConstants.Type, Enumerations.PartType.Chart);

			// Bar is the starting chart type, and ChartType validation only rejects Undefined, so
			// a new part passes that check.
			this.Fill(MetadataConstants.ChartType, Enumerations.ChartType.Bar);
			this.Fill(MetadataConstants.IsChartTypeBarAllowed, true);
			this.Fill(MetadataConstants.IsChartTypeStackedBarAllowed, true);
			this.Fill(MetadataConstants.IsChartTypeColumnAllowed, true);
			this.Fill(MetadataConstants.IsChartTypeStackedColumnAllowed, true);
			this.Fill(MetadataConstants.IsChartTypeLineAllowed, true);
			this.Fill(MetadataConstants.IsChartTypeStackedLineAllowed, true);
			// Bubble is the only chart type switched off by default. That matters because the
			// bubble-size rules in Validate and EvalValidate only run when this flag is true, so a
			// new part skips them.
			this.Fill(MetadataConstants.IsChartTypeBubbleAllowed, false);
			this.Fill(MetadataConstants.IsChartTypePieAllowed, true);
			this.Fill(MetadataConstants.IsChartTypeDoughnutAllowed, true);
			this.Fill(MetadataConstants.IsValueOrientationHorizontal, false);
			this.Fill(MetadataConstants.Presentation, Enumerations.ChartPartPresentation.Chart);
			// NoSum pairs with the zero category count below. Validate(NumberOfCategories) demands
			// 0 whenever the mode is NoSum, so these two defaults pass together.
			this.Fill(MetadataConstants.CalculationModeCategories, Enumerations.CalculationModeCategoryType.NoSum);
			// The cast to short makes the stored value match the type that the NumberOfCategories
			// getter asks for through GetValue<short>.
			this.Fill(MetadataConstants.NumberOfCategories, (short)0);
			this.Fill(MetadataConstants.ShowGridLinesCategoryAxis, false);
			this.Fill(MetadataConstants.ShowGridLinesValueAxis, true);
			this.Fill(MetadataConstants.ShowStripLinesCategoryAxis, false);
			this.Fill(MetadataConstants.ShowStripLinesValueAxis, false);
			this.Fill(MetadataConstants.IsAnimated, true);

			this.Fill(MetadataConstants.UsesTimeRelatedData, false);
			// No typed property exists for this key in this class. It is only seeded here and
			// checked by key in Validate and EvalValidate.
			this.Fill(MetadataConstants.DisplayDataOnKey, 0);

			this.Fill(MetadataConstants.IsAvailableForControlCenter, false);
		}
		#endregion

		#region Properties

		/// <summary>
		/// DataSource
		/// </summary>
		public DataSource DataSource
		{
			get
			{
				// No factory is passed here, unlike Fields, NamedFilters and
				// FunctionSetActivationList.
				return this.GetChild<DataSource>(MetadataConstants.DataSource);
			}
			set
			{
				this.SetChild(value, MetadataConstants.DataSource);
			}
		}

		/// <summary>
		/// Name of the metadata solution repository of the assigned data source
		/// </summary>
		[MetadataProperty]
		public string DataSourcePartnerId
		{
			get
			{
				// This is one of the three parts that DataSourceFullName combines; the other two
				// are DataSourcePackageId and DataSourceName.
				return this.GetValue<string>(MetadataConstants.DataSourcePartnerId);
			}
			set
			{
				this[MetadataConstants.DataSourcePartnerId] = value;
			}
		}

		/// <summary>
		/// Name of the metadata solution package of the assigned data source
		/// </summary>
		[MetadataProperty]
		public string DataSourcePackageId
		{
			get
			{
				return this.GetValue<string>(MetadataConstants.DataSourcePackageId);
			}
			set
			{
				this[MetadataConstants.DataSourcePackageId] = value;
			}
		}

		/// <summary>
		/// Name of the assigned data source
		/// </summary>
		[MetadataProperty]
		public string DataSourceName
		{
			get
			{
				return this.GetValue<string>(MetadataConstants.DataSourceName);
			}
			set
			{
				this[MetadataConstants.DataSourceName] = value;
			}
		}

		/// <summary>
		/// Full name of the assigned data source
		/// </summary>
		public string DataSourceFullName
		{
			get
			{
				// All three parts must be non-empty before a key is built. For example, with name
				// "Sales", partner "p1" and an empty package id, the result is string.Empty rather
				// than a partial key.
				if (string.IsNullOrEmpty(this.DataSourceName) == true ||
					string.IsNullOrEmpty(this.DataSourcePartnerId) == true ||
					string.IsNullOrEmpty(this.DataSourcePackageId) == true)
				{
					return string.Empty;
				}

				return Formatting.BuildMetadataSolutionKey(this.DataSourceName, this.DataSourcePartnerId, this.DataSourcePackageId);
			}
		}

		/// <summary>
		/// ChartType
		/// </summary>
		[MetadataProperty(DefaultValue = Enumerations.ChartType.Bar)]
		public ComparableEnum<Enumerations.ChartType> ChartType
		{
			get
			{
				// The container holds the raw enum value. The setter unwraps value.Value so that
				// stored values stay the same type as the one Initialize's Fill call wrote.
				return this.GetValue<Enumerations.ChartType>(MetadataConstants.ChartType);
			}
			set
			{
				this[MetadataConstants.ChartType] = value.Value;
			}
		}

		/// <summary>
		/// IsChartTypeBarAllowed
		/// Is the bar chart type available for the Analysis app
		/// </summary>
		[MetadataProperty(DefaultValue = true)]
		public bool IsChartTypeBarAllowed
		{
			get
			{
				return this.GetValue<bool>(MetadataConstants.IsChartTypeBarAllowed);
			}
			set
			{
				this[MetadataConstants.IsChartTypeBarAllowed] = value;
			}
		}

		/// <summary>
		/// IsChartTypeStackedBarAllowed
		/// Is the stacked bar chart type available for the Analysis app
		/// </summary>
		[MetadataProperty(DefaultValue = true)]
		public bool IsChartTypeStackedBarAllowed
		{
			get
			{
				return this.GetValue<bool>(MetadataConstants.IsChartTypeStackedBarAllowed);
			}
			set
			{
				this[MetadataConstants.IsChartTypeStackedBarAllowed] = value;
			}
		}

		/// <summary>
		/// IsChartTypeColumnAllowed
		/// Is the column chart type available for the Analysis app
		/// </summary>
		[MetadataProperty(DefaultValue = true)]
		public bool IsChartTypeColumnAllowed
		{
			get
			{
				return this.GetValue<bool>(MetadataConstants.IsChartTypeColumnAllowed);
			}
			set
			{
				this[MetadataConstants.IsChartTypeColumnAllowed] = value;
			}
		}

		/// <summary>
		/// IsChartTypeStackedColumnAllowed
		/// Is the stacked column chart type available for the Analysis app
		/// </summary>
		[MetadataProperty(DefaultValue = true)]
		public bool IsChartTypeStackedColumnAllowed
		{
			get
			{
				return this.GetValue<bool>(MetadataConstants.IsChartTypeStackedColumnAllowed);
			}
			set
			{
				this[MetadataConstants.IsChartTypeStackedColumnAllowed] = value;
			}
		}

		/// <summary>
		/// IsChartTypeLineAllowed
		/// Is the line chart type available for the Analysis app
		/// </summary>
		[MetadataProperty(DefaultValue = true)]
		public bool IsChartTypeLineAllowed
		{
			get
			{
				return this.GetValue<bool>(MetadataConstants.IsChartTypeLineAllowed);
			}
			set
			{
				this[MetadataConstants.IsChartTypeLineAllowed] = value;
			}
		}

		/// <summary>
		/// IsChartTypeStackedLineAllowed
		/// Is the stacked line chart type available for the Analysis app
		/// </summary>
		[MetadataProperty(DefaultValue = true)]
		public bool IsChartTypeStackedLineAllowed
		{
			get
			{
				return this.GetValue<bool>(MetadataConstants.IsChartTypeStackedLineAllowed);
			}
			set
			{
				this[MetadataConstants.IsChartTypeStackedLineAllowed] = value;
			}
		}

		/// <summary>
		/// IsChartTypeBubbleAllowed
		/// Is the bubble chart type available for the Analysis app
		/// </summary>
		[MetadataProperty(DefaultValue = false)]
		public bool IsChartTypeBubbleAllowed
		{
			get
			{
				return this.GetValue<bool>(MetadataConstants.IsChartTypeBubbleAllowed);
			}
			set
			{
				this[MetadataConstants.IsChartTypeBubbleAllowed] = value;
			}
		}

		/// <summary>
		/// IsChartTypePieAllowed
		/// Is the pie chart type available for the Analysis app
		/// </summary>
		[MetadataProperty(DefaultValue = true)]
		public bool IsChartTypePieAllowed
		{
			get
			{
				return this.GetValue<bool>(MetadataConstants.IsChartTypePieAllowed);
			}
			set
			{
				this[MetadataConstants.IsChartTypePieAllowed] = value;
			}
		}

		/// <summary>
		/// IsChartTypeDoughnutAllowed
		/// Is the doughnut chart type available for the Analysis app
		/// </summary>
		[MetadataProperty(DefaultValue = true)]
		public bool IsChartTypeDoughnutAllowed
		{
			get
			{
				return this.GetValue<bool>(MetadataConstants.IsChartTypeDoughnutAllowed);
			}
			set
			{
				this[MetadataConstants.IsChartTypeDoughnutAllowed] = value;
			}
		}

		/// <summary>
		/// IsValueOrientationHorizontal
		/// Indicates that the values should be oriented horizontally (and not vertically)
		/// </summary>
		[MetadataProperty(DefaultValue = false)]
		public bool IsValueOrientationHorizontal
		{
			get
			{
				return this.GetValue<bool>(MetadataConstants.IsValueOrientationHorizontal);
			}
			set
			{
				this[MetadataConstants.IsValueOrientationHorizontal] = value;
			}
		}

		/// <summary>
		/// Presentation
		/// Whether we display chart, table or roster
		/// </summary>
		[MetadataProperty]
		public ComparableEnum<Enumerations.ChartPartPresentation> Presentation
		{
			get
			{
				// Unlike ChartType, this property carries no DefaultValue in its attribute,
				// although Initialize seeds Chart.
				return this.GetValue<Enumerations.ChartPartPresentation>(MetadataConstants.Presentation);
			}
			set
			{
				this[MetadataConstants.Presentation] = value.Value;
			}
		}

		/// <summary>
		/// CalculationModeCategories
		/// </summary>
		[MetadataProperty(DefaultValue = Enumerations.CalculationModeCategoryType.NoSum)]
		public ComparableEnum<Enumerations.CalculationModeCategoryType> CalculationModeCategories
		{
			get
			{
				return this.GetValue<Enumerations.CalculationModeCategoryType>(MetadataConstants.CalculationModeCategories);
			}
			set
			{
				this[MetadataConstants.CalculationModeCategories] = value.Value;
			}
		}

		/// <summary>
		/// NumberOfCategories
		/// </summary>
		[MetadataProperty(DefaultValue = 0)]
		public short NumberOfCategories
		{
			get
			{
				// Validate rejects negative values, and when CalculationModeCategories is NoSum it
				// only accepts 0.
				return this.GetValue<short>(MetadataConstants.NumberOfCategories);
			}
			set
			{
				this[MetadataConstants.NumberOfCategories] = value;
			}
		}

		/// <summary>
		/// TitleCategoryOthers
		/// </summary>
		[MetadataProperty(IsLocalizable = true)]
		public string TitleCategoryOthers
		{
			get
			{
				// This localizable title, like the axis and legend titles, is limited to 70
				// characters in Validate(string).
				return this.GetValue<string>(MetadataConstants.TitleCategoryOthers);
			}
			set
			{
				this[MetadataConstants.TitleCategoryOthers] = value;
			}
		}

		/// <summary>
		/// TitleCategoryAxis
		/// </summary>
		[MetadataProperty(IsLocalizable = true)]
		public string TitleCategoryAxis
		{
			get
			{
				return this.GetValue<string>(MetadataConstants.TitleCategoryAxis);
			}
			set
			{
				this[MetadataConstants.TitleCategoryAxis] = value;
			}
		}

		/// <summary>
		/// TitleValueAxis
		/// </summary>
		[MetadataProperty(IsLocalizable = true)]
		public string TitleValueAxis
		{
			get
			{
				return this.GetValue<string>(MetadataConstants.TitleValueAxis);
			}
			set
			{
				this[MetadataConstants.TitleValueAxis] = value;
			}
		}

		/// <summary>
		/// TitleLegend
		/// </summary>
		[MetadataProperty(IsLocalizable = true)]
		public string TitleLegend
		{
			get
			{
				return this.GetValue<string>(MetadataConstants.TitleLegend);
			}
			set
			{
				this[MetadataConstants.TitleLegend] = value;
			}
		}

		/// <summary>
		/// ShowGridLinesCategoryAxis
		/// </summary>
		[MetadataProperty(DefaultValue = false)]
		public bool ShowGridLinesCategoryAxis
		{
			get
			{
				return this.GetValue<bool>(MetadataConstants.ShowGridLinesCategoryAxis);
			}
			set
			{
				this[MetadataConstants.ShowGridLinesCategoryAxis] = value;
			}
		}

		/// <summary>
		/// ShowGridLinesValueAxis
		/// </summary>
		[MetadataProperty(DefaultValue = true)]
		public bool ShowGridLinesValueAxis
		{
			get
			{
				return this.GetValue<bool>(MetadataConstants.ShowGridLinesValueAxis);
			}
			set
			{
				this[MetadataConstants.ShowGridLinesValueAxis] = value;
			}
		}

		/// <summary>
		/// ShowStripLinesCategoryAxis
		/// </summary>
		[MetadataProperty(DefaultValue = false)]
		public bool ShowStripLinesCategoryAxis
		{
			get
			{
				return this.GetValue<bool>(MetadataConstants.ShowStripLinesCategoryAxis);
			}
			set
			{
				this[MetadataConstants.ShowStripLinesCategoryAxis] = value;
			}
		}

		/// <summary>
		/// ShowStripLinesValueAxis
		/// </summary>
		[MetadataProperty(DefaultValue = true)]
		public bool ShowStripLinesValueAxis
		{
			get
			{
				return this.GetValue<bool>(MetadataConstants.ShowStripLinesValueAxis);
			}
			set
			{
				this[MetadataConstants.ShowStripLinesValueAxis] = value;
			}
		}

		/// <summary>
		/// IsAnimated
		/// </summary>
		[MetadataProperty(DefaultValue = true)]
		public bool IsAnimated
		{
			get
			{
				return this.GetValue<bool>(MetadataConstants.IsAnimated);
			}
			set
			{
				this[MetadataConstants.IsAnimated] = value;
			}
		}

		/// <summary>
		/// FunctionSet
		/// FunctionSetGroup, that contains constant values for functions
		/// </summary>
		[CanBeNull]
		public FunctionSet FunctionSet
		{
			get
			{
				// May return null, as the CanBeNull attribute states.
				return this.GetChild<FunctionSet>(MetadataConstants.FunctionSet);
			}
			set
			{
				this.SetChild(value, MetadataConstants.FunctionSet);
			}
		}

		/// <summary>
		/// Name of the metadata solution repository of the assigned function set
		/// </summary>
		[MetadataProperty]
		public string FunctionSetPartnerId
		{
			get
			{
				return this.GetValue<string>(MetadataConstants.FunctionSetPartnerId);
			}
			set
			{
				this[MetadataConstants.FunctionSetPartnerId] = value;
			}
		}

		/// <summary>
		/// Name of the metadata solution package of the assigned function set
		/// </summary>
		[MetadataProperty]
		public string FunctionSetPackageId
		{
			get
			{
				return this.GetValue<string>(MetadataConstants.FunctionSetPackageId);
			}
			set
			{
				this[MetadataConstants.FunctionSetPackageId] = value;
			}
		}

		/// <summary>
		/// Name of the assigned function set
		/// </summary>
		[MetadataProperty]
		public string FunctionSetName
		{
			get
			{
				return this.GetValue<string>(MetadataConstants.FunctionSetName);
			}
			set
			{
				this[MetadataConstants.FunctionSetName] = value;
			}
		}

		/// <summary>
		/// Full name of the assigned function set
		/// </summary>
		public string FunctionSetFullName
		{
			get
			{
				// Uses the same rule as DataSourceFullName: all three parts must be non-empty,
				// otherwise the result is string.Empty.
				if (string.IsNullOrEmpty(this.FunctionSetName) == true ||
					string.IsNullOrEmpty(this.FunctionSetPartnerId) == true ||
					string.IsNullOrEmpty(this.FunctionSetPackageId) == true)
				{
					return string.Empty;
				}

				return Formatting.BuildMetadataSolutionKey(this.FunctionSetName, this.FunctionSetPartnerId, this.FunctionSetPackageId);
			}
		}

		/// <summary>
		/// FunctionSetActivationList
		/// List containing activations for functions of the function set
		/// </summary>
		[MetadataProperty]
		public FunctionSetActivations FunctionSetActivationList
		{
			get
			{
				// Passes a factory that produces an empty FunctionSetActivations. DataSource and
				// FunctionSet pass no factory.
				return this.GetChild<FunctionSetActivations>(MetadataConstants.FunctionSetActivationList, () => new FunctionSetActivations());
			}
			set
			{
				this.SetChild(value, MetadataConstants.FunctionSetActivationList);
			}
		}

		/// <summary>
		/// UsesTimeRelatedData
		/// If true, this indicate that the chart part uses a time related data source.
		/// </summary>
		[MetadataProperty(DefaultValue = false)]
		public bool UsesTimeRelatedData
		{
			get
			{
				return this.GetValue<bool>(MetadataConstants.UsesTimeRelatedData);
			}
			set
			{
				this[MetadataConstants.UsesTimeRelatedData] = value;
			}
		}

		/// <summary>
		/// ListSortFieldName
		/// Field-property name (camel case) by which the list is to be sorted.
		/// </summary>
		public string ListSortFieldName
		{
			get
			{
				// Stored under a literal key and not marked as a MetadataProperty. OrderFields
				// uses this name to look up the field it sorts by.
				return this.GetValue<string>("ListSortFieldName");
			}
			set
			{
				this["ListSortFieldName"] = value;
			}
		}

		/// <summary>
		/// ListSortDesc
		/// Sort direction descending
		/// </summary>
		public bool ListSortDesc
		{
			get
			{
				// Chooses which order OrderFields returns: true selects the field's OrderDesc (or
				// a derived descending order), and false selects its plain Order.
				return this.GetValue<bool>("ListSortDesc");
			}
			set
			{
				this["ListSortDesc"] = value;
			}
		}

		/// <summary>
		/// Fields
		/// </summary>
		[MetadataProperty]
		public ChartPartFields Fields
		{
			get
			{
				// Validate, EvalValidate, AdHocFilters and OrderFields all read this property.
				return this.GetChild<ChartPartFields>("Fields", () => new ChartPartFields());
			}
			set
			{
				this.SetChild(value, "Fields");
			}
		}

		/// <summary>
		/// FrozenColumnCount
		/// </summary>
		public int FrozenColumnCount
		{
			get
			{
				return this.GetValue<int>("FrozenColumnCount");
			}
			set
			{
				this["FrozenColumnCount"] = value;
			}
		}

		/// <summary>
		/// ExportButtons
		/// </summary>
		public ExportButtons ExportButtons
		{
			get
			{
				return this.GetChild<ExportButtons>("ExportButtons");
			}
			set
			{
				this.SetChild(value, "ExportButtons");
			}
		}

		/// <summary>
		/// Named filters
		/// </summary>
		public FilterConfigurations NamedFilters
		{
			get
			{
				// The generic type of GetChild is inferred from the factory's return type,
				// FilterConfigurations.
				return this.GetChild("NamedFilters", () => new FilterConfigurations());
			}
			set
			{
				this.SetChild(value, "NamedFilters");
			}
		}

		/// <summary>
		/// Ad-hoc filters of currently assigned fields
		/// </summary>
		public FieldFilters AdHocFilters
		{
			get
			{
				// A new FieldFilters is built on every read, so adding or removing entries in the
				// result does not change the part's Fields collection.
				var filter = new FieldFilters();
				// Only fields whose AdHocFilter is set are included. A part with no filtered
				// fields yields an empty collection.
				filter.AddRange(this.Fields.Where(field => field.AdHocFilter != null).Select(field => field.AdHocFilter));
				return filter;
			}
		}

		/// <summary>
		/// OrderFields
		/// </summary>
		public OrderFields OrderFields
		{
			get
			{
				// Starts as null. Every path that finds no usable order leaves it null, and the
				// return statement then replaces null with an empty OrderFields.
				OrderFields orderFields = null;

				// Looks up the field named by ListSortFieldName. When no field matches, the result
				// is an empty OrderFields whatever ListSortDesc says.
				var field = this.Fields.TryGetItem(this.ListSortFieldName);
				if (field != null)
				{
					if (this.ListSortDesc == true)
					{
						// An explicit descending order on the field takes priority. The method
						// derives one from Order only when OrderDesc is null or empty.
						orderFields = field.OrderDesc;
						if (orderFields == null || orderFields.Count == 0)
						{
							// Преобразуем поля OrderFields в OrderFieldDesc
							if (field.Order != null)
							{
								// Works on a clone of Order rather than on field.Order itself, so
								// the Direction change below is applied to the new list.
								orderFields = new OrderFields(field.Order.Clone());
								if (orderFields.Count > 0)
								{
									// Only the first entry is flipped, and the Count guard stops
									// indexing into an empty clone. For example, Order [Name asc,
									// Date asc] with no OrderDesc becomes [Name desc, Date asc].
									orderFields[0].Direction = Enumerations.OrderDirectionType.Descending;
								}
							}
						}
					}
					else
					{
						// The ascending case uses Order as it is, which may be null.
						orderFields = field.Order;
					}
				}

				// Callers never receive null; a missing order turns into an empty OrderFields.
				return orderFields ?? new OrderFields();
			}
		}
		#endregion

		#region Public methods

		/// <summary>
		/// Validate
		/// </summary>
		public override void Validate()
		{
			// The base checks run first, then each property key through Validate(string). The
			// first failure throws and stops every later check.
			base.Validate();

			this.Validate(MetadataConstants.DataSourcePartnerId);
			this.Validate(MetadataConstants.DataSourcePackageId);
			this.Validate(MetadataConstants.DataSourceName);

			this.Validate(MetadataConstants.ChartType);
			this.Validate(MetadataConstants.ChildTitleExtension);
			this.Validate(MetadataConstants.NumberOfCategories);
			this.Validate(MetadataConstants.TitleCategoryAxis);
			this.Validate(MetadataConstants.TitleCategoryOthers);
			this.Validate(MetadataConstants.TitleValueAxis);
			this.Validate(MetadataConstants.TitleLegend);
			this.Validate(MetadataConstants.Height);
			this.Validate(MetadataConstants.MinimumHeight);
			this.Validate(MetadataConstants.RefreshNotifications);
			this.Validate(MetadataConstants.Refresh);

			this.Validate(MetadataConstants.FunctionSetPartnerId);
			this.Validate(MetadataConstants.FunctionSetPackageId);
			this.Validate(MetadataConstants.FunctionSetName);
			this.Validate(MetadataConstants.FunctionSetActivationList);

			this.Validate(MetadataConstants.DisplayDataOnKey);
			this.Validate(MetadataConstants.DataReplacementMessage);

			this.Validate(MetadataConstants.ModificationAssemblyName);
			this.Validate(MetadataConstants.ModificationClassName);

			// Only a null Fields collection is rejected here. An empty collection passes, whereas
			// EvalValidate also reports Count == 0.
			if (this.Fields == null)
			{
				throw new ValidationRequiredCollectionEmptyException(MetadataConstants.Fields);
			}
			else
			{
				// Each field validates itself before the collection-wide rules, so a field error
				// surfaces before the favourite count is checked.
				this.Fields.ForEach(f =>
				{
					f.Validate();
				});

				// IsFavorite_MaxCount
				if (this.Fields.Where(f => f.IsFavorite == true).Count() > 20)
				{
					throw new ValidationException(
						string.Join(".", new string[] { MetadataConstants.Fields, MetadataConstants.IsFavorite }),
						this.Fields,
						string.Format("Too many fields with a {0} option.", MetadataConstants.IsFavorite));
				}
			}

			// Если используется пузырьковая диаграмма
			if (this.IsChartTypeBubbleAllowed == true)
			{
				// Должны быть поля для размера пузырей
				if (this.Fields.Where(f => f.Type == Enumerations.ChartFieldType.BubbleSize).Count() == 0)
				{
					// Throws when no field has the BubbleSize type at all.
					throw new ValidationException(
						MetadataConstants.Fields,
						this.Fields,
						"Es wurden keine Felder definiert, die die Blasengröße beim Blasendiagramm bestimmen.");
				}

				// Должны быть соответствия, пузырей к значениям  (Без этого - диаграмма будет искаженная, тк размер пузырей не будет рассчитываться)
				foreach (var valueField in this.Fields.Where(f => f.Type == Enumerations.ChartFieldType.Value))
				{
					// Every Value field needs a BubbleSize field with the same ValueNumber. For
					// example, with Value fields numbered 1 and 2 and a BubbleSize field numbered
					// only 1, this throws and names the field numbered 2.
					if (this.Fields.Where(f => f.Type == Enumerations.ChartFieldType.BubbleSize && f.ValueNumber == valueField.ValueNumber).Count() == 0)
					{
						throw new ValidationException(
							MetadataConstants.Fields,
							this.Fields,
							string.Format("Zum Feld '{0}' existiert kein anderes Feld, das die Blasengörße bestimmt.", valueField.Name));
					}
				}
			}
		}

		/// <summary>
		/// Eval Validate
		/// </summary>
		public override SortedList<string, ValidationException> EvalValidate()
		{
			// Starts from the base list and adds entries instead of throwing, so one call can
			// report several problems.
			SortedList<string, ValidationException> validationErrors = base.EvalValidate();

			// Covers the same keys, in the same order, that Validate passes to Validate(string).
			this.EvalValidate(validationErrors, MetadataConstants.DataSourcePartnerId);
			this.EvalValidate(validationErrors, MetadataConstants.DataSourcePackageId);
			this.EvalValidate(validationErrors, MetadataConstants.DataSourceName);

			this.EvalValidate(validationErrors, MetadataConstants.ChartType);
			this.EvalValidate(validationErrors, MetadataConstants.ChildTitleExtension);
			this.EvalValidate(validationErrors, MetadataConstants.NumberOfCategories);
			this.EvalValidate(validationErrors, MetadataConstants.TitleCategoryAxis);
			this.EvalValidate(validationErrors, MetadataConstants.TitleCategoryOthers);
			this.EvalValidate(validationErrors, MetadataConstants.TitleValueAxis);
			this.EvalValidate(validationErrors, MetadataConstants.TitleLegend);
			this.EvalValidate(validationErrors, MetadataConstants.Height);
			this.EvalValidate(validationErrors, MetadataConstants.MinimumHeight);
			this.EvalValidate(validationErrors, MetadataConstants.RefreshNotifications);
			this.EvalValidate(validationErrors, MetadataConstants.Refresh);

			this.EvalValidate(validationErrors, MetadataConstants.FunctionSetPartnerId);
			this.EvalValidate(validationErrors, MetadataConstants.FunctionSetPackageId);
			this.EvalValidate(validationErrors, MetadataConstants.FunctionSetName);
			this.EvalValidate(validationErrors, MetadataConstants.FunctionSetActivationList);

			this.EvalValidate(validationErrors, MetadataConstants.DisplayDataOnKey);
			this.EvalValidate(validationErrors, MetadataConstants.DataReplacementMessage);

			this.EvalValidate(validationErrors, MetadataConstants.ModificationAssemblyName);
			this.EvalValidate(validationErrors, MetadataConstants.ModificationClassName);

			// Unlike Validate, an empty Fields collection is reported as well as a null one.
			if (this.Fields == null || this.Fields.Count == 0)
			{
				this.AddValidationError(validationErrors, new ValidationRequiredCollectionEmptyException(MetadataConstants.Fields));
			}
			else
			{
				// Hands the fields over as a list under the Fields key, so each field's own checks
				// run through the list helper.
				this.ExecuteEvalValidateForList(validationErrors, MetadataConstants.Fields, this.Fields.ToList());

				if (this.Fields.Where(f => f.IsFavorite == true).Count() > 20)
				{
					// The key parts are joined with "[]." here, whereas Validate joins them with
					// ".", so the error key marks a member of the Fields list.
					this.AddValidationError(validationErrors, new ValidationException(
						string.Join("[].", new string[] { MetadataConstants.Fields, MetadataConstants.IsFavorite }),
						this.Fields,
						string.Format("Too many fields with a {0} option.", MetadataConstants.IsFavorite)));
				}

				// Если используется пузырьковая диаграмма
				if (this.IsChartTypeBubbleAllowed == true)
				{
					// Должны быть поля для размера пузырей
					if (this.Fields.Where(f => f.Type == Enumerations.ChartFieldType.BubbleSize).Count() == 0)
					{
						this.AddValidationError(validationErrors,
							new ValidationException(
							MetadataConstants.Fields,
							this.Fields,
							"Es wurden keine Felder definiert, die die Blasengröße beim Blasendiagramm bestimmen."));
					}

					// Должны быть соответствия, пузырей к значениям  (Без этого - диаграмма будет искаженная, тк размер пузырей не будет рассчитываться)
					foreach (var valueField in this.Fields.Where(f => f.Type == Enumerations.ChartFieldType.Value))
					{
						// Every unmatched Value field adds its own error, rather than stopping at
						// the first one as Validate does.
						if (this.Fields.Where(f => f.Type == Enumerations.ChartFieldType.BubbleSize && f.ValueNumber == valueField.ValueNumber).Count() == 0)
						{
							this.AddValidationError(validationErrors,
								new ValidationException(
								MetadataConstants.Fields,
								this.Fields,
								string.Format("Zum Feld '{0}' existiert kein anderes Feld, das die Blasengörße bestimmt.", valueField.Name)));
						}
					}
				}
			}

			// Returns the list built by the base EvalValidate together with any entries added
			// here.
			return validationErrors;
		}

		/// <summary>
		/// Validate property.
		/// </summary>
		/// <param name="propertyName">Name of property.</param>
		public override void Validate(string propertyName)
		{
			// Base rules run before the chart-specific ones. Property names not listed in this
			// switch get no extra check here.
			base.Validate(propertyName);

			switch (propertyName)
			{
				case MetadataConstants.DataSourcePartnerId:
					// The partner id is checked for null first, then for a maximum length given by
					// MaxDataSourcePartnerId.
					ValidationHelper.NullValidation(MetadataConstants.DataSourcePartnerId, this.DataSourcePartnerId);
					ValidationHelper.StringLengthValidation(MetadataConstants.DataSourcePartnerId, this.DataSourcePartnerId, MetadataConstants.MaxDataSourcePartnerId);
					break;
				case MetadataConstants.DataSourcePackageId:
					ValidationHelper.NullValidation(MetadataConstants.DataSourcePackageId, this.DataSourcePackageId);
					ValidationHelper.StringLengthValidation(MetadataConstants.DataSourcePackageId, this.DataSourcePackageId, MetadataConstants.MaxDataSourcePackageId);
					break;
				case MetadataConstants.DataSourceName:
					ValidationHelper.ValidateName(MetadataConstants.DataSourceName, this.DataSourceName, true);
					break;
				case MetadataConstants.ChartType:
					// Undefined counts as a missing chart type and is reported as a null-value
					// error.
					if (this.ChartType == Enumerations.ChartType.Undefined)
					{
						throw new ValidationNullException(MetadataConstants.ChartType);
					}
					break;
				case MetadataConstants.ChildTitleExtension:
					// ChildTitleExtension and the height and refresh members below are read from
					// this part but not declared in this class.
					ValidationHelper.StringLengthValidation(MetadataConstants.ChildTitleExtension, this.ChildTitleExtension, MetadataConstants.MaxChildTitleExtensionLength);
					break;
				case MetadataConstants.NumberOfCategories:
					ValidationHelper.ValidateNegativeValue(MetadataConstants.NumberOfCategories, this.NumberOfCategories);
					// For example, a count of 5 passes under any mode other than NoSum but throws
					// under NoSum. A negative count has already been rejected on the line above.
					if (this.CalculationModeCategories == Enumerations.CalculationModeCategoryType.NoSum && this.NumberOfCategories > 0)
					{
						throw new ValidationException(
							MetadataConstants.NumberOfCategories,
							this.NumberOfCategories,
							string.Format(Resources.Error_ValueHasToBeZero, MetadataConstants.NumberOfCategories));
					}
					break;
				case MetadataConstants.TitleCategoryAxis:
					// The four title keys share a literal limit of 70 characters, whereas the id
					// limits come from MetadataConstants.
					ValidationHelper.StringLengthValidation(MetadataConstants.TitleCategoryAxis, this.TitleCategoryAxis, 70);
					break;
				case MetadataConstants.TitleCategoryOthers:
					ValidationHelper.StringLengthValidation(MetadataConstants.TitleCategoryOthers, this.TitleCategoryOthers, 70);
					break;
				case MetadataConstants.TitleValueAxis:
					ValidationHelper.StringLengthValidation(MetadataConstants.TitleValueAxis, this.TitleValueAxis, 70);
					break;
				case MetadataConstants.TitleLegend:
					ValidationHelper.StringLengthValidation(MetadataConstants.TitleLegend, this.TitleLegend, 70);
					break;
				case MetadataConstants.Height:
					ValidationHelper.ValidateRange(MetadataConstants.Height, this.Height, MetadataConstants.MinPartHeight, MetadataConstants.MaxPartHeight);
					break;
				case MetadataConstants.MinimumHeight:
					// MinimumHeight shares its lower bound with Height, but its upper bound is
					// MaxMinHeight rather than MaxPartHeight.
					ValidationHelper.ValidateRange(MetadataConstants.MinimumHeight, this.MinimumHeight, MetadataConstants.MinPartHeight, MetadataConstants.MaxMinHeight);
					break;
				case MetadataConstants.Refresh:
					ValidationHelper.ValidateRange(MetadataConstants.Refresh, this.Refresh, MetadataConstants.MinRefresh, MetadataConstants.MaxRefresh);
					break;
				case MetadataConstants.RefreshNotifications:
					// A null or empty list passes. Otherwise every notification validates itself,
					// and the first failure throws.
					if (this.RefreshNotifications != null && this.RefreshNotifications.Count > 0)
					{
						this.RefreshNotifications.ForEach(n =>
						{
							n.Validate();
						});
					}
					break;
				default:
					break;
			}
		}

		/// <summary>
		/// ToString
		/// </summary>
		public override string ToString()
		{
			// Includes Name and KeyValue next to ChartType so that chart parts can be told apart
			// in logs and debugger views.
			return string.Format("ChartPart: Name={0}, ChartType={1} KeyValue={2}", this.Name, this.ChartType, this.KeyValue);
		}
		#endregion
	}
}
