using System;
using System.Collections;
using System.Collections.Generic;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Utilities;
using PartType = Renlarex.Shared.RealTimeData.Common.Enumerations.PartType;

namespace Renlarex.Shared.RealTimeData.Common
{
	/// <summary>
	/// Prescribes key field
	/// </summary>
	[Serializable]
	[MetadataType]
	public class PivotPart : Part
	{
		/// <summary>
		/// Six defaults are filled by Initialize, so the capacity passed to the base is raised by
		/// that count.
		/// </summary>
		private const int DefaultValuesCount = 6;

		#region ctor



		/// <summary>
		/// Ctor
		/// </summary>
		public PivotPart()
			: this(0, 0)
		{
		}

		/// <summary>
		/// Ctor
		/// </summary>
		/// <param name="capacity">default value: 0</param>
		/// <param name="childrenCapacity">default value: 0</param>
		public PivotPart(int capacity, int childrenCapacity)
			: base(capacity + DefaultValuesCount, childrenCapacity)
		{
			// Only the capacity constructor fills defaults; the container constructor leaves
			// existing values as they are.
			Initialize();
		}

		/// <summary>
		/// Ctor
		/// </summary>
		/// <param name="container"></param>
		public PivotPart(IDataContainerElement container)
			: base(container)
		{
		}

		private void Initialize()
		{
			Fill(nameof(Type), PartType.Pivot);
			Fill(nameof(IsAvailableForMenu), false);
			Fill(nameof(Height), 300);
			Fill(nameof(MinimumHeight), 120);
			Fill(nameof(Refresh), (short)0);
			// -1 marks a chart height that has not been set.
			Fill(nameof(ChartHeight), -1d);
		}
		#endregion

		#region properties

		/// <summary>
		/// For serialization
		/// </summary>
		[MetadataProperty]
		public DataSourceReferences DataSourceReferences { get => GetChild(() => new DataSourceReferences()); set => SetChild(value); }

		/// <summary>
		/// Data sources
		/// </summary>
		[MetadataProperty]
		public DataSources DataSources { get => GetChild(() => new DataSources()); set => SetChild(value); }

		/// <summary>
		/// Prescribes whether the list
		/// should show up in the menu as company
		/// data
		/// </summary>
		[MetadataProperty(DefaultValue = false)]
		public bool IsAvailableForMenu { get => GetValue<bool>(); set => this[nameof(IsAvailableForMenu)] = value; }

		/// <summary>
		/// For serialization
		/// </summary>
		[MetadataProperty]
		public string SelectionPartPartnerId { get => GetValue<string>(); set => this[nameof(SelectionPartPartnerId)] = value; }

		/// <summary>
		/// For serialization
		/// </summary>
		[MetadataProperty]
		public string SelectionPartPackageId { get => GetValue<string>(); set => this[nameof(SelectionPartPackageId)] = value; }

		/// <summary>
		/// For serialization
		/// </summary>
		[MetadataProperty]
		public string SelectionPartName { get => GetValue<string>(); set => this[nameof(SelectionPartName)] = value; }

		// no serialization
		/// <summary>
		/// no serialization
		/// </summary>
		public string SelectionPartFullName
		{
			get
			{
				// Yields an empty string unless all three parts are present, so a partial
				// reference never builds a key.
				return !(string.IsNullOrEmpty(SelectionPartName) || string.IsNullOrEmpty(SelectionPartPartnerId) || string.IsNullOrEmpty(SelectionPartPackageId))
						   ? Formatting.BuildMetadataSolutionKey(SelectionPartName, SelectionPartPartnerId, SelectionPartPackageId)
						   : "";
			}
		}

		/// <summary>
		/// Selection part
		/// </summary>
		public SelectionPart SelectionPart
		{
			get
			{
				return GetChild<SelectionPart>();
			}
			set
			{
				SetChild(value);
			}
		}

		/// <summary>
		/// Fields
		/// </summary>
		[MetadataProperty]
		public PivotPartFields Fields { get => GetChild(() => new PivotPartFields()); set => SetChild(value); }

		/// <summary>
		/// named filters
		/// </summary>
		public FilterConfigurations NamedFilters { get => GetChild(() => new FilterConfigurations()); set => SetChild(value); }

