/*
 * Represents one price index record keyed by a short Jahr value, holding five optional decimal
 * index figures and a Timestamp byte array. Every property reads and writes through the base
 * EntityItem indexer and typed getters, using the FieldID string constants as field names. Those
 * constants link the properties to the stored fields and to the Fetch query clauses. The static
 * Create, Fetch and Delete methods take an IEntityAdapter and identify the record by Jahr alone.
 * The Fetch overloads all funnel into a single adapter call.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System; 
	using System.ComponentModel; 
	using System.Security.Cryptography; 

	
	using Renlarex.Core.ComponentModel; 
	using Renlarex.OfficeLine.Data;
	
	[Serializable]
	public class AnlagenPreisindexItem : EntityItem
	{
		#region Fieldnames

		/// <summary>
		/// These field name strings are used by the property accessors and by the Fetch clause
		/// parameters, so renaming one changes which stored field every read, write and query
		/// touches.
		/// </summary>
		public const string JahrFieldID = "Jahr";
		public const string Index1FieldID = "Index1";
		public const string Index2FieldID = "Index2";
		public const string Index3FieldID = "Index3";
		public const string Index4FieldID = "Index4";
		public const string Index5FieldID = "Index5";
		public const string TimestampFieldID = "Timestamp";

		#endregion

		/// <summary>
		/// Standardkonstruktor.
		/// </summary>
		public AnlagenPreisindexItem()
		{

		}

		/// <summary>
		/// Konstruktor für einen Datensatz mit dem angegebenen Primärschlüsselwert.
		/// </summary>
		public AnlagenPreisindexItem(short jahr)
		{
			// Only the key field is assigned; the five index fields and Timestamp are left
			// untouched.
			Jahr = jahr;
		}

		/// <summary>
		/// Kopierkonstruktor der einen die Werte eines vorhandenen Datensatz in eine neue Instanz kopiert.
		/// </summary>
		public AnlagenPreisindexItem(AnlagenPreisindexItem source)
		{
			// Unlike AnsprechpartnerItem's copy constructor, this one resets no key after Clone.
			Clone(source);
		}

		#region Properties

		public short Jahr
		{
			get
			{
				return GetInt16(JahrFieldID);
			}
			set
			{
				this[JahrFieldID] = value;
			}
		}

		public decimal? Index1
		{
			get
			{
				// This is the nullable reader for the first index. Index1Value reads the same
				// field through GetDecimal and has no setter, so writes go through Index1 or the
				// indexer.
				return GetNullableDecimal(Index1FieldID);
			}
			set
			{
				this[Index1FieldID] = value;
			}
		}

		/// <summary>
		/// Browsable(false) hides this non-nullable view from designer property lists, and
		/// HiddenForDataBinding marks it alongside, leaving Index1 as the bound property. The same
		/// pair repeats for Index2 to Index5.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal Index1Value
		{
			get
			{
				return GetDecimal(Index1FieldID);
			}
		}

		public decimal? Index2
		{
			get
			{
				return GetNullableDecimal(Index2FieldID);
			}
			set
			{
				this[Index2FieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal Index2Value
		{
			get
			{
				return GetDecimal(Index2FieldID);
			}
		}

		public decimal? Index3
		{
			get
			{
				return GetNullableDecimal(Index3FieldID);
			}
			set
			{
				this[Index3FieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal Index3Value
		{
			get
			{
				return GetDecimal(Index3FieldID);
			}
		}

		public decimal? Index4
		{
			get
			{
				return GetNullableDecimal(Index4FieldID);
			}
			set
			{
				this[Index4FieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal Index4Value
		{
			get
			{
				return GetDecimal(Index4FieldID);
			}
		}

		public decimal? Index5
		{
			get
			{
				return GetNullableDecimal(Index5FieldID);
			}
			set
			{
				this[Index5FieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal Index5Value
		{
			get
			{
				return GetDecimal(Index5FieldID);
			}
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				// Timestamp is settable but hidden from binding and designers, like the Value
				// views.
				return GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

		#endregion

		/// <summary>
		/// gibt den System.Type des Entity zurück.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				// This is fixed to this class's type; AnlagenPreisindexSet.EntityType returns the
				// same type for its items.
				return typeof(AnlagenPreisindexItem);
			}
		}

		#region Static methods

		public static AnlagenPreisindexItem Create(IEntityAdapter adapter, short jahr)
		{
			// Create builds the item with its key and assigns the adapter through the object
			// initializer; no Fetch or TryDelete call is made here.
			return new AnlagenPreisindexItem(jahr) { Adapter = adapter };
		}

		public static AnlagenPreisindexItem Fetch(IEntityAdapter adapter, short jahr)
		{
			// Defaults uncommittedSnapshot to false.
			return Fetch(adapter, jahr, false);
		}

		public static AnlagenPreisindexItem Fetch(IEntityAdapter adapter, short jahr, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			// The snapshot flag travels in the same QueryParameterList as the Jahr clause. For
			// example, Fetch(adapter, 12) becomes a list with UncommittedSnapshot false and one
			// clause Jahr = 12.
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			parameters.AddClauseParameter(JahrFieldID, jahr);

			return Fetch(adapter, parameters);
		}

		public static AnlagenPreisindexItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Every Fetch overload of this class ends here; what comes back when no row matches is
			// decided by the adapter's Fetch.
			return adapter.Fetch<AnlagenPreisindexItem>(parameters);
		}

		public static bool Delete(IEntityAdapter adapter, short jahr)
		{
			// A key-only item is built for the delete and no fetch happens first. The TryDelete
			// result is reduced to its IsSucceeded flag, so the caller learns only success or
			// failure.
			var item = new AnlagenPreisindexItem(jahr);

			return adapter.TryDelete(item).IsSucceeded;
		}

		#endregion

		/// <summary>
		/// Aktualisiert alle mit diesem Item in Beziehung stehenden kindergeordneten Items.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}
