/*
 * Holds one import definition, identified by the string Importdefinition, with formatting settings
 * and a byte Timestamp stored in the base EntityItem. Its column rows are reached through
 * RelatedBuchungsimportSpalten. That property loads the rows once, caches them in Container, and
 * makes this item their parent. The UpdateConstrainedData override keeps each column row's
 * Importdefinition equal to the parent's. The static Create, Fetch and Delete methods take the key
 * string and delegate to an IEntityAdapter.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;
	

	[Serializable]
	public class BuchungsimportItem : EntityItem
	{
		/// <summary>
		/// The Importdefinition
		/// </summary>
		public const string ImportdefinitionFieldID = "Importdefinition";
		/// <summary>
		/// Field names used by the property accessors. The Importdefinition name above is also the
		/// only Fetch clause.
		/// </summary>
		public const string SpaltentitelFieldID = "Spaltentitel";
		public const string SpaltentrennzeichenFieldID = "Spaltentrennzeichen";
		public const string TextbegrenzungszeichenFieldID = "Textbegrenzungszeichen";
		public const string DezimaltrennzeichenFieldID = "Dezimaltrennzeichen";
		public const string FormatFieldID = "Format";
		public const string Oem2AnsiFieldID = "Oem2Ansi";
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Constructor
		/// </summary>
		public BuchungsimportItem() : base()
		{
		}

		/// <summary>
		/// Constructor
		/// </summary>
		public BuchungsimportItem(string importdefinition)
		{
			// Sets only the key, which is all that Create and Delete need.
			Importdefinition = importdefinition;
		}

		/// <summary>
		/// Copy Constructor
		/// </summary>
		/// <param name="source">The source to be copied.</param>
		public BuchungsimportItem(BuchungsimportItem source)
		{
			// Takes over source's data through the base Clone.
			Clone(source);
		}

		/// <summary>
		/// The key uses the plain GetString rather than a nullable getter, and it has no ...Value
		/// twin.
		/// </summary>
		public string Importdefinition
		{
			get
			{
				return GetString(ImportdefinitionFieldID);
			}
			set
			{
				this[ImportdefinitionFieldID] = value;
			}
		}

		/// <summary>
		/// Boolean view over a short field. True is written as -1 and false as 0, and any nonzero
		/// short reads back as true.
		/// </summary>
		public bool Spaltentitel
		{
			get
			{
				return Convert.ToBoolean(GetInt16(SpaltentitelFieldID));
			}
			set
			{
				if (value == true)
				{
					this[SpaltentitelFieldID] = (short)-1;
				}
				else
				{
					this[SpaltentitelFieldID] = (short)0;
				}
			}
		}

		/// <summary>
		/// Nullable int with a hidden non-nullable SpaltentrennzeichenValue twin.
		/// </summary>
		public int? Spaltentrennzeichen
		{
			get
			{
				return GetNullableInt32(SpaltentrennzeichenFieldID);
			}
			set
			{
				this[SpaltentrennzeichenFieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public int SpaltentrennzeichenValue
		{
			get
			{
				return GetInt32(SpaltentrennzeichenFieldID);
			}
		}

		public string Textbegrenzungszeichen
		{
			get
			{
				return GetNullableString(TextbegrenzungszeichenFieldID);
			}
			set
			{
				this[TextbegrenzungszeichenFieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public string TextbegrenzungszeichenValue
		{
			get
			{
				return GetString(TextbegrenzungszeichenFieldID);
			}
		}

		public string Dezimaltrennzeichen
		{
			get
			{
				return GetNullableString(DezimaltrennzeichenFieldID);
			}
			set
			{
				this[DezimaltrennzeichenFieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public string DezimaltrennzeichenValue
		{
			get
			{
				return GetString(DezimaltrennzeichenFieldID);
			}
		}

		public short? Format
		{
			get
			{
				return GetNullableInt16(FormatFieldID);
			}
			set
			{
				this[FormatFieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public short FormatValue
		{
			get
			{
				return GetInt16(FormatFieldID);
			}
		}

		/// <summary>
		/// Uses the same encoding as Spaltentitel: -1 or 0 on write, nonzero means true on read.
		/// </summary>
		public bool Oem2Ansi
		{
			get
			{
				return Convert.ToBoolean(GetInt16(Oem2AnsiFieldID));
			}
			set
			{
				if (value == true)
				{
					this[Oem2AnsiFieldID] = (short)-1;
				}
				else
				{
					this[Oem2AnsiFieldID] = (short)0;
				}
			}
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				return GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

		#region Additional Codes

		/// <summary>
		/// Gets the type of the entity.
		/// </summary>
		/// <value>The type of the entity.</value>
		public override Type EntityType
		{
			get
			{
				return typeof(BuchungsimportItem);
			}
		}

		/// <summary>
		/// Lazily loaded column rows of this definition, cached in Container under the key
		/// "RelatedBuchungsimportSpalten".
		/// </summary>
		[TypeContained(typeof(BuchungsimportSpaltenItem))]
		public BuchungsimportSpaltenSet RelatedBuchungsimportSpalten
		{
			get
			{
				// A null result means the set has not been built yet for this item.
				var result = (BuchungsimportSpaltenSet)Container.GetChild("RelatedBuchungsimportSpalten");
				if (result == null)
				{
					// This call fetches from the adapter, or returns an empty set when the item is
					// still new.
					result = GetRelatedBuchungsimportSpalten();
					// Makes this item the set's Parent.
					result.Parent = this;
					// After caching, later reads return the same set instance instead of fetching
					// again.
					Container.AddChild("RelatedBuchungsimportSpalten", result);
				}
				return result;
			}
		}
		#endregion Additional Codes

		#region Creator

		/// <summary>
		/// Creates an unsaved item carrying only its key and the adapter.
		/// </summary>
		public static BuchungsimportItem Create(IEntityAdapter adapter, string importdefinition)
		{
			var result = new BuchungsimportItem(importdefinition);
			result.Adapter = adapter;
			return result;
		}
		#endregion

		#region Fetchers

		/// <summary>
		/// Defaults uncommittedSnapshot to false.
		/// </summary>
		public static BuchungsimportItem Fetch(IEntityAdapter adapter, string importdefinition)
		{
			return Fetch(adapter, importdefinition, false);
		}

		public static BuchungsimportItem Fetch(IEntityAdapter adapter, string importdefinition, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filters on the Importdefinition field, the sole key of this entity.
			parameters.AddClauseParameter(BuchungsimportItem.ImportdefinitionFieldID, importdefinition);
			return Fetch(adapter, parameters);
		}

		public static BuchungsimportItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<BuchungsimportItem>(parameters);
		}
		#endregion

		#region Deleter

		/// <summary>
		/// Builds a key-only item through the string constructor and reports whether TryDelete
		/// succeeded.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, string importdefinition)
		{
			var tempEntity = new BuchungsimportItem(importdefinition);
			return adapter.TryDelete(tempEntity).IsSucceeded;
		}

		#endregion

		#region Extra Related Data Fetchers

		public BuchungsimportSpaltenSet GetRelatedBuchungsimportSpalten()
		{
			// A new item has not been stored yet, so there are no column rows to fetch; an empty
			// set is returned instead.
			if (State == EntityDataState.New)
			{
				return new BuchungsimportSpaltenSet();
			}
			// Loads the column rows belonging to this definition's key, with uncommittedSnapshot
			// false.
			return BuchungsimportSpaltenSet.Fetch(Adapter, @Importdefinition, false);
		}
		#endregion
        #region Updater
        /// <summary>
        /// Receives a child entity and, for column rows, copies this item's key into it. A row
        /// therefore belongs to whatever Importdefinition the parent holds at that moment.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
			// Other kinds of child are left untouched.
			if (childEntity is BuchungsimportSpaltenItem)
			{
				((BuchungsimportSpaltenItem)childEntity).Importdefinition = this.Importdefinition;
			}
		}
        #endregion
    }
}