		/// <summary>
		/// Wird für Situation benötigt, in der mehrere DataSources mit gleichen Feldern existieren, und es soll die andere davon genommen.
		/// (single data source)
		/// </summary>
		public int SelectedDataSourceIndex { get => GetValue<int>(); set => this[nameof(SelectedDataSourceIndex)] = value; }

		/// <summary>
		/// Chart height
		/// </summary>
		public double ChartHeight { get => GetValue<double>(); set => this[nameof(ChartHeight)] = value; }

		/// <summary>
		/// Path for permission (desktop)
		/// </summary>
		[MetadataProperty]
		public string PermissionPathDesktop { get => GetValue<string>(); set => this[nameof(PermissionPathDesktop)] = value; }

		#endregion

		#region validation

		/// <summary>
		/// Validate all properties
		/// </summary>
		public override void Validate()
		{
			base.Validate();
			Validate("IsAvailableForMenu");
			Validate("DataSourceReferences");
			Validate("Height");
			Validate("MinimumHeight");
			// "ASC" is not a property; it is the key for the field-order check in
			// Validate(string).
			Validate("ASC");
			Validate("PermissionPathDesktop");
		}

		public override SortedList<string, ValidationException> EvalValidate()
		{
			var errors = base.EvalValidate();
			EvalValidate(errors, "IsAvailableForMenu");
			EvalValidate(errors, "DataSourceReferences");
			EvalValidate(errors, "Height");
			EvalValidate(errors, "MinimumHeight");
			EvalValidate(errors, "ASC");
			EvalValidate(errors, "PermissionPathDesktop");
			return errors;
		}

