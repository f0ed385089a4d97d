/*
 * Defines an entity item whose column values are held by the EntityItem base and reached by
 * field-name key, plus a set type that loads rows of the same table through an IEntityAdapter.
 * Each property getter passes one of the FieldID constants to a typed base getter, and each setter
 * stores through the indexer under the same key, so a constant and its property must stay in step.
 * Optional columns come in pairs: a nullable property and a hidden ...Value property that reads
 * the same key through the non-nullable getter. The item has no key-based Fetch or Delete, so rows
 * are reached by loading the set, whose Fetch overloads all end in the one taking a
 * QueryParameterList.
 */
using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Item for Entity TempVESRImport mapped to table 'TempVESRImport' in database.
	/// </summary>
	[Serializable]
	public class TempVESRImportItem : EntityItem
	{
		#region Ctors
		/// <summary>
		/// Default constructor
		/// </summary>
		public TempVESRImportItem(): base() { }

		/// <summary>
		/// Copy constructor
		/// </summary>
		public TempVESRImportItem(TempVESRImportItem source)
		{
			// The cast to EntityItem selects the base Clone, which takes over the source's field
			// values instead of setting each property here.
			Clone((EntityItem) source);
		}
		#endregion

		#region BusinessFields
		/// <summary>
		/// These strings are the keys used both by the typed getters and by the indexer, so
		/// renaming one without the matching column breaks reads and writes of that field; the same
		/// names also serve as clause parameter names for QueryParameterList filters.
		/// </summary>
		public const string ConnIdFieldID = "ConnId";
		public const string IstTyp4FieldID = "IstTyp4";
		public const string TransaktionsartFieldID = "Transaktionsart";
		public const string TeilnehmerNrFieldID = "TeilnehmerNr";
		public const string ReferenznummerFieldID = "Referenznummer";
		public const string BESRTeilnehmerFieldID = "BESRTeilnehmer";
		public const string SachkontoFieldID = "Sachkonto";
		public const string OPNrFieldID = "OPNr";
		public const string KundenNrFieldID = "KundenNr";
		public const string AdresseFieldID = "Adresse";
		public const string WkzFieldID = "Wkz";
		public const string BetragFieldID = "Betrag";
		public const string SkontoFieldID = "Skonto";
		public const string AufgabedatumFieldID = "Aufgabedatum";
		public const string VerarbeitungsdatumFieldID = "Verarbeitungsdatum";
		public const string GutschriftsdatumFieldID = "Gutschriftsdatum";
		public const string MikrofilmNrFieldID = "MikrofilmNr";
		public const string WkzEinzahlungstaxenFieldID = "WkzEinzahlungstaxen";
		public const string EinzahlungstaxenFieldID = "Einzahlungstaxen";
		public const string StatusFieldID = "Status";
		public const string RejectcodeFieldID = "Rejectcode";
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Field properties

		/// <summary>
		/// ConnId has no nullable twin, so it is read through the plain Int32 getter.
		/// </summary>
		public int ConnId
		{
			get
			{
				return GetInt32(ConnIdFieldID);
			}
			set
			{
				this[ConnIdFieldID] = value;
			}
		}
		/// <summary>
		/// The column holds a short and the property turns it into a bool in both directions.
		/// </summary>
		public bool IstTyp4
		{
			get
			{
				// Convert.ToBoolean treats any nonzero short as true: a stored -1 gives true, 0
				// gives false, and a stored 1 would also give true.
				return Convert.ToBoolean(GetInt16(IstTyp4FieldID));
			}
			set
			{
				// Writes -1 for true and 0 for false, so a value read back and written again is
				// normalised to one of these two shorts.
				if (value)
					this[IstTyp4FieldID] = ((short) -1);
				else
					this[IstTyp4FieldID] = ((short) 0);
			}
		}
		/// <summary>
		/// Text columns return through GetNullableString so callers can tell a missing value from a
		/// present one; the matching ...Value property reads the same key through GetString.
		/// </summary>
		public string Transaktionsart
		{
			get
			{
				return GetNullableString(TransaktionsartFieldID);
			}
			set
			{
				this[TransaktionsartFieldID] = value;
			}
		}
		/// <summary>
		/// Browsable(false) hides this companion from property grids and designers, and the extra
		/// attribute keeps it out of data binding, so bound views show only the nullable property.
		/// </summary>
		[HiddenForDataBindingAttribute, Browsable(false)]
		public string TransaktionsartValue
		{
			get
			{
				return GetString(TransaktionsartFieldID);
			}
		}
		public string TeilnehmerNr
		{
			get
			{
				return GetNullableString(TeilnehmerNrFieldID);
			}
			set
			{
				this[TeilnehmerNrFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute, Browsable(false)]
		public string TeilnehmerNrValue
		{
			get
			{
				return GetString(TeilnehmerNrFieldID);
			}
		}
		public string Referenznummer
		{
			get
			{
				return GetNullableString(ReferenznummerFieldID);
			}
			set
			{
				this[ReferenznummerFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute, Browsable(false)]
		public string ReferenznummerValue
		{
			get
			{
				return GetString(ReferenznummerFieldID);
			}
		}
		public string BESRTeilnehmer
		{
			get
			{
				return GetNullableString(BESRTeilnehmerFieldID);
			}
			set
			{
				this[BESRTeilnehmerFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute, Browsable(false)]
		public string BESRTeilnehmerValue
		{
			get
			{
				return GetString(BESRTeilnehmerFieldID);
			}
		}
		public string Sachkonto
		{
			get
			{
				return GetNullableString(SachkontoFieldID);
			}
			set
			{
				this[SachkontoFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute, Browsable(false)]
		public string SachkontoValue
		{
			get
			{
				return GetString(SachkontoFieldID);
			}
		}
		public string OPNr
		{
			get
			{
				return GetNullableString(OPNrFieldID);
			}
			set
			{
				this[OPNrFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute, Browsable(false)]
		public string OPNrValue
		{
			get
			{
				return GetString(OPNrFieldID);
			}
		}
		public string KundenNr
		{
			get
			{
				return GetNullableString(KundenNrFieldID);
			}
			set
			{
				this[KundenNrFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute, Browsable(false)]
		public string KundenNrValue
		{
			get
			{
				return GetString(KundenNrFieldID);
			}
		}
		/// <summary>
		/// The setter accepts null, which is stored under the key like any other value;
		/// AdresseValue reads the same key as a plain int.
		/// </summary>
		public int? Adresse
		{
			get
			{
				return GetNullableInt32(AdresseFieldID);
			}
			set
			{
				this[AdresseFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute, Browsable(false)]
		public int AdresseValue
		{
			get
			{
				return GetInt32(AdresseFieldID);
			}
		}
		public string Wkz
		{
			get
			{
				return GetNullableString(WkzFieldID);
			}
			set
			{
				this[WkzFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute, Browsable(false)]
		public string WkzValue
		{
			get
			{
				return GetString(WkzFieldID);
			}
		}
		/// <summary>
		/// Amounts are decimal? so an unset amount stays distinguishable from zero; BetragValue
		/// reads the same key without the nullable wrapper.
		/// </summary>
		public decimal? Betrag
		{
			get
			{
				return GetNullableDecimal(BetragFieldID);
			}
			set
			{
				this[BetragFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute, Browsable(false)]
		public decimal BetragValue
		{
			get
			{
				return GetDecimal(BetragFieldID);
			}
		}
		public decimal? Skonto
		{
			get
			{
				return GetNullableDecimal(SkontoFieldID);
			}
			set
			{
				this[SkontoFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute, Browsable(false)]
		public decimal SkontoValue
		{
			get
			{
				return GetDecimal(SkontoFieldID);
			}
		}
		public DateTime? Aufgabedatum
		{
			get
			{
				return GetNullableDateTime(AufgabedatumFieldID);
			}
			set
			{
				this[AufgabedatumFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute, Browsable(false)]
		public DateTime AufgabedatumValue
		{
			get
			{
				return GetDateTime(AufgabedatumFieldID);
			}
		}
		public DateTime? Verarbeitungsdatum
		{
			get
			{
				return GetNullableDateTime(VerarbeitungsdatumFieldID);
			}
			set
			{
				this[VerarbeitungsdatumFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute, Browsable(false)]
		public DateTime VerarbeitungsdatumValue
		{
			get
			{
				return GetDateTime(VerarbeitungsdatumFieldID);
			}
		}
		public DateTime? Gutschriftsdatum
		{
			get
			{
				return GetNullableDateTime(GutschriftsdatumFieldID);
			}
			set
			{
				this[GutschriftsdatumFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute, Browsable(false)]
		public DateTime GutschriftsdatumValue
		{
			get
			{
				return GetDateTime(GutschriftsdatumFieldID);
			}
		}
		public string MikrofilmNr
		{
			get
			{
				return GetNullableString(MikrofilmNrFieldID);
			}
			set
			{
				this[MikrofilmNrFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute, Browsable(false)]
		public string MikrofilmNrValue
		{
			get
			{
				return GetString(MikrofilmNrFieldID);
			}
		}
		public string WkzEinzahlungstaxen
		{
			get
			{
				return GetNullableString(WkzEinzahlungstaxenFieldID);
			}
			set
			{
				this[WkzEinzahlungstaxenFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute, Browsable(false)]
		public string WkzEinzahlungstaxenValue
		{
			get
			{
				return GetString(WkzEinzahlungstaxenFieldID);
			}
		}
		public decimal? Einzahlungstaxen
		{
			get
			{
				return GetNullableDecimal(EinzahlungstaxenFieldID);
			}
			set
			{
				this[EinzahlungstaxenFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute, Browsable(false)]
		public decimal EinzahlungstaxenValue
		{
			get
			{
				return GetDecimal(EinzahlungstaxenFieldID);
			}
		}
		/// <summary>
		/// Status is stored as a nullable short, and StatusValue reads it as a plain short.
		/// </summary>
		public short? Status
		{
			get
			{
				return GetNullableInt16(StatusFieldID);
			}
			set
			{
				this[StatusFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute, Browsable(false)]
		public short StatusValue
		{
			get
			{
				return GetInt16(StatusFieldID);
			}
		}
		public string Rejectcode
		{
			get
			{
				return GetNullableString(RejectcodeFieldID);
			}
			set
			{
				this[RejectcodeFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute, Browsable(false)]
		public string RejectcodeValue
		{
			get
			{
				return GetString(RejectcodeFieldID);
			}
		}
		/// <summary>
		/// The timestamp is a byte array kept out of binding and property grids; the setter stores
		/// whatever array it is given under the key.
		/// </summary>
		[HiddenForDataBindingAttribute, Browsable(false)]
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

		#region EntityType override
		/// <summary>
		/// Type of entity item
		/// </summary>
		public override Type EntityType
		{
			// Reports the item's own type to the base class.
			get
			{
				return typeof(TempVESRImportItem);
			}
		}
		#endregion

		#region Factory methods
		/// <summary>
		/// Creates a new instance of the EntityItem class.
		/// </summary>
		public static TempVESRImportItem Create(IEntityAdapter adapter)
		{
			// The parameterless constructor leaves Adapter unset, so this factory is the path that
			// yields an item already tied to an adapter; no key is set because this entity has no
			// key constructor.
			TempVESRImportItem result = new TempVESRImportItem();
			result.Adapter = adapter;

			return result;
		}
		#endregion

        #region Constrained data support

        /// <summary>
        /// Overrides the base hook with no action, so a child entity passed in leaves this item
        /// unchanged.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }

        #endregion
	}

	/// <summary>
	/// EntitySet for TempVESRImport.
	/// </summary>
	[Serializable]
	public class TempVESRImportSet : EntitySet<TempVESRImportItem>
	{
		/// <summary>
		/// Default constructor
		/// </summary>
		public TempVESRImportSet()
		{

		}

		#region EntityType override
		/// <summary>
		/// Type of entity set
		/// </summary>
		public override Type EntityType
		{
			// The set reports the item type, not its own, so both classes in this file answer
			// EntityType with TempVESRImportItem.
			get
			{
				return typeof(TempVESRImportItem);
			}
		}
		#endregion

		#region Factory methods

		#region Fetch methods

		/// <summary>
		/// Creates a new instance of the EntitySet class and fetches the contents of the table.
		/// </summary>
		public static TempVESRImportSet Fetch(IEntityAdapter adapter)
		{
			// Defaults to a normal read; pass true through the next overload to read without
			// locking.
			return Fetch(adapter, false);
		}


		/// <summary>
		/// Creates a new instance of the EntitySet class and fetches the contents of the table.
		/// </summary>
		/// <param name="uncommittedSnapshot">
		/// When set to True the tranasction isolation level is set to ReadUncommitted and the 
		/// table is fetched as-is without any locking. This implies the risk of fetching uncommitted
		/// data and creating invalid data structures in memory!
		/// Using READ UNCOMMITTED is usually safe for rather static tables where transactional integrity is not important. 
		/// </param>
		public static TempVESRImportSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			// No clause parameters are added, so the only setting carried to the adapter is the
			// isolation flag and the whole table is loaded.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}

		
		/// <summary>
		/// Creates a new instance of the EntitySet class and fetches the contents of the table according to the parameters specified.
		/// </summary>
		public static TempVESRImportSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Every Fetch overload of the set ends here, and the adapter builds and fills the set
			// from the parameters.
			return adapter.Fetch<TempVESRImportSet>(parameters);
		}
		
		#endregion

		#endregion
	}
}
