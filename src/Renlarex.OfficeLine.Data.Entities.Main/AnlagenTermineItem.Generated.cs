/*
 * Entity for a record keyed by Anlage, ID and Mandant, holding an Intervall, an optional Anzahl, a
 * Datum, an optional tmpDatum, a Wiedervorlage string and a Timestamp. All properties read and
 * write through the base indexer and typed getters by the FieldID constants. The constructor and
 * Create set only Anlage and Mandant, while Fetch and Delete use all three key fields. This means
 * ID has to be assigned separately before an item names a single row.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System; 
	using System.ComponentModel; 
	using System.Security.Cryptography; 
	
	
	using Renlarex.Core.ComponentModel; 
	using Renlarex.OfficeLine.Data;
	
	/// <summary>
	/// Speichert anlagen Termin Vorlagen. Die Termine werden in Wiedervorlagen kopiert. Löschen, falls Anlagenbeschreibung gelöscht wird
	/// </summary>
	[Serializable]
	public class AnlagenTermineItem : EntityItem
	{
		#region Fieldnames

		public const string AnlageFieldID = "Anlage";
		public const string IDFieldID = "ID";
		public const string MandantFieldID = "Mandant";
		public const string WiedervorlageFieldID = "Wiedervorlage";
		public const string IntervallFieldID = "Intervall";
		public const string AnzahlFieldID = "Anzahl";
		public const string DatumFieldID = "Datum";
		/// <summary>
		/// This constant and its stored name start lowercase. TmpDatum and TmpDatumValue both go
		/// through it, so the field name must stay tmpDatum for both.
		/// </summary>
		public const string tmpDatumFieldID = "tmpDatum";
		public const string TimestampFieldID = "Timestamp";

		#endregion

		/// <summary>
		/// Standardkonstruktor.
		/// </summary>
		public AnlagenTermineItem()
		{

		}

		/// <summary>
		/// Konstruktor für einen Datensatz mit dem angegebenen Primärschlüsselwert.
		/// </summary>
		public AnlagenTermineItem(string anlage, short mandant)
		{
			// ID is left unset here; Delete assigns it afterwards, and callers of Create set it
			// themselves when needed.
			Anlage = anlage;
			Mandant = mandant;
		}

		/// <summary>
		/// Kopierkonstruktor der einen die Werte eines vorhandenen Datensatz in eine neue Instanz kopiert.
		/// </summary>
		public AnlagenTermineItem(AnlagenTermineItem source)
		{
			// No key field is reset after Clone, unlike in AnsprechpartnerItem's copy constructor.
			Clone(source);
		}

		#region Properties

		public string Anlage
		{
			get
			{
				return GetString(AnlageFieldID);
			}
			set
			{
				this[AnlageFieldID] = value;
			}
		}

		public int ID
		{
			get
			{
				// This is a non-nullable int read of ID, the third key field used by Fetch, Delete
				// and AnlagenTermineSet.FindItem.
				return GetInt32(IDFieldID);
			}
			set
			{
				this[IDFieldID] = value;
			}
		}
        
		public short Mandant
		{
			get
			{
				return GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}

		public string Wiedervorlage
		{
			get
			{
				return GetString(WiedervorlageFieldID);
			}
			set
			{
				this[WiedervorlageFieldID] = value;
			}
		}

		public short Intervall
		{
			get
			{
				// Intervall is a plain short with no nullable view, unlike Anzahl and TmpDatum,
				// which each have a nullable property plus a Value reader.
				return GetInt16(IntervallFieldID);
			}
			set
			{
				this[IntervallFieldID] = value;
			}
		}

		public int? Anzahl
		{
			get
			{
				// This is the nullable count. AnzahlValue reads the same field through GetInt32,
				// has no setter, and is hidden from binding and designers.
				return GetNullableInt32(AnzahlFieldID);
			}
			set
			{
				this[AnzahlFieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int AnzahlValue
		{
			get
			{
				return GetInt32(AnzahlFieldID);
			}
		}

		public DateTime Datum
		{
			get
			{
				// Datum is non-nullable and read through GetDateTime; TmpDatum is the nullable
				// date field beside it.
				return GetDateTime(DatumFieldID);
			}
			set
			{
				this[DatumFieldID] = value;
			}
		}

		public DateTime? TmpDatum
		{
			get
			{
				return GetNullableDateTime(tmpDatumFieldID);
			}
			set
			{
				this[tmpDatumFieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public DateTime TmpDatumValue
		{
			get
			{
				return GetDateTime(tmpDatumFieldID);
			}
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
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

		#endregion

		/// <summary>
		/// gibt den System.Type des Entity zurück.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(AnlagenTermineItem);
			}
		}

		#region Static methods

		public static AnlagenTermineItem Create(IEntityAdapter adapter, string anlage, short mandant)
		{
			return new AnlagenTermineItem(anlage, mandant) { Adapter = adapter };
		}

		public static AnlagenTermineItem Fetch(IEntityAdapter adapter, string anlage, int iD, short mandant)
		{
			// Defaults uncommittedSnapshot to false.
			return Fetch(adapter, anlage, iD, mandant, false);
		}

		public static AnlagenTermineItem Fetch(IEntityAdapter adapter, string anlage, int iD, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// All three key fields become clauses. For example, anlage "A1", iD 3 and mandant 1
			// yield clauses Anlage = "A1", ID = 3 and Mandant = 1.
			parameters.AddClauseParameter(AnlageFieldID, anlage);
			parameters.AddClauseParameter(IDFieldID, iD);
			parameters.AddClauseParameter(MandantFieldID, mandant);

			return Fetch(adapter, parameters);
		}

		public static AnlagenTermineItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<AnlagenTermineItem>(parameters);
		}

		public static bool Delete(IEntityAdapter adapter, string anlage, int iD, short mandant)
		{
			// The constructor covers only Anlage and Mandant, so ID is set on the next line to
			// complete the key-only item before TryDelete. Without that line the item would lack
			// its ID key field.
			var item = new AnlagenTermineItem(anlage, mandant);
			item.ID = iD;

			// Only IsSucceeded is returned; any other information from TryDelete is dropped.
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