		public override void Validate(string propertyName)
		{
			base.Validate(propertyName);

			switch (propertyName)
			{
				case "ASC":
					// With no fields there is no order to check and no error is raised.
					if (Fields.Count > 0)
					{
						//Sortierung für die Felder erfolgt über ValueNumber. "0" bedeutet nicht histogrammiert.
						int[,] sortCounters = new int[3, 9];
						string s = "";
						foreach (PivotPartField field in Fields)
						{
							switch (field.Type.Value)
							{
								case Enumerations.PivotPartFieldType.RowCaption:
								case Enumerations.PivotPartFieldType.ColumnCaption:
								case Enumerations.PivotPartFieldType.PivotValue:
									// Row, column and value fields need a number from 1 to 8; an
									// out-of-range field is reported and skipped, not counted.
									if (field.ValueNumber > 8 || field.ValueNumber < 1)
									{
										s += "Die Eigenschaft " + field.Name + ": Eine Reihenfolge darf nur für Pivot-Zeilenbeschriftungen, Pivot-Spaltenbeschriftungen und Pivot-Werte vergeben werden. ";
										continue;
									}
									// Indexing by (int)field.Type assumes row, column and value
									// are 0, 1 and 2, matching the loop over type below.
									sortCounters[(int)field.Type, field.ValueNumber]++;
									break;
								default:
									// Any other field type must keep ValueNumber 0.
									if (field.ValueNumber != 0)
										s += "Die Eigenschaft " + field.Name + ": darf keine Reihenfolge vergeben werden! ";
									break;
							}
						}

						//feld 0={zeile, spalte, wert}, 1-n - indizes der Sortierung je feldtyp
						//nummern in den Feldern in anzahl von okkuranzen, 0 heisst, dass eine nr noch nicht vergeben wurde; gap - wenn 1 zwischen 2 okk in liste nicht existiert.
						string errorMessages;

						// For each type, numbers 1 to 8 must be used at most once and without gaps
						// before a used number.
						for (int type = 0; type <= 2; type++)
						{
							errorMessages = "";
							switch (type)
							{
								case 0:
									errorMessages = "die Zeilenbeschriftung";
									break;
								case 1:
									errorMessages = "die Spaltenschriftung";
									break;
								case 2:
									errorMessages = "den Wert";
									break;
							}
							// 9 means no gap seen yet; the first unused number i sets gapstart to
							// i - 1, the last number in use.
							byte gapstart = 9;
							for (int i = 1; i <= 8; i++)
							{
								switch (sortCounters[type, i])
								{
									case 0:
										if (gapstart == 9)
											gapstart = (byte)(i - 1);
										continue;
									case 1:
										// Example: 1 and 4 used, 2 and 3 free gives gapstart 1, so
										// at 4 it reports "between 1 and 4" with entries missing.
										if (i > gapstart)
										{
											s += " Zwischen " + gapstart + " und " + i + " in der Sortierreihenfolge für " + errorMessages;
											if (i - gapstart > 2)
											{
												s += " fehlen Einträge. ";
												continue;
											}
											s += " fehlt ein Eintrag. ";
											continue;
										}
										continue;
									default:
										// A number used more than once is reported with its count;
										// checking goes on to the next number.
										s += " Die Nummer " + i + " in der Reihenfolge für " + errorMessages + " ist " + sortCounters[type, i] + " mal vergeben";
										break;
								}
							}
						}
						// All problems are gathered into one message and thrown once, so the user
						// sees every error together.
						if (s.Length > 0)
						{
							throw new ValidationException(propertyName, null, "Fehler in der Feldnummerierung: " + s);
						}
					}
					break;
				case "Height":
					// Allowed height is 80 to 760 pixels inclusive; the default of 300 falls
					// inside.
					if (Height < 80 || Height > 760)
					{
						throw new ValidationException(propertyName, null, "Bitte bestimmen Sie die Höhe von 80 bis 760 Pixel.");
					}
					break;
				case "MinimumHeight":
					if (MinimumHeight < 80 || MinimumHeight > 300)
					{
						throw new ValidationException(propertyName, null, "Bitte bestimmen Sie die Minimum-Höhe von 80 bis 300 Pixel.");
					}
					break;
				case "DataSourceReferences":
					if (DataSourceReferences == null)
					{
						throw new ValidationException(propertyName, null, "DataSourceReferences = null");
					}
					// Between 1 and 64 data source references are allowed.
					if (DataSourceReferences.Count == 0)
					{
						throw new ValidationException(propertyName, null, "Ein Pivot-Element muss mindestens eine Datenquelle enthalten.");
					}
					if (DataSourceReferences.Count > 64)
					{
						throw new ValidationException(propertyName, null, "Ein Pivot-Element darf höchstens 64 Datenquelle enthalten.");
					}
					break;
				case "SelectionPartPartnerId":
					// Selection part id fields are optional; length is only checked when a value
					// is set.
					if (!string.IsNullOrEmpty(SelectionPartPartnerId))
					{
						ValidationHelper.StringLengthValidation(propertyName, SelectionPartPartnerId, 10);
					}
					break;
				case "SelectionPartPackageId":
					if (!string.IsNullOrEmpty(SelectionPartPackageId))
					{
						ValidationHelper.StringLengthValidation(propertyName, SelectionPartPackageId, 20);
					}
					break;
				case "SelectionPartName":
					if (!string.IsNullOrEmpty(SelectionPartName))
					{
						ValidationHelper.StringLengthValidation(propertyName, SelectionPartName, 50);
					}
					break;
				case "PermissionPathDesktop":
					// PermissionPathDesktop is length-checked even when empty, unlike the optional
					// ids above.
					ValidationHelper.StringLengthValidation(propertyName, PermissionPathDesktop, 100);
					break;
			}
		}

		#endregion

		#region ToString()

		public override string ToString()
		{
			return string.Format("PivotPart: Name={0}, KeyValue={1}", Name, KeyValue);
		}

		#endregion
	}

	/// <summary>
	/// Class representing a collection of <see cref="PivotPart">pivot parts</see>.
	/// </summary>
	[Serializable]
	public class PivotParts : DataContainerSet<PivotPart>
	{
		#region ctor

		/// <summary>
		/// Initializes an instance of <see cref="PivotParts"/>.
		/// </summary>
		public PivotParts()
		{
		}

		/// <summary>
		/// Initializes an instance of <see cref="PivotParts"/>.
		/// </summary>
		/// <param name="element"></param><exception cref="T:System.ArgumentException">Thrown when the <see cref="T:Renlarex.Core.Data.IDataContainerElement" /> is null.</exception>
		public PivotParts(IDataContainerElement element)
			: base(element)
		{
		}

		#endregion

		#region ToString()

		public override string ToString()
		{
			return string.Format("PivotParts: Count={0}", Count);
		}

		#endregion
	}
}
