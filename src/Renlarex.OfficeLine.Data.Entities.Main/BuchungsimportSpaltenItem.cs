/*
 * Holds one column row of an import definition, keyed by the pair of Importdefinition and Spalte.
 * The row also stores nullable Feldname and Bezeichnung strings, nullable short Datentyp and
 * Laenge values, a Pflichtfeld flag and a byte Timestamp. Values live in the base EntityItem under
 * the constant field names. The static Create, Fetch and Delete methods use both key parts and
 * delegate to an IEntityAdapter. When the row is a child of a BuchungsimportItem, that parent's
 * UpdateConstrainedData overwrites Importdefinition here with the parent's value.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;
	

	[Serializable]
	public class BuchungsimportSpaltenItem : EntityItem
	{
		/// <summary>
		/// The Importdefinition
		/// </summary>
		public const string ImportdefinitionFieldID = "Importdefinition";
		/// <summary>
		/// Field names for the property accessors. ImportdefinitionFieldID and SpalteFieldID are
		/// also the two Fetch clause names.
		/// </summary>
		public const string SpalteFieldID = "Spalte";
		public const string FeldnameFieldID = "Feldname";
		public const string BezeichnungFieldID = "Bezeichnung";
		public const string DatentypFieldID = "Datentyp";
		public const string LaengeFieldID = "Laenge";
		public const string PflichtfeldFieldID = "Pflichtfeld";
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Constructor
		/// </summary>
		public BuchungsimportSpaltenItem() : base()
		{
		}

		/// <summary>
		/// Constructor
		/// </summary>
		public BuchungsimportSpaltenItem(string importdefinition, short spalte)
		{
			// Sets both key parts, which is all that Create and Delete need.
			Importdefinition = importdefinition;
			Spalte = spalte;
		}

		/// <summary>
		/// Copy Constructor
		/// </summary>
		/// <param name="source">The source to be copied.</param>
		public BuchungsimportSpaltenItem(BuchungsimportSpaltenItem source)
		{
			// Copies through the base Clone.
			Clone(source);
		}

		/// <summary>
		/// First key part, read with plain GetString. A parent BuchungsimportItem may overwrite it
		/// so the row follows the parent's key.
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
		/// Second key part, read as a non-nullable short with no ...Value twin.
		/// </summary>
		public short Spalte
		{
			get
			{
				return GetInt16(SpalteFieldID);
			}
			set
			{
				this[SpalteFieldID] = value;
			}
		}

		public string Feldname
		{
			get
			{
				return GetNullableString(FeldnameFieldID);
			}
			set
			{
				this[FeldnameFieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public string FeldnameValue
		{
			get
			{
				return GetString(FeldnameFieldID);
			}
		}

		public string Bezeichnung
		{
			get
			{
				return GetNullableString(BezeichnungFieldID);
			}
			set
			{
				this[BezeichnungFieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public string BezeichnungValue
		{
			get
			{
				return GetString(BezeichnungFieldID);
			}
		}

		/// <summary>
		/// Nullable short; DatentypValue below reads the same field without nulls.
		/// </summary>
		public short? Datentyp
		{
			get
			{
				return GetNullableInt16(DatentypFieldID);
			}
			set
			{
				this[DatentypFieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public short DatentypValue
		{
			get
			{
				return GetInt16(DatentypFieldID);
			}
		}

		/// <summary>
		/// Nullable short with a hidden, read-only LaengeValue twin.
		/// </summary>
		public short? Laenge
		{
			get
			{
				return GetNullableInt16(LaengeFieldID);
			}
			set
			{
				this[LaengeFieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public short LaengeValue
		{
			get
			{
				return GetInt16(LaengeFieldID);
			}
		}

		/// <summary>
		/// Stored as -1 for true and 0 for false. On reading, any nonzero short counts as true.
		/// </summary>
		public bool Pflichtfeld
		{
			get
			{
				return Convert.ToBoolean(GetInt16(PflichtfeldFieldID));
			}
			set
			{
				if (value == true)
				{
					this[PflichtfeldFieldID] = (short)-1;
				}
				else
				{
					this[PflichtfeldFieldID] = (short)0;
				}
			}
		}

		/// <summary>
		/// Raw bytes of the Timestamp field, hidden from designers by Browsable(false).
		/// </summary>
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
				return typeof(BuchungsimportSpaltenItem);
			}
		}

		#endregion Additional Codes

		#region Creator

		/// <summary>
		/// Creates an unsaved row holding both key parts and the adapter.
		/// </summary>
		public static BuchungsimportSpaltenItem Create(IEntityAdapter adapter, string importdefinition, short spalte)
		{
			var result = new BuchungsimportSpaltenItem(importdefinition, spalte);
			result.Adapter = adapter;
			return result;
		}
		#endregion

		#region Fetchers

		/// <summary>
		/// Passes false for uncommittedSnapshot.
		/// </summary>
		public static BuchungsimportSpaltenItem Fetch(IEntityAdapter adapter, string importdefinition, short spalte)
		{
			return Fetch(adapter, importdefinition, spalte, false);
		}

		/// <summary>
		/// Both key parts must be supplied to request a single row.
		/// </summary>
		public static BuchungsimportSpaltenItem Fetch(IEntityAdapter adapter, string importdefinition, short spalte, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(BuchungsimportSpaltenItem.ImportdefinitionFieldID, importdefinition);
			// Adds the column number as a second clause. For example, importdefinition "X" and
			// spalte 3 yield clauses Importdefinition="X" and Spalte=3.
			parameters.AddClauseParameter(BuchungsimportSpaltenItem.SpalteFieldID, spalte);
			return Fetch(adapter, parameters);
		}

		public static BuchungsimportSpaltenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<BuchungsimportSpaltenItem>(parameters);
		}
		#endregion

		#region Deleter

		/// <summary>
		/// Deletes by the composite key. A throwaway row holding both key parts is passed to
		/// TryDelete, and IsSucceeded is returned.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, string importdefinition, short spalte)
		{
			var tempEntity = new BuchungsimportSpaltenItem(importdefinition, spalte);
			return adapter.TryDelete(tempEntity).IsSucceeded;
		}
		#endregion
        #region Updater
        /// <summary>
        /// Empty because this row has no child entities of its own.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
        #endregion
    }
}
