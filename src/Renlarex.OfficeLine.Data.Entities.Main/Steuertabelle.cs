using System;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region SteuertabelleItem

	/// <summary>
	/// This class represents a single steuertabelle entity record.
	/// </summary>
	[System.Serializable]
	public class SteuertabelleItem : EntityItem
	{
		/// <summary>
		/// The entity <see cref="SteuertabelleItem"/>'s data field <b>steuercode</b> (steuercode).
		/// </summary>
		public const string SteuercodeFieldID = "Steuercode";
		/// <summary>
		/// The entity <see cref="SteuertabelleItem"/>'s data field <b>land</b> (land).
		/// </summary>
		public const string LandFieldID = "Land";
		/// <summary>
		/// The entity <see cref="SteuertabelleItem"/>'s data field <b>bezeichnung</b> (bezeichnung).
		/// </summary>
		public const string BezeichnungFieldID = "Bezeichnung";
		/// <summary>
		/// The entity <see cref="SteuertabelleItem"/>'s data field <b>steuertyp</b> (steuertyp).
		/// </summary>
		public const string SteuertypFieldID = "Steuertyp";
		/// <summary>
		/// The entity <see cref="SteuertabelleItem"/>'s data field <b>steuerberechnung</b> (steuerberechnung).
		/// </summary>
		public const string SteuerberechnungFieldID = "Steuerberechnung";
		/// <summary>
		/// The entity <see cref="SteuertabelleItem"/>'s data field <b>steuerattribut</b> (steuerattribut).
		/// </summary>
		public const string SteuerattributFieldID = "Steuerattribut";
		/// <summary>
		/// The entity <see cref="SteuertabelleItem"/>'s data field <b>steuersatz</b> (steuersatz).
		/// </summary>
		public const string SteuersatzFieldID = "Steuersatz";
		/// <summary>
		/// The entity <see cref="SteuertabelleItem"/>'s data field <b>gueltigAb</b> (gueltigAb).
		/// </summary>
		public const string GueltigAbFieldID = "GueltigAb";
		/// <summary>
		/// The entity <see cref="SteuertabelleItem"/>'s data field <b>altBuchenAuf</b> (altBuchenAuf).
		/// </summary>
		public const string AltBuchenAufFieldID = "AltBuchenAuf";
		/// <summary>
		/// The entity <see cref="SteuertabelleItem"/>'s data field <b>altBuchenVariante</b> (altBuchenVariante).
		/// </summary>
		public const string AltBuchenVarianteFieldID = "AltBuchenVariante";
		/// <summary>
		/// The entity <see cref="SteuertabelleItem"/>'s data field <b>uVaUStUmsatz</b> (uVaUStUmsatz).
		/// </summary>
		public const string UVaUStUmsatzFieldID = "UVaUStUmsatz";
		/// <summary>
		/// The entity <see cref="SteuertabelleItem"/>'s data field <b>uVaUStSteuer</b> (uVaUStSteuer).
		/// </summary>
		public const string UVaUStSteuerFieldID = "UVaUStSteuer";
		/// <summary>
		/// The entity <see cref="SteuertabelleItem"/>'s data field <b>uVaVStUmsatz</b> (uVaVStUmsatz).
		/// </summary>
		public const string UVaVStUmsatzFieldID = "UVaVStUmsatz";
		/// <summary>
		/// The entity <see cref="SteuertabelleItem"/>'s data field <b>uVaVStSteuer</b> (uVaVStSteuer).
		/// </summary>
		public const string UVaVStSteuerFieldID = "UVaVStSteuer";
		/// <summary>
		/// The entity <see cref="SteuertabelleItem"/>'s data field <b>lieferschwelle</b> (lieferschwelle).
		/// </summary>
		public const string LieferschwelleFieldID = "Lieferschwelle";
		/// <summary>
		/// The entity <see cref="SteuertabelleItem"/>'s data field <b>zM</b> (zM).
		/// </summary>
		public const string ZMFieldID = "ZM";
		/// <summary>
		/// The entity <see cref="SteuertabelleItem"/>'s data field <b>sonderfunktion</b> (sonderfunktion).
		/// </summary>
		public const string SonderfunktionFieldID = "Sonderfunktion";
		/// <summary>
		/// The entity <see cref="SteuertabelleItem"/>'s data field <b>sortierung</b> (sortierung).
		/// </summary>
		public const string SortierungFieldID = "Sortierung";
		/// <summary>
		/// The entity <see cref="SteuertabelleItem"/>'s data field <b>moss</b> (moss).
		/// </summary>
		public const string MossFieldID = "Moss";
		/// <summary>
		/// The entity <see cref="SteuertabelleItem"/>'s data field <b>timestamp</b> (timestamp).
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#region Constructors, Destructor

		/// <summary>
		/// <see cref="SteuertabelleItem"/> constructor.
		/// </summary>
		public SteuertabelleItem()
		{
		}

		/// <summary>
		/// <see cref="SteuertabelleItem"/> constructor.
		/// </summary>
		/// <param name="steuercode"></param>
		public SteuertabelleItem(short steuercode)
		{
			// Only the key field is set here; every other field stays unset until assigned, so the
			// nullable getters report null for them and the whole record is new.
			this.Steuercode = steuercode;
		}

		/// <summary>
		/// <see cref="SteuertabelleItem"/> constructor.
		/// </summary>
		/// <param name="source">The source <see cref="SteuertabelleItem"/> this instance should be created from.</param>
		public SteuertabelleItem(SteuertabelleItem source)
		{
			// Clone copies the field values of the source into this instance, so the new item
			// starts with the same data, key included, as the item it was built from.
			Clone(source);
		}

		#endregion


		#region Properties

		/// <summary>
		/// Steuercode
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="SteuercodeFieldID">steuercode (steuercode)</see>.
		/// </remarks>
		public short Steuercode
		{
			// Steuercode is the only primary key field and is not nullable, so it is read with
			// GetInt16 and never with the nullable getter.
			get { return GetInt16(SteuercodeFieldID); }
			set { this[SteuercodeFieldID] = value; }
		}
		
		
		/// <summary>
		/// Land
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="LandFieldID">land (land)</see>.
		/// </remarks>
		public string Land
		{
			// Land may be unset in the record; this getter hands that case back as null, while
			// LandValue reads the same field through GetString.
			get { return GetNullableString(LandFieldID); }
			set { this[LandFieldID] = value; }
		}
		/// <summary>
		/// Hidden version of property Land.
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="LandFieldID">land (land)</see>.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string LandValue
		{
			// The hidden variant reads the same field as Land through GetString; it is kept out of
			// data binding and the property grid by its two attributes.
			get { return GetString(LandFieldID); }
		}

		
		/// <summary>
		/// Bezeichnung
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="BezeichnungFieldID">bezeichnung (bezeichnung)</see>.
		/// </remarks>
		public string Bezeichnung
		{
			get { return GetNullableString(BezeichnungFieldID); }
			set { this[BezeichnungFieldID] = value; }
		}
		/// <summary>
		/// Hidden version of property Bezeichnung.
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="BezeichnungFieldID">bezeichnung (bezeichnung)</see>.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string BezeichnungValue
		{
			get { return GetString(BezeichnungFieldID); }
		}

		
		/// <summary>
		/// Steuertyp
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="SteuertypFieldID">steuertyp (steuertyp)</see>.
		/// </remarks>
		public short? Steuertyp
		{
			// The nullable form lets callers tell an unset Steuertyp apart from zero;
			// SteuertypValue reads the same field as a plain short.
			get { return GetNullableInt16(SteuertypFieldID); }
			set { this[SteuertypFieldID] = value; }
		}
		/// <summary>
		/// Hidden version of property Steuertyp.
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="SteuertypFieldID">steuertyp (steuertyp)</see>.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short SteuertypValue
		{
			// GetInt16 returns a plain short here, so a caller cannot see from this property alone
			// whether the field was unset.
			get { return GetInt16(SteuertypFieldID); }
		}

		
		/// <summary>
		/// Steuerberechnung
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="SteuerberechnungFieldID">steuerberechnung (steuerberechnung)</see>.
		/// </remarks>
		public short? Steuerberechnung
		{
			get { return GetNullableInt16(SteuerberechnungFieldID); }
			set { this[SteuerberechnungFieldID] = value; }
		}
		/// <summary>
		/// Hidden version of property Steuerberechnung.
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="SteuerberechnungFieldID">steuerberechnung (steuerberechnung)</see>.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short SteuerberechnungValue
		{
			get { return GetInt16(SteuerberechnungFieldID); }
		}

		
		/// <summary>
		/// Steuerattribut
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="SteuerattributFieldID">steuerattribut (steuerattribut)</see>.
		/// </remarks>
		public short? Steuerattribut
		{
			get { return GetNullableInt16(SteuerattributFieldID); }
			set { this[SteuerattributFieldID] = value; }
		}
		/// <summary>
		/// Hidden version of property Steuerattribut.
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="SteuerattributFieldID">steuerattribut (steuerattribut)</see>.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short SteuerattributValue
		{
			get { return GetInt16(SteuerattributFieldID); }
		}

		
		/// <summary>
		/// Steuersatz
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="SteuersatzFieldID">steuersatz (steuersatz)</see>.
		/// </remarks>
		public decimal? Steuersatz
		{
			// Steuersatz is held as a decimal, so rates are stored without binary rounding; null
			// stays distinct from a rate of zero.
			get { return GetNullableDecimal(SteuersatzFieldID); }
			set { this[SteuersatzFieldID] = value; }
		}
		/// <summary>
		/// Hidden version of property Steuersatz.
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="SteuersatzFieldID">steuersatz (steuersatz)</see>.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal SteuersatzValue
		{
			get { return GetDecimal(SteuersatzFieldID); }
		}

		
		/// <summary>
		/// GueltigAb
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="GueltigAbFieldID">gueltigAb (gueltigAb)</see>.
		/// </remarks>
		public DateTime? GueltigAb
		{
			// GueltigAb is nullable, so a record with no start date reads as null instead of a
			// default DateTime.
			get { return GetNullableDateTime(GueltigAbFieldID); }
			set { this[GueltigAbFieldID] = value; }
		}
		/// <summary>
		/// Hidden version of property GueltigAb.
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="GueltigAbFieldID">gueltigAb (gueltigAb)</see>.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime GueltigAbValue
		{
			get { return GetDateTime(GueltigAbFieldID); }
		}

		
		/// <summary>
		/// AltBuchenAuf
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="AltBuchenAufFieldID">altBuchenAuf (altBuchenAuf)</see>.
		/// </remarks>
		public short? AltBuchenAuf
		{
			get { return GetNullableInt16(AltBuchenAufFieldID); }
			set { this[AltBuchenAufFieldID] = value; }
		}
		/// <summary>
		/// Hidden version of property AltBuchenAuf.
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="AltBuchenAufFieldID">altBuchenAuf (altBuchenAuf)</see>.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short AltBuchenAufValue
		{
			get { return GetInt16(AltBuchenAufFieldID); }
		}

		
		/// <summary>
		/// AltBuchenVariante
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="AltBuchenVarianteFieldID">altBuchenVariante (altBuchenVariante)</see>.
		/// </remarks>
		public short? AltBuchenVariante
		{
			get { return GetNullableInt16(AltBuchenVarianteFieldID); }
			set { this[AltBuchenVarianteFieldID] = value; }
		}
		/// <summary>
		/// Hidden version of property AltBuchenVariante.
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="AltBuchenVarianteFieldID">altBuchenVariante (altBuchenVariante)</see>.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short AltBuchenVarianteValue
		{
			get { return GetInt16(AltBuchenVarianteFieldID); }
		}

		
		/// <summary>
		/// UVaUStUmsatz
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="UVaUStUmsatzFieldID">uVaUStUmsatz (uVaUStUmsatz)</see>.
		/// </remarks>
		public string UVaUStUmsatz
		{
			get { return GetNullableString(UVaUStUmsatzFieldID); }
			set { this[UVaUStUmsatzFieldID] = value; }
		}
		/// <summary>
		/// Hidden version of property UVaUStUmsatz.
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="UVaUStUmsatzFieldID">uVaUStUmsatz (uVaUStUmsatz)</see>.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string UVaUStUmsatzValue
		{
			get { return GetString(UVaUStUmsatzFieldID); }
		}

		
		/// <summary>
		/// UVaUStSteuer
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="UVaUStSteuerFieldID">uVaUStSteuer (uVaUStSteuer)</see>.
		/// </remarks>
		public string UVaUStSteuer
		{
			get { return GetNullableString(UVaUStSteuerFieldID); }
			set { this[UVaUStSteuerFieldID] = value; }
		}
		/// <summary>
		/// Hidden version of property UVaUStSteuer.
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="UVaUStSteuerFieldID">uVaUStSteuer (uVaUStSteuer)</see>.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string UVaUStSteuerValue
		{
			get { return GetString(UVaUStSteuerFieldID); }
		}

		
		/// <summary>
		/// UVaVStUmsatz
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="UVaVStUmsatzFieldID">uVaVStUmsatz (uVaVStUmsatz)</see>.
		/// </remarks>
		public string UVaVStUmsatz
		{
			get { return GetNullableString(UVaVStUmsatzFieldID); }
			set { this[UVaVStUmsatzFieldID] = value; }
		}
		/// <summary>
		/// Hidden version of property UVaVStUmsatz.
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="UVaVStUmsatzFieldID">uVaVStUmsatz (uVaVStUmsatz)</see>.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string UVaVStUmsatzValue
		{
			get { return GetString(UVaVStUmsatzFieldID); }
		}

		
		/// <summary>
		/// UVaVStSteuer
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="UVaVStSteuerFieldID">uVaVStSteuer (uVaVStSteuer)</see>.
		/// </remarks>
		public string UVaVStSteuer
		{
			get { return GetNullableString(UVaVStSteuerFieldID); }
			set { this[UVaVStSteuerFieldID] = value; }
		}
		/// <summary>
		/// Hidden version of property UVaVStSteuer.
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="UVaVStSteuerFieldID">uVaVStSteuer (uVaVStSteuer)</see>.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string UVaVStSteuerValue
		{
			get { return GetString(UVaVStSteuerFieldID); }
		}

		
		/// <summary>
		/// Lieferschwelle
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="LieferschwelleFieldID">lieferschwelle (lieferschwelle)</see>.
		/// </remarks>
		public bool Lieferschwelle
		{
			// The field is stored as a short; Convert.ToBoolean turns any non-zero value into
			// true, so both -1 and 1 read as true and only 0 reads as false.
			get { return Convert.ToBoolean(GetInt16(LieferschwelleFieldID)); }
			set
			{
				// True is written as -1 and false as 0, so the stored flag keeps the -1/0 form;
				// writing 1 instead would still read back as true through the getter above.
				if (value)
					this[LieferschwelleFieldID] = (short)-1;
				else
					this[LieferschwelleFieldID] = (short)0;
			}
		}

		
		/// <summary>
		/// ZM
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="ZMFieldID">zM (zM)</see>.
		/// </remarks>
		public short ZM
		{
			// ZM has no nullable form or hidden variant, unlike most fields of this class, and is
			// read as a plain short.
			get { return GetInt16(ZMFieldID); }
			set { this[ZMFieldID] = value; }
		}

		
		/// <summary>
		/// Sonderfunktion
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="SonderfunktionFieldID">sonderfunktion (sonderfunktion)</see>.
		/// </remarks>
		public short? Sonderfunktion
		{
			get { return GetNullableInt16(SonderfunktionFieldID); }
			set { this[SonderfunktionFieldID] = value; }
		}
		/// <summary>
		/// Hidden version of property Sonderfunktion.
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="SonderfunktionFieldID">sonderfunktion (sonderfunktion)</see>.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short SonderfunktionValue
		{
			get { return GetInt16(SonderfunktionFieldID); }
		}

		
		/// <summary>
		/// Sortierung
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="SortierungFieldID">sortierung (sortierung)</see>.
		/// </remarks>
		public short? Sortierung
		{
			get { return GetNullableInt16(SortierungFieldID); }
			set { this[SortierungFieldID] = value; }
		}
		/// <summary>
		/// Hidden version of property Sortierung.
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="SortierungFieldID">sortierung (sortierung)</see>.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short SortierungValue
		{
			get { return GetInt16(SortierungFieldID); }
		}

		
		/// <summary>
		/// Moss
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="MossFieldID">moss (moss)</see>.
		/// </remarks>
		public short Moss
		{
			// Moss, like ZM, is exposed only as a plain short with no nullable form.
			get { return GetInt16(MossFieldID); }
			set { this[MossFieldID] = value; }
		}

		
		/// <summary>
		/// Timestamp
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="TimestampFieldID">timestamp (timestamp)</see>.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			// Timestamp holds raw bytes and is hidden from data binding and the property grid; the
			// array is passed through as the adapter stores it.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion

		#region Overrides

		/// <summary>
		/// Overrides <see cref="EntityItem.EntityType"/>.<br/>
		/// Gets the entity type of the entity represented by this <see cref="SteuertabelleItem"/>.
		/// </summary>
		/// <value>Always returns <see cref="SteuertabelleItem"/>'s type.</value>
		public override Type EntityType
		{
			// Returns the item type itself, so code that asks for the entity type gets this class
			// and not a base type.
			get { return typeof(SteuertabelleItem); }
		}

		#endregion

		#region Static Create Methods

		/// <summary>
		/// Creates a new <see cref="SteuertabelleItem"/> instance, that is associated with the data adapter specified.<br/>
		/// It does <b>not</b> query the database for existing data, so it creates a virtually <b>new</b> record.
		/// </summary>
		/// <param name="adapter"><see cref="IEntityAdapter"/> instance, the resulting <see cref="SteuertabelleItem"/> should be associated with.</param>
		/// <param name="steuercode"></param>
		/// <returns>The new <see cref="SteuertabelleItem"/> instance.</returns>
		public static SteuertabelleItem Create(IEntityAdapter adapter, short steuercode)
		{
			// Create only builds the object in memory with its key and adapter; nothing is read
			// from or written to the store until the adapter is used.
			return new SteuertabelleItem(steuercode) {Adapter = adapter};
		}

		#endregion

		#region Static Fetch Methods

		/// <summary>
		/// Fetches a single steuertabelle entity, identified by the primary key values passed.
		/// </summary>
		/// <param name="adapter">The data adapter to use for fetching. Must be either of type <see cref="DataAdapter"/> or <see cref="XmlDataAdapter"/>.</param>
		/// <param name="steuercode">Base data field (<see cref="SteuercodeFieldID">steuercode</see>) of primary key property <see cref="Steuercode"/>.</param>
		/// <returns>The newly fetched <see cref="SteuertabelleItem"/> instance.</returns>
		/// <remarks>
		/// If the matching entity is not found, <i>null</i> is returned.
		/// </remarks>
		public static SteuertabelleItem Fetch(IEntityAdapter adapter, short steuercode)
		{
			// Passing false means the plain fetch never asks for uncommitted (dirty) reads.
			return Fetch(adapter, steuercode, false);
		}

		/// <summary>
		/// Fetches a single steuertabelle entity, identified by the primary key values passed.
		/// </summary>
		/// <param name="adapter">The data adapter to use for fetching. Must be either of type <see cref="DataAdapter"/> or <see cref="XmlDataAdapter"/>.</param>
		/// <param name="steuercode">Base data field (<see cref="SteuercodeFieldID">steuercode</see>) of primary key property <see cref="Steuercode"/>.</param>
		/// <param name="uncommittedSnapshot">Controls whether to use dirty reads or not. This parameter applies to <b>SQL Server</b> only and will be ignored for other DBMS. See documentation for details.</param>
		/// <returns>The newly fetched <see cref="SteuertabelleItem"/> instance.</returns>
		/// <exception cref="DuplicateItemsFetchedException">If multiple <see cref="SteuertabelleItem"/> entities with matching primary keys are requested.</exception>
		/// <remarks>
		/// If the matching entity is not found, <i>null</i> is returned.
		/// </remarks>
		public static SteuertabelleItem Fetch(IEntityAdapter adapter, short steuercode, bool uncommittedSnapshot)
		{
			QueryParameterList ps = new QueryParameterList();
			ps.UncommittedSnapshot = uncommittedSnapshot;
			// The key field is the only condition, so at most one record can match; more than one
			// match leads to DuplicateItemsFetchedException.
			ps.AddClauseParameter(SteuercodeFieldID, steuercode);
			return Fetch(adapter, ps);
		}

		/// <summary>
		/// Fetches a single steuertabelle entity, identified by a <see cref="QueryParameterList"/> containing all conditions.
		/// </summary>
		/// <param name="adapter">The data adapter to use for fetching. Must be either of type <see cref="DataAdapter"/> or <see cref="XmlDataAdapter"/>.</param>
		/// <param name="parameters">The list of parameters (restrictions) used to fetch this entity.</param>
		/// <returns>The newly fetched <see cref="SteuertabelleItem"/> instance.</returns>
		/// <exception cref="DuplicateItemsFetchedException">If multiple <see cref="SteuertabelleItem"/> entities fulfill the conditions in <paramref name="parameters"/>.</exception>
		/// <remarks>
		/// <para>
		/// If no matching entity is not found, <i>null</i> is returned.
		/// </para>
		/// </remarks>
		public static SteuertabelleItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// All single-item fetches of this class end here, so the adapter decides how the
			// conditions in the list are turned into a query.
			return adapter.Fetch<SteuertabelleItem>(parameters);
		}

		#endregion

		#region Static Delete Methods

		/// <summary>
		/// Deletes the persistent data of an entity.
		/// </summary>
		/// <param name="adapter">The data adapter to use for deletion. Must be either of type <see cref="DataAdapter"/> or <see cref="XmlDataAdapter"/>.</param>
		/// <param name="steuercode">Base data field (<see cref="SteuercodeFieldID">steuercode</see>) of primary key property <see cref="Steuercode"/>.</param>
		/// <returns><i>true</i>, if the entity was deleted, <i>false</i> otherwise.</returns>
		public static bool Delete(IEntityAdapter adapter, short steuercode)
		{
			// Only the key is set on the temporary item, since deletion needs the primary key and
			// nothing else.
			SteuertabelleItem entity = new SteuertabelleItem(steuercode);
			// A failed delete is reported as false through IsSucceeded instead of an exception
			// reaching the caller.
			return adapter.TryDelete(entity).IsSucceeded;
		}

		#endregion

		#region Protected Methods

		/// <summary>
		/// Overrides <see cref="EntityItem.UpdateConstrainedData"/>.<br/>
		/// This method is called from within <see cref="EntityItem.Validate"/>, and adds additional data
		/// correctness checks.
		/// </summary>
		/// <param name="childEntity">The child entities instance that was changed and triggered the update.</param>
		/// <remarks>
		/// Nothing to do in this implementation.
		/// </remarks>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion
	}

	#endregion

	#region SteuertabelleSet

	/// <summary>
	/// This class represents a set of <see cref="SteuertabelleItem">steuertabelle entities</see>.
	/// </summary>
	/// <seealso cref="EntitySet{T}"/>
	/// <seealso cref="IReadOnlyEntitySet{T}"/>
	/// <seealso cref="IEntitySet"/>
	[System.Serializable]
	public class SteuertabelleSet : EntitySet<SteuertabelleItem>
	{
		#region Constructors, Destructor

		/// <summary>
		/// <see cref="SteuertabelleSet"/> constructor.
		/// </summary>
		public SteuertabelleSet()
		{
		}

		#endregion

		#region Overrides

		/// <summary>
		/// Overrides <see cref="EntityItem.EntityType"/>.<br/>
		/// Gets the entity type of the entity represented by this <see cref="SteuertabelleSet"/>.
		/// </summary>
		/// <value>
		/// Always returns <see cref="SteuertabelleItem"/>'s type.
		/// </value>
		public override Type EntityType
		{
			// The set reports the item type, not its own type, so callers learn which kind of
			// record it holds.
			get { return typeof(SteuertabelleItem); }
		}

		#endregion

		#region Static Fetch methods 

		/// <summary>
		/// Fetches a set of steuertabelle entities.
		/// </summary>
		/// <param name="adapter">The data adapter to use for fetching. Must be either of type <see cref="DataAdapter"/> or <see cref="XmlDataAdapter"/>.</param>
		/// <returns>
		/// The newly fetched <see cref="SteuertabelleSet"/> instance.
		/// </returns>
		/// <remarks>
		/// This method should be used with caution as it may affect performance expecially with large code data result sets.
		/// </remarks>
		public static SteuertabelleSet Fetch(IEntityAdapter adapter)
		{
			// With no conditions added, this loads every steuertabelle record at once, without
			// dirty reads.
			return (SteuertabelleSet)Fetch(adapter, false);
		}

		/// <summary>
		/// Fetches a set of steuertabelle entities.
		/// </summary>
		/// <param name="adapter">The data adapter to use for fetching. Must be either of type <see cref="DataAdapter"/> or <see cref="XmlDataAdapter"/>.</param>
		/// <param name="uncommittedSnapshot">Controls whether to use dirty reads or not. This parameter applies to <b>SQL Server</b> only and will be ignored for other DBMS. See documentation for details.</param>
		/// <returns>
		/// The newly fetched <see cref="SteuertabelleSet"/> instance.
		/// </returns>
		/// <remarks>
		/// This method should be used with caution as it may affect performance expecially with large code data result sets.
		/// </remarks>
		public static SteuertabelleSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			// No clause parameter is added, so the fetch returns the whole table; only the read
			// mode is set.
			QueryParameterList ps = new QueryParameterList();
			ps.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, ps);
		}

		/// <summary>
		/// Fetches a set of <see cref="SteuertabelleItem">steuertabelle entities</see>, that fulfil the conditions specified by a <see cref="QueryParameterList"/> instance.
		/// </summary>
		/// <param name="adapter">The data adapter to use for fetching. Must be either of type <see cref="DataAdapter"/> or <see cref="XmlDataAdapter"/>.</param>
		/// <param name="parameters">The list of parameters (restrictions) used to fetch this entity.</param>
		/// <returns>The newly fetched <see cref="SteuertabelleSet"/> instance.</returns>
		/// <remarks>
		/// This method should be used with caution as it may affect performance expecially with large code data result sets.
		/// </remarks>
		public static SteuertabelleSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Both set fetches above lead here, so the adapter alone builds the query from the
			// parameter list.
			return adapter.Fetch<SteuertabelleSet>(parameters);
		}

		#endregion

		#region Sets

		/// <summary>
		/// Finds the <see cref="SteuertabelleItem"/> instance identified by the parameters passed, within this <see cref="SteuertabelleSet"/>.
		/// </summary>
		/// <param name="steuercode">Base data field (<see cref="SteuertabelleItem.SteuercodeFieldID">steuercode</see>) of primary key property <see cref="SteuertabelleItem.Steuercode"/>.</param>
		/// <returns>The matching <see cref="SteuertabelleItem"/> instance, <i>null</i> otherwise.</returns>
		public SteuertabelleItem FindItem(short steuercode)
		{
			// The search runs over the items already loaded in this set, not the database, and
			// returns the first item whose Steuercode matches.
			return FindFirst("Steuercode", steuercode);
		}

		#endregion
	}

	#endregion
}
