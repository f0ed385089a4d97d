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
		/// Extra value slots reserved on top of the caller's capacity for the defaults written by
		/// Initialize, so the base storage need not grow while they are filled.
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
			// Defaults are filled only on this path. The container constructor skips Initialize,
			// so a part loaded from an existing element keeps its stored values and receives none
			// of these defaults.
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
			// The part type is written first so the base part is marked as a chart before any
			// chart-specific values are set.
			this.Fill(MetadataSchema.ChartPart.Type, Enumerations.PartType.Chart);

			// Bar is the default chart type. Validate rejects Undefined, so a new part passes that
			// check without further setup.
			this.Fill(MetadataSchema.ChartPart.ChartType, Enumerations.ChartType.Bar);
			this.Fill(MetadataSchema.ChartPart.IsChartTypeBarAllowed, true);
			this.Fill(MetadataSchema.ChartPart.IsChartTypeStackedBarAllowed, true);
			this.Fill(MetadataSchema.ChartPart.IsChartTypeColumnAllowed, true);
			this.Fill(MetadataSchema.ChartPart.IsChartTypeStackedColumnAllowed, true);
			this.Fill(MetadataSchema.ChartPart.IsChartTypeLineAllowed, true);
			this.Fill(MetadataSchema.ChartPart.IsChartTypeStackedLineAllowed, true);
			// Bubble is the only chart kind off by default. Turning it on makes Validate require
			// bubble size fields matched to every value field.
			this.Fill(MetadataSchema.ChartPart.IsChartTypeBubbleAllowed, false);
			this.Fill(MetadataSchema.ChartPart.IsChartTypePieAllowed, true);
			this.Fill(MetadataSchema.ChartPart.IsChartTypeDoughnutAllowed, true);
			this.Fill(MetadataSchema.ChartPart.IsValueOrientationHorizontal, false);
			this.Fill(MetadataSchema.ChartPart.Presentation, Enumerations.ChartPartPresentation.Chart);
			// NoSum goes with NumberOfCategories of zero. Validate throws if NoSum is combined
			// with a category count above zero, so these two defaults must change together.
			this.Fill(MetadataSchema.ChartPart.CalculationModeCategories, Enumerations.CalculationModeCategoryType.NoSum);
			this.Fill(MetadataSchema.ChartPart.NumberOfCategories, (short)0);
			this.Fill(MetadataSchema.ChartPart.ShowGridLinesCategoryAxis, false);
			this.Fill(MetadataSchema.ChartPart.ShowGridLinesValueAxis, true);
			this.Fill(MetadataSchema.ChartPart.ShowStripLinesCategoryAxis, false);
			this.Fill(MetadataSchema.ChartPart.ShowStripLinesValueAxis, false);
			this.Fill(MetadataSchema.ChartPart.IsAnimated, true);

			this.Fill(MetadataSchema.ChartPart.UsesTimeRelatedData, false);
			// Stored as an int, unlike the short used for NumberOfCategories. The type written
			// here is what later reads of this key will get back.
			this.Fill(MetadataSchema.ChartPart.DisplayDataOnKey, 0);

			this.Fill(MetadataSchema.ChartPart.IsAvailableForControlCenter, false);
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
				return this.GetChild<DataSource>(MetadataSchema.ChartPart.DataSource);
			}
			set
			{
				this.SetChild(value, MetadataSchema.ChartPart.DataSource);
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
				return this.GetValue<string>(MetadataSchema.ChartPart.DataSourcePartnerId);
			}
			set
			{
				this[MetadataSchema.ChartPart.DataSourcePartnerId] = value;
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
				return this.GetValue<string>(MetadataSchema.ChartPart.DataSourcePackageId);
			}
			set
			{
				this[MetadataSchema.ChartPart.DataSourcePackageId] = value;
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
				return this.GetValue<string>(MetadataSchema.ChartPart.DataSourceName);
			}
			set
			{
				this[MetadataSchema.ChartPart.DataSourceName] = value;
			}
		}

		/// <summary>
		/// Full name of the assigned data source
		/// </summary>
		public string DataSourceFullName
		{
			get
			{
				// If any of the three parts is null or empty, the result is an empty string rather
				// than a partial key. Callers can treat empty as "no data source assigned".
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
				return this.GetValue<Enumerations.ChartType>(MetadataSchema.ChartPart.ChartType);
			}
			set
			{
				this[MetadataSchema.ChartPart.ChartType] = value.Value;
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
				return this.GetValue<bool>(MetadataSchema.ChartPart.IsChartTypeBarAllowed);
			}
			set
			{
				this[MetadataSchema.ChartPart.IsChartTypeBarAllowed] = value;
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
				return this.GetValue<bool>(MetadataSchema.ChartPart.IsChartTypeStackedBarAllowed);
			}
			set
			{
				this[MetadataSchema.ChartPart.IsChartTypeStackedBarAllowed] = value;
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
				return this.GetValue<bool>(MetadataSchema.ChartPart.IsChartTypeColumnAllowed);
			}
			set
			{
				this[MetadataSchema.ChartPart.IsChartTypeColumnAllowed] = value;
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
				return this.GetValue<bool>(MetadataSchema.ChartPart.IsChartTypeStackedColumnAllowed);
			}
			set
			{
				this[MetadataSchema.ChartPart.IsChartTypeStackedColumnAllowed] = value;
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
				return this.GetValue<bool>(MetadataSchema.ChartPart.IsChartTypeLineAllowed);
			}
			set
			{
				this[MetadataSchema.ChartPart.IsChartTypeLineAllowed] = value;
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
				return this.GetValue<bool>(MetadataSchema.ChartPart.IsChartTypeStackedLineAllowed);
			}
			set
			{
				this[MetadataSchema.ChartPart.IsChartTypeStackedLineAllowed] = value;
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
				return this.GetValue<bool>(MetadataSchema.ChartPart.IsChartTypeBubbleAllowed);
			}
			set
			{
				this[MetadataSchema.ChartPart.IsChartTypeBubbleAllowed] = value;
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
				return this.GetValue<bool>(MetadataSchema.ChartPart.IsChartTypePieAllowed);
			}
			set
			{
				this[MetadataSchema.ChartPart.IsChartTypePieAllowed] = value;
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
				return this.GetValue<bool>(MetadataSchema.ChartPart.IsChartTypeDoughnutAllowed);
			}
			set
			{
				this[MetadataSchema.ChartPart.IsChartTypeDoughnutAllowed] = value;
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
				return this.GetValue<bool>(MetadataSchema.ChartPart.IsValueOrientationHorizontal);
			}
			set
			{
				this[MetadataSchema.ChartPart.IsValueOrientationHorizontal] = value;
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
				return this.GetValue<Enumerations.ChartPartPresentation>(MetadataSchema.ChartPart.Presentation);
			}
			set
			{
				this[MetadataSchema.ChartPart.Presentation] = value.Value;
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
				return this.GetValue<Enumerations.CalculationModeCategoryType>(MetadataSchema.ChartPart.CalculationModeCategories);
			}
			set
			{
				this[MetadataSchema.ChartPart.CalculationModeCategories] = value.Value;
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
				return this.GetValue<short>(MetadataSchema.ChartPart.NumberOfCategories);
			}
			set
			{
				this[MetadataSchema.ChartPart.NumberOfCategories] = value;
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
				return this.GetValue<string>(MetadataSchema.ChartPart.TitleCategoryOthers);
			}
			set
			{
				this[MetadataSchema.ChartPart.TitleCategoryOthers] = value;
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
				return this.GetValue<string>(MetadataSchema.ChartPart.TitleCategoryAxis);
			}
			set
			{
				this[MetadataSchema.ChartPart.TitleCategoryAxis] = value;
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
				return this.GetValue<string>(MetadataSchema.ChartPart.TitleValueAxis);
			}
			set
			{
				this[MetadataSchema.ChartPart.TitleValueAxis] = value;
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
				return this.GetValue<string>(MetadataSchema.ChartPart.TitleLegend);
			}
			set
			{
				this[MetadataSchema.ChartPart.TitleLegend] = value;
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
				return this.GetValue<bool>(MetadataSchema.ChartPart.ShowGridLinesCategoryAxis);
			}
			set
			{
				this[MetadataSchema.ChartPart.ShowGridLinesCategoryAxis] = value;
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
				return this.GetValue<bool>(MetadataSchema.ChartPart.ShowGridLinesValueAxis);
			}
			set
			{
				this[MetadataSchema.ChartPart.ShowGridLinesValueAxis] = value;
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
				return this.GetValue<bool>(MetadataSchema.ChartPart.ShowStripLinesCategoryAxis);
			}
			set
			{
				this[MetadataSchema.ChartPart.ShowStripLinesCategoryAxis] = value;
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
				return this.GetValue<bool>(MetadataSchema.ChartPart.ShowStripLinesValueAxis);
			}
			set
			{
				this[MetadataSchema.ChartPart.ShowStripLinesValueAxis] = value;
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
				return this.GetValue<bool>(MetadataSchema.ChartPart.IsAnimated);
			}
			set
			{
				this[MetadataSchema.ChartPart.IsAnimated] = value;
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
				return this.GetChild<FunctionSet>(MetadataSchema.ChartPart.FunctionSet);
			}
			set
			{
				this.SetChild(value, MetadataSchema.ChartPart.FunctionSet);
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
				return this.GetValue<string>(MetadataSchema.ChartPart.FunctionSetPartnerId);
			}
			set
			{
				this[MetadataSchema.ChartPart.FunctionSetPartnerId] = value;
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
				return this.GetValue<string>(MetadataSchema.ChartPart.FunctionSetPackageId);
			}
			set
			{
				this[MetadataSchema.ChartPart.FunctionSetPackageId] = value;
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
				return this.GetValue<string>(MetadataSchema.ChartPart.FunctionSetName);
			}
			set
			{
				this[MetadataSchema.ChartPart.FunctionSetName] = value;
			}
		}

		/// <summary>
		/// Full name of the assigned function set
		/// </summary>
		public string FunctionSetFullName
		{
			get
			{
				// Same rule as DataSourceFullName: all three parts must be present, otherwise an
				// empty string is returned.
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
				// Created on first read through the factory, so callers never receive null from
				// this getter.
				return this.GetChild<FunctionSetActivations>(MetadataSchema.ChartPart.FunctionSetActivationList, () => new FunctionSetActivations());
			}
			set
			{
				this.SetChild(value, MetadataSchema.ChartPart.FunctionSetActivationList);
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
				return this.GetValue<bool>(MetadataSchema.ChartPart.UsesTimeRelatedData);
			}
			set
			{
				this[MetadataSchema.ChartPart.UsesTimeRelatedData] = value;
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
				// Stored under a literal key rather than a schema constant, so a rename here
				// silently breaks existing stored values.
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
				// The lazy factory means this getter always returns a collection. The null check
				// in Validate therefore only matters if null is assigned through the setter.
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
				// A new collection is built on every read. Adding to it does not change any field;
				// only fields whose AdHocFilter is not null contribute.
				var filter = new FieldFilters();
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
				OrderFields orderFields = null;

				// An unset or unknown sort field name gives null here, and the getter then falls
				// through to an empty OrderFields.
				var field = this.Fields.TryGetItem<ChartPartField>(this.ListSortFieldName);
				if (field != null)
				{
					if (this.ListSortDesc == true)
					{
						orderFields = field.OrderDesc;
						// When no explicit descending order is configured, one is derived from the
						// ascending order. The clone keeps the field's own Order unchanged.
						if (orderFields == null || orderFields.Count == 0)
						{
							// Преобразуем поля OrderFields в OrderFieldDesc
							if (field.Order != null)
							{
								orderFields = new OrderFields(field.Order.Clone());
								if (orderFields.Count > 0)
								{
									// Only the first entry is flipped to descending. For example,
									// an order on A then B becomes A descending, then B with its
									// original direction.
									orderFields[0].Direction = Enumerations.OrderDirectionType.Descending;
								}
							}
						}
					}
					else
					{
						orderFields = field.Order;
					}
				}

				// Never returns null. With no sort field, or no order configured, callers get an
				// empty collection.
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
			// Validate stops at the first failure by throwing. EvalValidate below runs the same
			// checks but collects every error instead; the two lists of properties must be kept in
			// step.
			base.Validate();

			this.Validate(MetadataSchema.ChartPart.DataSourcePartnerId);
			this.Validate(MetadataSchema.ChartPart.DataSourcePackageId);
			this.Validate(MetadataSchema.ChartPart.DataSourceName);

			this.Validate(MetadataSchema.ChartPart.ChartType);
			this.Validate(MetadataSchema.ChartPart.ChildTitleExtension);
			this.Validate(MetadataSchema.ChartPart.NumberOfCategories);
			this.Validate(MetadataSchema.ChartPart.TitleCategoryAxis);
			this.Validate(MetadataSchema.ChartPart.TitleCategoryOthers);
			this.Validate(MetadataSchema.ChartPart.TitleValueAxis);
			this.Validate(MetadataSchema.ChartPart.TitleLegend);
			this.Validate(MetadataSchema.ChartPart.Height);
			this.Validate(MetadataSchema.ChartPart.MinimumHeight);
			this.Validate(MetadataSchema.ChartPart.RefreshNotifications);
			this.Validate(MetadataSchema.ChartPart.Refresh);

			this.Validate(MetadataSchema.ChartPart.FunctionSetPartnerId);
			this.Validate(MetadataSchema.ChartPart.FunctionSetPackageId);
			this.Validate(MetadataSchema.ChartPart.FunctionSetName);
			this.Validate(MetadataSchema.ChartPart.FunctionSetActivationList);

			this.Validate(MetadataSchema.ChartPart.DisplayDataOnKey);
			this.Validate(MetadataSchema.ChartPart.DataReplacementMessage);

			this.Validate(MetadataSchema.ChartPart.ModificationAssemblyName);
			this.Validate(MetadataSchema.ChartPart.ModificationClassName);

			// Validate only throws when Fields is null. EvalValidate also reports an empty
			// collection, so the two methods differ on empty input.
			if (this.Fields == null)
			{
				throw new ValidationRequiredCollectionEmptyException(MetadataSchema.ChartPart.Fields);
			}
			else
			{
				this.Fields.ForEach(f =>
				{
					f.Validate();
				});

				// IsFavorite_MaxCount
				if (this.Fields.Where(f => f.IsFavorite == true).Count() > 20)
				{
					throw new ValidationException(
						string.Join(".", new string[] { MetadataSchema.ChartPart.Fields, MetadataSchema.ChartPartField.IsFavorite }),
						this.Fields,
						string.Format("Too many fields with a {0} option.", MetadataSchema.ChartPartField.IsFavorite));
				}
			}

			// Если используется пузырьковая диаграмма
			if (this.IsChartTypeBubbleAllowed == true)
			{
				// Должны быть поля для размера пузырей
				if (this.Fields.Where(f => f.Type == Enumerations.ChartFieldType.BubbleSize).Count() == 0)
				{
					throw new ValidationException(
						MetadataSchema.ChartPart.Fields,
						this.Fields,
						"Es wurden keine Felder definiert, die die Blasengröße beim Blasendiagramm bestimmen.");
				}

				// Должны быть соответствия, пузырей к значениям  (Без этого - диаграмма будет искаженная, тк размер пузырей не будет рассчитываться)
				foreach (var valueField in this.Fields.Where(f => f.Type == Enumerations.ChartFieldType.Value))
				{
					if (this.Fields.Where(f => f.Type == Enumerations.ChartFieldType.BubbleSize && f.ValueNumber == valueField.ValueNumber).Count() == 0)
					{
						throw new ValidationException(
							MetadataSchema.ChartPart.Fields,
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
			// Base errors are gathered first and the chart-specific errors are added to the same
			// list.
			SortedList<string, ValidationException> validationErrors = base.EvalValidate();

			this.EvalValidate(validationErrors, MetadataSchema.ChartPart.DataSourcePartnerId);
			this.EvalValidate(validationErrors, MetadataSchema.ChartPart.DataSourcePackageId);
			this.EvalValidate(validationErrors, MetadataSchema.ChartPart.DataSourceName);

			this.EvalValidate(validationErrors, MetadataSchema.ChartPart.ChartType);
			this.EvalValidate(validationErrors, MetadataSchema.ChartPart.ChildTitleExtension);
			this.EvalValidate(validationErrors, MetadataSchema.ChartPart.NumberOfCategories);
			this.EvalValidate(validationErrors, MetadataSchema.ChartPart.TitleCategoryAxis);
			this.EvalValidate(validationErrors, MetadataSchema.ChartPart.TitleCategoryOthers);
			this.EvalValidate(validationErrors, MetadataSchema.ChartPart.TitleValueAxis);
			this.EvalValidate(validationErrors, MetadataSchema.ChartPart.TitleLegend);
			this.EvalValidate(validationErrors, MetadataSchema.ChartPart.Height);
			this.EvalValidate(validationErrors, MetadataSchema.ChartPart.MinimumHeight);
			this.EvalValidate(validationErrors, MetadataSchema.ChartPart.RefreshNotifications);
			this.EvalValidate(validationErrors, MetadataSchema.ChartPart.Refresh);

			this.EvalValidate(validationErrors, MetadataSchema.ChartPart.FunctionSetPartnerId);
			this.EvalValidate(validationErrors, MetadataSchema.ChartPart.FunctionSetPackageId);
			this.EvalValidate(validationErrors, MetadataSchema.ChartPart.FunctionSetName);
			this.EvalValidate(validationErrors, MetadataSchema.ChartPart.FunctionSetActivationList);

			this.EvalValidate(validationErrors, MetadataSchema.ChartPart.DisplayDataOnKey);
			this.EvalValidate(validationErrors, MetadataSchema.ChartPart.DataReplacementMessage);

			this.EvalValidate(validationErrors, MetadataSchema.ChartPart.ModificationAssemblyName);
			this.EvalValidate(validationErrors, MetadataSchema.ChartPart.ModificationClassName);

			if (this.Fields == null || this.Fields.Count == 0)
			{
				this.AddValidationError(validationErrors, new ValidationRequiredCollectionEmptyException(MetadataSchema.ChartPart.Fields));
			}
			else
			{
				this.ExecuteEvalValidateForList(validationErrors, MetadataSchema.ChartPart.Fields, this.Fields.ToList());

				if (this.Fields.Where(f => f.IsFavorite == true).Count() > 20)
				{
					this.AddValidationError(validationErrors, new ValidationException(
						string.Join("[].", new string[] { MetadataSchema.ChartPart.Fields, MetadataSchema.ChartPartField.IsFavorite }),
						this.Fields,
						string.Format("Too many fields with a {0} option.", MetadataSchema.ChartPartField.IsFavorite)));
				}

				// Если используется пузырьковая диаграмма
				if (this.IsChartTypeBubbleAllowed == true)
				{
					// Должны быть поля для размера пузырей
					if (this.Fields.Where(f => f.Type == Enumerations.ChartFieldType.BubbleSize).Count() == 0)
					{
						this.AddValidationError(validationErrors,
							new ValidationException(
							MetadataSchema.ChartPart.Fields,
							this.Fields,
							"Es wurden keine Felder definiert, die die Blasengröße beim Blasendiagramm bestimmen."));
					}

					// Должны быть соответствия, пузырей к значениям  (Без этого - диаграмма будет искаженная, тк размер пузырей не будет рассчитываться)
					foreach (var valueField in this.Fields.Where(f => f.Type == Enumerations.ChartFieldType.Value))
					{
						if (this.Fields.Where(f => f.Type == Enumerations.ChartFieldType.BubbleSize && f.ValueNumber == valueField.ValueNumber).Count() == 0)
						{
							this.AddValidationError(validationErrors,
								new ValidationException(
								MetadataSchema.ChartPart.Fields,
								this.Fields,
								string.Format("Zum Feld '{0}' existiert kein anderes Feld, das die Blasengörße bestimmt.", valueField.Name)));
						}
					}
				}
			}

			return validationErrors;
		}

		/// <summary>
		/// Validate property.
		/// </summary>
		/// <param name="propertyName">Name of property.</param>
		public override void Validate(string propertyName)
		{
			// The base class handles shared properties first. Keys not listed below fall to the
			// default case and get only the base checks.
			base.Validate(propertyName);

			switch (propertyName)
			{
				case MetadataSchema.ChartPart.DataSourcePartnerId:
					ValidationHelper.NullValidation(MetadataSchema.ChartPart.DataSourcePartnerId, this.DataSourcePartnerId);
					ValidationHelper.StringLengthValidation(MetadataSchema.ChartPart.DataSourcePartnerId, this.DataSourcePartnerId, 10);
					break;
				case MetadataSchema.ChartPart.DataSourcePackageId:
					ValidationHelper.NullValidation(MetadataSchema.ChartPart.DataSourcePackageId, this.DataSourcePackageId);
					ValidationHelper.StringLengthValidation(MetadataSchema.ChartPart.DataSourcePackageId, this.DataSourcePackageId, 20);
					break;
				case MetadataSchema.ChartPart.DataSourceName:
					ValidationHelper.ValidateName(MetadataSchema.ChartPart.DataSourceName, this.DataSourceName, true);
					break;
				case MetadataSchema.ChartPart.ChartType:
					if (this.ChartType == Enumerations.ChartType.Undefined)
					{
						throw new ValidationNullException(MetadataSchema.ChartPart.ChartType);
					}
					break;
				case MetadataSchema.ChartPart.ChildTitleExtension:
					ValidationHelper.StringLengthValidation(MetadataSchema.ChartPart.ChildTitleExtension, this.ChildTitleExtension, 255);
					break;
				case MetadataSchema.ChartPart.NumberOfCategories:
					ValidationHelper.ValidateNegativeValue(MetadataSchema.ChartPart.NumberOfCategories, this.NumberOfCategories);
					// A category count above zero needs a summing calculation mode. NoSum requires
					// the count to be exactly zero.
					if (this.CalculationModeCategories == Enumerations.CalculationModeCategoryType.NoSum && this.NumberOfCategories > 0)
					{
						throw new ValidationException(
							MetadataSchema.ChartPart.NumberOfCategories,
							this.NumberOfCategories,
							string.Format(Resources.Error_ValueHasToBeZero, MetadataSchema.ChartPart.NumberOfCategories));
					}
					break;
				case MetadataSchema.ChartPart.TitleCategoryAxis:
					ValidationHelper.StringLengthValidation(MetadataSchema.ChartPart.TitleCategoryAxis, this.TitleCategoryAxis, 70);
					break;
				case MetadataSchema.ChartPart.TitleCategoryOthers:
					ValidationHelper.StringLengthValidation(MetadataSchema.ChartPart.TitleCategoryOthers, this.TitleCategoryOthers, 70);
					break;
				case MetadataSchema.ChartPart.TitleValueAxis:
					ValidationHelper.StringLengthValidation(MetadataSchema.ChartPart.TitleValueAxis, this.TitleValueAxis, 70);
					break;
				case MetadataSchema.ChartPart.TitleLegend:
					ValidationHelper.StringLengthValidation(MetadataSchema.ChartPart.TitleLegend, this.TitleLegend, 70);
					break;
				case MetadataSchema.ChartPart.Height:
					ValidationHelper.ValidateRange(MetadataSchema.ChartPart.Height, this.Height, 80, 760);
					break;
				case MetadataSchema.ChartPart.MinimumHeight:
					ValidationHelper.ValidateRange(MetadataSchema.ChartPart.MinimumHeight, this.MinimumHeight, 80, 300);
					break;
				case MetadataSchema.ChartPart.Refresh:
					// The range starts at -1, so -1 is accepted alongside zero and values up to
					// 120.
					ValidationHelper.ValidateRange(MetadataSchema.ChartPart.Refresh, this.Refresh, -1, 120);
					break;
				case MetadataSchema.ChartPart.RefreshNotifications:
					// A null or empty notification list passes without error; only present entries
					// are validated.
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
			return string.Format("ChartPart: Name={0}, ChartType={1} KeyValue={2}", this.Name, this.ChartType, this.KeyValue);
		}
		#endregion
	}
}
