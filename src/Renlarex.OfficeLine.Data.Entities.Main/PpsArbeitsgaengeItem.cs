/*
 * Represents one record keyed by the pair Arbeitsgangnummer and Mandant as an EntityItem whose
 * values live in the inherited field store, addressed by the string IDs declared below. Every
 * typed property reads through the base getter matching its type and writes through the inherited
 * indexer with the same ID, so a constant, its getter and its setter must stay in step. The static
 * Create, Fetch and Delete methods turn a key, or a QueryParameterList, into calls on an
 * IEntityAdapter, which does the loading and deleting. Apart from the two key fields,
 * AuspraegungId, Aktiv and Timestamp, every field comes as a pair: a nullable read/write property
 * and a hidden read-only Value getter over the same ID.
 */
using System;
using System.Text;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Serializable entity whose state is held by EntityItem. This subclass adds typed accessors,
	/// key-based factory methods and the EntityType override, and it treats Arbeitsgangnummer plus
	/// Mandant as the key that those factories set and filter on.
	/// </summary>
	[Serializable]
	public class PpsArbeitsgaengeItem : EntityItem
	{
		#region Public Constants

		/// <summary>
		/// Each field ID has three uses: it is the key passed to the base getters, the indexer key
		/// used by the setters, and the name given to AddClauseParameter in Fetch. Changing a
		/// string value changes all three at once, while renaming only the constant changes none of
		/// them.
		/// </summary>
		public const String ArbeitsgangnummerFieldID = "Arbeitsgangnummer";
		/// <summary>
		/// Together with Arbeitsgangnummer, this ID forms the two-part key that the key
		/// constructor, Fetch and Delete set or filter on.
		/// </summary>
		public const String MandantFieldID = "Mandant";
		public const String Bezeichnung1FieldID = "Bezeichnung1";
		public const String Bezeichnung2FieldID = "Bezeichnung2";
		public const String MatchcodeFieldID = "Matchcode";
		public const String MemoFieldID = "Memo";
		public const String DimensionstextFieldID = "Dimensionstext";
		/// <summary>
		/// Each text field, such as Ruestzeittext, is a separate field from its numeric partner,
		/// such as Ruestzeit. Nothing in this class keeps the two consistent, so setting one leaves
		/// the other unchanged.
		/// </summary>
		public const String RuestzeittextFieldID = "Ruestzeittext";
		public const String RuestzeitFieldID = "Ruestzeit";
		public const String StueckzeittextFieldID = "Stueckzeittext";
		public const String StueckzeitFieldID = "Stueckzeit";
		public const String UmrechnungsfaktorFieldID = "Umrechnungsfaktor";
		public const String TransportzeitFremdTextFieldID = "TransportzeitFremdText";
		public const String TransportzeitFremdFieldID = "TransportzeitFremd";
		public const String StueckzeitFremdTextFieldID = "StueckzeitFremdText";
		public const String StueckzeitFremdFieldID = "StueckzeitFremd";
		public const String LieferantFieldID = "Lieferant";
		public const String ArtikelnummerFieldID = "Artikelnummer";
		public const String AuspraegungIdFieldID = "AuspraegungId";
		public const String PlanzeitFieldID = "Planzeit";
		public const String PlanzeittextFieldID = "Planzeittext";
		public const String ArbeitsplatznummerFieldID = "Arbeitsplatznummer";
		public const String PufferzeitFieldID = "Pufferzeit";
		public const String PufferzeittextFieldID = "Pufferzeittext";
		public const String UeberlappungzeittextFieldID = "Ueberlappungzeittext";
		public const String UeberlappungzeitFieldID = "Ueberlappungzeit";
		public const String UeberlappungmengeFieldID = "Ueberlappungmenge";
		public const String UeberlappungtypFieldID = "Ueberlappungtyp";
		public const String UeberlappungprozentFieldID = "Ueberlappungprozent";
		public const String AusfuehrungsArtFieldID = "AusfuehrungsArt";
		public const String DefaultRessourceTypFieldID = "DefaultRessourceTyp";
		public const String DefaultRessourceNummerFieldID = "DefaultRessourceNummer";
		/// <summary>
		/// Aktiv is stored as an Int16 but exposed as a Boolean; the property below does the
		/// mapping in both directions.
		/// </summary>
		public const String AktivFieldID = "Aktiv";
		/// <summary>
		/// Timestamp is the only byte-array field, and it has no nullable/Value pair.
		/// </summary>
		public const String TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors

		/// <summary>
		/// Parameterless constructor that sets no field itself; any defaults come from the base
		/// class.
		/// </summary>
		public PpsArbeitsgaengeItem() : base() { }

		/// <summary>
		/// Sets both key fields through their properties, so they take the same indexer path as any
		/// later assignment. Create and Delete build their items with this constructor.
		/// </summary>
		public PpsArbeitsgaengeItem(String arbeitsgangnummer, Int16 mandant)
		{
			this.Arbeitsgangnummer = arbeitsgangnummer;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Copy constructor. All copying of field values is left to the inherited Clone.
		/// </summary>
		public PpsArbeitsgaengeItem(PpsArbeitsgaengeItem source)
		{
			Clone(source);
		}
		#endregion

		#region Properties

		/// <summary>
		/// Setter/Getter for Arbeitsgangnummer
		/// </summary>
		public String Arbeitsgangnummer
		{
			// Key fields are read with the non-nullable getter and have no nullable or Value
			// variant.
			get { return base.GetString(ArbeitsgangnummerFieldID); }
			set { this[ArbeitsgangnummerFieldID] = (value); }
		}
    
		/// <summary>
		/// Setter/Getter for Mandant
		/// </summary>
		public Int16 Mandant
		{
			get { return base.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = (value); }
		}

		/// <summary>
		/// Setter/Getter for Bezeichnung1
		/// </summary>
		public String Bezeichnung1
		{
			// Nullable read of an optional string. BezeichnungValue reads the same ID with
			// GetString instead, so the two properties differ only in how the base class handles a
			// missing value.
			get { return base.GetNullableString(Bezeichnung1FieldID); }
			set { this[Bezeichnung1FieldID] = (value); }
		}

    /// <summary>
    /// Getter for Bezeichnung1
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public String Bezeichnung1Value
		{
			// Read-only companion carrying HiddenForDataBinding and Browsable(false), so it does
			// not show in property grids. It has no setter, so every write goes through
			// Bezeichnung1.
			get { return base.GetString(Bezeichnung1FieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for Bezeichnung2
		/// </summary>
		public String Bezeichnung2
		{
			get { return base.GetNullableString(Bezeichnung2FieldID); }
			set { this[Bezeichnung2FieldID] = (value); }
		}

    /// <summary>
    /// Getter for Bezeichnung2
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public String Bezeichnung2Value
		{
			get { return base.GetString(Bezeichnung2FieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for Matchcode
		/// </summary>
		public String Matchcode
		{
			get { return base.GetNullableString(MatchcodeFieldID); }
			set { this[MatchcodeFieldID] = (value); }
		}

    /// <summary>
    /// Getter for Matchcode
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public String MatchcodeValue
		{
			get { return base.GetString(MatchcodeFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for Memo
		/// </summary>
		public String Memo
		{
			get { return base.GetNullableString(MemoFieldID); }
			set { this[MemoFieldID] = (value); }
		}

    /// <summary>
    /// Getter for Memo
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public String MemoValue
		{
			get { return base.GetString(MemoFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for Dimensionstext
		/// </summary>
		public String Dimensionstext
		{
			get { return base.GetNullableString(DimensionstextFieldID); }
			set { this[DimensionstextFieldID] = (value); }
		}

    /// <summary>
    /// Getter for Dimensionstext
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public String DimensionstextValue
		{
			get { return base.GetString(DimensionstextFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for Ruestzeittext
		/// </summary>
		public String Ruestzeittext
		{
			get { return base.GetNullableString(RuestzeittextFieldID); }
			set { this[RuestzeittextFieldID] = (value); }
		}

    /// <summary>
    /// Getter for Ruestzeittext
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public String RuestzeittextValue
		{
			get { return base.GetString(RuestzeittextFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for Ruestzeit
		/// </summary>
		public Decimal? Ruestzeit
		{
			// The Decimal? type leaves room for a missing value. RuestzeitValue returns a plain
			// Decimal and so cannot express one.
			get { return base.GetNullableDecimal(RuestzeitFieldID); }
			set { this[RuestzeitFieldID] = (value); }
		}

    /// <summary>
    /// Getter for Ruestzeit
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public Decimal RuestzeitValue
		{
			// Non-nullable read. What it returns when the field holds no value is decided by
			// GetDecimal, so code that must tell absence apart from a number should use Ruestzeit.
			get { return base.GetDecimal(RuestzeitFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for Stueckzeittext
		/// </summary>
		public String Stueckzeittext
		{
			get { return base.GetNullableString(StueckzeittextFieldID); }
			set { this[StueckzeittextFieldID] = (value); }
		}

    /// <summary>
    /// Getter for Stueckzeittext
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public String StueckzeittextValue
		{
			get { return base.GetString(StueckzeittextFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for Stueckzeit
		/// </summary>
		public Decimal? Stueckzeit
		{
			get { return base.GetNullableDecimal(StueckzeitFieldID); }
			set { this[StueckzeitFieldID] = (value); }
		}

    /// <summary>
    /// Getter for Stueckzeit
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public Decimal StueckzeitValue
		{
			get { return base.GetDecimal(StueckzeitFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for Umrechnungsfaktor
		/// </summary>
		public Decimal? Umrechnungsfaktor
		{
			// Stored exactly as given. No property in this class applies this factor to any other
			// field.
			get { return base.GetNullableDecimal(UmrechnungsfaktorFieldID); }
			set { this[UmrechnungsfaktorFieldID] = (value); }
		}

    /// <summary>
    /// Getter for Umrechnungsfaktor
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public Decimal UmrechnungsfaktorValue
		{
			get { return base.GetDecimal(UmrechnungsfaktorFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for TransportzeitFremdText
		/// </summary>
		public String TransportzeitFremdText
		{
			get { return base.GetNullableString(TransportzeitFremdTextFieldID); }
			set { this[TransportzeitFremdTextFieldID] = (value); }
		}

    /// <summary>
    /// Getter for TransportzeitFremdText
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public String TransportzeitFremdTextValue
		{
			get { return base.GetString(TransportzeitFremdTextFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for TransportzeitFremd
		/// </summary>
		public Decimal? TransportzeitFremd
		{
			get { return base.GetNullableDecimal(TransportzeitFremdFieldID); }
			set { this[TransportzeitFremdFieldID] = (value); }
		}

    /// <summary>
    /// Getter for TransportzeitFremd
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public Decimal TransportzeitFremdValue
		{
			get { return base.GetDecimal(TransportzeitFremdFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for StueckzeitFremdText
		/// </summary>
		public String StueckzeitFremdText
		{
			get { return base.GetNullableString(StueckzeitFremdTextFieldID); }
			set { this[StueckzeitFremdTextFieldID] = (value); }
		}

    /// <summary>
    /// Getter for StueckzeitFremdText
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public String StueckzeitFremdTextValue
		{
			get { return base.GetString(StueckzeitFremdTextFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for StueckzeitFremd
		/// </summary>
		public Decimal? StueckzeitFremd
		{
			get { return base.GetNullableDecimal(StueckzeitFremdFieldID); }
			set { this[StueckzeitFremdFieldID] = (value); }
		}

    /// <summary>
    /// Getter for StueckzeitFremd
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public Decimal StueckzeitFremdValue
		{
			get { return base.GetDecimal(StueckzeitFremdFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for Lieferant
		/// </summary>
		public String Lieferant
		{
			get { return base.GetNullableString(LieferantFieldID); }
			set { this[LieferantFieldID] = (value); }
		}

    /// <summary>
    /// Getter for Lieferant
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public String LieferantValue
		{
			get { return base.GetString(LieferantFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for Artikelnummer
		/// </summary>
		public String Artikelnummer
		{
			get { return base.GetNullableString(ArtikelnummerFieldID); }
			set { this[ArtikelnummerFieldID] = (value); }
		}

    /// <summary>
    /// Getter for Artikelnummer
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public String ArtikelnummerValue
		{
			get { return base.GetString(ArtikelnummerFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for AuspraegungId
		/// </summary>
		public Int32 AuspraegungId
		{
			// A plain Int32 read with no nullable variant, unlike the other non-key fields. The
			// key constructor does not set it.
			get { return base.GetInt32(AuspraegungIdFieldID); }
			set { this[AuspraegungIdFieldID] = (value); }
		}
    
		/// <summary>
		/// Setter/Getter for Planzeit
		/// </summary>
		public Decimal? Planzeit
		{
			get { return base.GetNullableDecimal(PlanzeitFieldID); }
			set { this[PlanzeitFieldID] = (value); }
		}

    /// <summary>
    /// Getter for Planzeit
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public Decimal PlanzeitValue
		{
			get { return base.GetDecimal(PlanzeitFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for Planzeittext
		/// </summary>
		public String Planzeittext
		{
			get { return base.GetNullableString(PlanzeittextFieldID); }
			set { this[PlanzeittextFieldID] = (value); }
		}

    /// <summary>
    /// Getter for Planzeittext
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public String PlanzeittextValue
		{
			get { return base.GetString(PlanzeittextFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for Arbeitsplatznummer
		/// </summary>
		public String Arbeitsplatznummer
		{
			// Uses the same field name as the key of PpsArbeitsplaetzeItem, but nothing in this
			// class looks that record up or checks that it exists.
			get { return base.GetNullableString(ArbeitsplatznummerFieldID); }
			set { this[ArbeitsplatznummerFieldID] = (value); }
		}

    /// <summary>
    /// Getter for Arbeitsplatznummer
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public String ArbeitsplatznummerValue
		{
			get { return base.GetString(ArbeitsplatznummerFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for Pufferzeit
		/// </summary>
		public Decimal? Pufferzeit
		{
			get { return base.GetNullableDecimal(PufferzeitFieldID); }
			set { this[PufferzeitFieldID] = (value); }
		}

    /// <summary>
    /// Getter for Pufferzeit
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public Decimal PufferzeitValue
		{
			get { return base.GetDecimal(PufferzeitFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for Pufferzeittext
		/// </summary>
		public String Pufferzeittext
		{
			get { return base.GetNullableString(PufferzeittextFieldID); }
			set { this[PufferzeittextFieldID] = (value); }
		}

    /// <summary>
    /// Getter for Pufferzeittext
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public String PufferzeittextValue
		{
			get { return base.GetString(PufferzeittextFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for Ueberlappungzeittext
		/// </summary>
		public String Ueberlappungzeittext
		{
			get { return base.GetNullableString(UeberlappungzeittextFieldID); }
			set { this[UeberlappungzeittextFieldID] = (value); }
		}

    /// <summary>
    /// Getter for Ueberlappungzeittext
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public String UeberlappungzeittextValue
		{
			get { return base.GetString(UeberlappungzeittextFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for Ueberlappungzeit
		/// </summary>
		public Decimal? Ueberlappungzeit
		{
			get { return base.GetNullableDecimal(UeberlappungzeitFieldID); }
			set { this[UeberlappungzeitFieldID] = (value); }
		}

    /// <summary>
    /// Getter for Ueberlappungzeit
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public Decimal UeberlappungzeitValue
		{
			get { return base.GetDecimal(UeberlappungzeitFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for Ueberlappungmenge
		/// </summary>
		public Decimal? Ueberlappungmenge
		{
			get { return base.GetNullableDecimal(UeberlappungmengeFieldID); }
			set { this[UeberlappungmengeFieldID] = (value); }
		}

    /// <summary>
    /// Getter for Ueberlappungmenge
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public Decimal UeberlappungmengeValue
		{
			get { return base.GetDecimal(UeberlappungmengeFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for Ueberlappungtyp
		/// </summary>
		public String Ueberlappungtyp
		{
			get { return base.GetNullableString(UeberlappungtypFieldID); }
			set { this[UeberlappungtypFieldID] = (value); }
		}

    /// <summary>
    /// Getter for Ueberlappungtyp
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public String UeberlappungtypValue
		{
			get { return base.GetString(UeberlappungtypFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for Ueberlappungprozent
		/// </summary>
		public Decimal? Ueberlappungprozent
		{
			get { return base.GetNullableDecimal(UeberlappungprozentFieldID); }
			set { this[UeberlappungprozentFieldID] = (value); }
		}

    /// <summary>
    /// Getter for Ueberlappungprozent
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public Decimal UeberlappungprozentValue
		{
			get { return base.GetDecimal(UeberlappungprozentFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for AusfuehrungsArt
		/// </summary>
		public String AusfuehrungsArt
		{
			get { return base.GetNullableString(AusfuehrungsArtFieldID); }
			set { this[AusfuehrungsArtFieldID] = (value); }
		}

    /// <summary>
    /// Getter for AusfuehrungsArt
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public String AusfuehrungsArtValue
		{
			get { return base.GetString(AusfuehrungsArtFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for DefaultRessourceTyp
		/// </summary>
		public Int16? DefaultRessourceTyp
		{
			// The only nullable Int16 in this class. DefaultRessourceTypValue reads the same ID
			// with GetInt16, the getter that Mandant and Aktiv also use.
			get { return base.GetNullableInt16(DefaultRessourceTypFieldID); }
			set { this[DefaultRessourceTypFieldID] = (value); }
		}

    /// <summary>
    /// Getter for DefaultRessourceTyp
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public Int16 DefaultRessourceTypValue
		{
			get { return base.GetInt16(DefaultRessourceTypFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for DefaultRessourceNummer
		/// </summary>
		public String DefaultRessourceNummer
		{
			get { return base.GetNullableString(DefaultRessourceNummerFieldID); }
			set { this[DefaultRessourceNummerFieldID] = (value); }
		}

    /// <summary>
    /// Getter for DefaultRessourceNummer
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public String DefaultRessourceNummerValue
		{
			get { return base.GetString(DefaultRessourceNummerFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for Aktiv
		/// </summary>
		public Boolean Aktiv
		{
			// Convert.ToBoolean treats any nonzero Int16 as true. A stored -1 or 1 therefore reads
			// as true, and 0 reads as false.
			get { return Convert.ToBoolean(base.GetInt16(AktivFieldID));}
			// Writes -1 for true and 0 for false, with explicit Int16 casts so the indexer
			// receives an Int16 rather than an Int32 literal. Reading a stored 1 and writing it
			// back through this setter turns it into -1.
			set { if(value) this[AktivFieldID] = (Int16)(-1); else this[AktivFieldID] = (Int16)0; }
		}
    
		/// <summary>
		/// Setter/Getter for Timestamp
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Byte[] Timestamp
		{
			// Byte array passed through as it is. No constructor or factory method in this class
			// sets it.
			get { return base.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = (value); }
		}
		#endregion

		#region Public Overridden Methods

		/// <summary>
		/// Reports the concrete item type; PpsArbeitsgaengeSet returns the same type from its own
		/// override.
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof(PpsArbeitsgaengeItem); }
		}
		#endregion

		#region Public static Methods

		/// <summary>
		/// Builds a new item with only the key set and attaches the adapter. It makes no adapter
		/// call, so the record is neither loaded nor written here.
		/// </summary>
		public static PpsArbeitsgaengeItem Create(IEntityAdapter adapter, String arbeitsgangnummer, Int16 mandant)
		{
			PpsArbeitsgaengeItem item = new PpsArbeitsgaengeItem(arbeitsgangnummer, mandant);
			// Only Create assigns Adapter. Items from the constructors, and the one Delete builds,
			// get no adapter in this class.
			item.Adapter = adapter;
			return item;
		}

		/// <summary>
		/// Same as the four-argument Fetch with uncommittedSnapshot set to false.
		/// </summary>
		public static PpsArbeitsgaengeItem Fetch(IEntityAdapter adapter, String arbeitsgangnummer, Int16 mandant)
		{
			return Fetch(adapter, arbeitsgangnummer, mandant, false);
		}

		/// <summary>
		/// Builds a query on both key parts. For example, Fetch(a, "10", 1, true) sets
		/// UncommittedSnapshot, adds clause parameters for Arbeitsgangnummer "10" and Mandant 1,
		/// then calls the parameter-list overload.
		/// </summary>
		public static PpsArbeitsgaengeItem Fetch(IEntityAdapter adapter, String arbeitsgangnummer, Int16 mandant, Boolean uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			// The flag is only copied onto the parameter list; what it means for the read is up to
			// the adapter.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(PpsArbeitsgaengeItem.ArbeitsgangnummerFieldID, arbeitsgangnummer);
			parameters.AddClauseParameter(PpsArbeitsgaengeItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Every Fetch overload ends here. What is returned when no row matches is decided by
		/// adapter.Fetch.
		/// </summary>
		public static PpsArbeitsgaengeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsArbeitsgaengeItem>(parameters);
		}

		/// <summary>
		/// Deletes by key without fetching first. The fresh item carries only Arbeitsgangnummer and
		/// Mandant, and this method reports the outcome solely as the IsSucceeded flag of
		/// TryDelete.
		/// </summary>
		public static Boolean Delete(IEntityAdapter adapter, String arbeitsgangnummer, Int16 mandant)
		{
			// This item is not given the adapter; it is passed straight to TryDelete instead.
			PpsArbeitsgaengeItem item = new PpsArbeitsgaengeItem(arbeitsgangnummer, mandant);
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion

		#region Protected Overridden Methods

		/// <summary>
		/// Overridden Method responsible for keeping database constraints on detail entities
		/// </summary>
		/// <param name="childEntity"></param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}
}
