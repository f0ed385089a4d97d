/*
 * Maps one row keyed by the pair BelAGPosID and Mandant to typed properties, each reading and
 * writing a named field of the EntityItem base through its typed getters and its string indexer.
 * Most columns that can be empty come as a pair: a nullable property for reading and writing, and
 * a read-only "Value" property that reads the same field through the non-nullable getter and is
 * hidden from data binding and property grids. Four flags are exposed as bool but stored as short,
 * with -1 for true and 0 for false. The static Create, Fetch and Delete helpers build an item or a
 * QueryParameterList from the same two key values and hand it to an IEntityAdapter, which does the
 * actual loading or deleting.
 */
using Renlarex.OfficeLine.Data;
using System;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// The attribute lets serializers that honor it include instances of this type; the values
	/// themselves live in the EntityItem base, because every property here goes through the base
	/// getters and indexer.
	/// </summary>
	[Serializable]
	public class PpsFaBelegeAGPositionenItem : EntityItem
	{
		/// <summary>
		/// These strings are the keys that every getter and setter passes to the base store, and
		/// Fetch also uses the first two as query clause names, so changing a value changes which
		/// stored field a property reads and writes and which column a lookup filters on.
		/// </summary>
		public const string BelAGPosIDFieldID = "BelAGPosID";
		/// <summary>
		/// Second part of the key: Fetch, Delete and the key constructor always use it together
		/// with BelAGPosIDFieldID.
		/// </summary>
		public const string MandantFieldID = "Mandant";
		public const string BelIDFieldID = "BelID";
		public const string BelPosIDFieldID = "BelPosID";
		public const string PositionFieldID = "Position";
		public const string BelIDNachfolgerFieldID = "BelIDNachfolger";
		public const string RessourceTypAGFieldID = "RessourceTypAG";
		public const string RessourceNummerAgFieldID = "RessourceNummerAg";
		public const string MatchcodeFieldID = "Matchcode";
		public const string DimensionstextFieldID = "Dimensionstext";
		public const string KapgruppennummerFieldID = "Kapgruppennummer";
		public const string KapgruppennameFieldID = "Kapgruppenname";
		public const string MengeFieldID = "Menge";
		public const string MengeNKSFieldID = "MengeNKS";
		public const string MengeBerechnungFieldID = "MengeBerechnung";
		public const string MengeDimensionenFieldID = "MengeDimensionen";
		public const string UmrechnungsfaktorFieldID = "Umrechnungsfaktor";
		public const string IstEinmalmengeFieldID = "IstEinmalmenge";
		public const string LeistungsgradFieldID = "Leistungsgrad";
		public const string ProzentanteilFieldID = "Prozentanteil";
		public const string UeberlappungzeittextFieldID = "Ueberlappungzeittext";
		public const string UeberlappungzeitFieldID = "Ueberlappungzeit";
		public const string UeberlappungmengeFieldID = "Ueberlappungmenge";
		public const string PreisFieldID = "Preis";
		public const string LagermengeneinheitFieldID = "Lagermengeneinheit";
		public const string SollmengeFieldID = "Sollmenge";
		public const string FertigungmengeFieldID = "Fertigungmenge";
		public const string IstmengeFieldID = "Istmenge";
		public const string SollstartterminFieldID = "Sollstarttermin";
		public const string IststartterminFieldID = "Iststarttermin";
		public const string SollendterminFieldID = "Sollendtermin";
		public const string IstendterminFieldID = "Istendtermin";
		public const string StatusFieldID = "Status";
		public const string AenderungsIndexFieldID = "AenderungsIndex";
		public const string AenderungskennzeichenFieldID = "Aenderungskennzeichen";
		public const string SollArbeitsplatzkostenRuestenFieldID = "SollArbeitsplatzkostenRuesten";
		public const string SollArbeitsplatzkostenBetriebFieldID = "SollArbeitsplatzkostenBetrieb";
		public const string SollLohnkostenRuestenFieldID = "SollLohnkostenRuesten";
		public const string SollLohnkostenBetriebFieldID = "SollLohnkostenBetrieb";
		public const string SollEinzelpreisFieldID = "SollEinzelpreis";
		public const string WKzFieldID = "WKz";
		public const string BestellmengeFieldID = "Bestellmenge";
		public const string AusfuehrungsArtFieldID = "AusfuehrungsArt";
		public const string IstEinlastungTerminFieldID = "IstEinlastungTermin";
		public const string IstBestelltTerminFieldID = "IstBestelltTermin";
		public const string IstGeliefertTerminFieldID = "IstGeliefertTermin";
		public const string IstArbeitsplatzkostenRuestenFieldID = "IstArbeitsplatzkostenRuesten";
		public const string IstArbeitsplatzkostenBetriebFieldID = "IstArbeitsplatzkostenBetrieb";
		public const string IstLohnkostenRuestenFieldID = "IstLohnkostenRuesten";
		public const string IstLohnkostenBetriebFieldID = "IstLohnkostenBetrieb";
		public const string IstGesamtpreisFieldID = "IstGesamtpreis";
		public const string LieferausgangsmengeFieldID = "Lieferausgangsmenge";
		public const string AusfuehrungsArtAGFieldID = "AusfuehrungsArtAG";
		public const string BelPosIDRessourcenlisteFieldID = "BelPosIDRessourcenliste";
		public const string MaterialteileartFieldID = "Materialteileart";
		public const string IstCadFixPosFieldID = "IstCadFixPos";
		public const string PositionCADFieldID = "PositionCAD";
		public const string SchwundartFieldID = "Schwundart";
		public const string SchwundFieldID = "Schwund";
		public const string WartezeittextFieldID = "Wartezeittext";
		public const string WartezeitFieldID = "Wartezeit";
		public const string IstManuellFieldID = "IstManuell";
		public const string IstFixZuordnungFieldID = "IstFixZuordnung";
		public const string SollruestzeitFieldID = "Sollruestzeit";
		public const string BelegungDauerFieldID = "BelegungDauer";
		/// <summary>
		/// Key of the byte-array field read and written by the Timestamp property near the end of
		/// the class.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Leaves every field unassigned; the two key fields must be set through their properties
		/// before the item names a row.
		/// </summary>
		public PpsFaBelegeAGPositionenItem()
		{
		}

		/// <summary>
		/// Assigns both key parts through the properties, so they pass through the same indexer as
		/// any other write; Create and Delete build their items with this constructor.
		/// </summary>
		public PpsFaBelegeAGPositionenItem(int belAGPosID, short mandant)
		{
			this.BelAGPosID = belAGPosID;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Copy constructor: copies from the source through the base Clone, then clears the key.
		/// </summary>
		public PpsFaBelegeAGPositionenItem(PpsFaBelegeAGPositionenItem source)
		{
			// Whatever the base Clone takes over from source is in place before the next line
			// runs, so the reset below is not overwritten.
			base.Clone(source);
			// Clearing BelAGPosID to 0 keeps the copy from carrying the source row's first key
			// part; Mandant is not touched here, so it keeps whatever Clone copied. Example:
			// copying an item with key (42, 1) gives BelAGPosID 0 and Mandant still 1.
			this.BelAGPosID = 0;
		}

		// Properties

		#region BelAGPosID

		public int BelAGPosID
		{
			// Key part with no nullable variant and no Value companion; it is read straight
			// through GetInt32.
			get { return GetInt32(BelAGPosIDFieldID); }
			set { this[BelAGPosIDFieldID] = value; }
		}

		#endregion

		#region Mandant

		public short Mandant
		{
			// Stored as short, so callers that pass an int must cast it, as Fetch and Delete do
			// through their short parameter.
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		#endregion

		#region BelID

		/// <summary>
		/// Non-nullable int, unlike BelIDNachfolger below, which may be empty.
		/// </summary>
		public int BelID
		{
			get { return GetInt32(BelIDFieldID); }
			set { this[BelIDFieldID] = value; }
		}

		#endregion

		#region BelPosID

		public int BelPosID
		{
			get { return GetInt32(BelPosIDFieldID); }
			set { this[BelPosIDFieldID] = value; }
		}

		#endregion

		#region Position

		/// <summary>
		/// Nullable accessor: reads through GetNullableInt16, so an empty field can be told apart
		/// from a stored 0.
		/// </summary>
		public short? Position
		{
			get { return GetNullableInt16(PositionFieldID); }
			set { this[PositionFieldID] = value; }
		}

		/// <summary>
		/// Non-nullable companion of Position that reads the same field through GetInt16; both
		/// attributes keep it out of bound grids and property editors, so only the nullable
		/// property shows there. It has no setter: writes go through Position.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short PositionValue
		{
			get { return GetInt16(PositionFieldID); }
		}
		#endregion

		#region BelIDNachfolger

		/// <summary>
		/// Nullable int field with the same two-accessor layout as Position; BelIDNachfolgerValue
		/// below reads the same key through GetInt32.
		/// </summary>
		public int? BelIDNachfolger
		{
			get { return GetNullableInt32(BelIDNachfolgerFieldID); }
			set { this[BelIDNachfolgerFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public int BelIDNachfolgerValue
		{
			get { return GetInt32(BelIDNachfolgerFieldID); }
		}
		#endregion

		#region RessourceTypAG

		/// <summary>
		/// Non-nullable short with a setter and no Value companion, unlike Position, Status and
		/// AenderungsIndex, which are nullable shorts.
		/// </summary>
		public short RessourceTypAG
		{
			get { return GetInt16(RessourceTypAGFieldID); }
			set { this[RessourceTypAGFieldID] = value; }
		}

		#endregion

		#region RessourceNummerAg

		/// <summary>
		/// String fields follow the same split: this property reads through GetNullableString,
		/// while RessourceNummerAgValue reads the same key through GetString. Setting null here
		/// stores null under the field key through the indexer.
		/// </summary>
		public string RessourceNummerAg
		{
			get { return GetNullableString(RessourceNummerAgFieldID); }
			set { this[RessourceNummerAgFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public string RessourceNummerAgValue
		{
			get { return GetString(RessourceNummerAgFieldID); }
		}
		#endregion

		#region Matchcode

		/// <summary>
		/// Same nullable-string and Value pairing as RessourceNummerAg; both accessors share
		/// MatchcodeFieldID.
		/// </summary>
		public string Matchcode
		{
			get { return GetNullableString(MatchcodeFieldID); }
			set { this[MatchcodeFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public string MatchcodeValue
		{
			get { return GetString(MatchcodeFieldID); }
		}
		#endregion

		#region Dimensionstext

		public string Dimensionstext
		{
			get { return GetNullableString(DimensionstextFieldID); }
			set { this[DimensionstextFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public string DimensionstextValue
		{
			get { return GetString(DimensionstextFieldID); }
		}
		#endregion

		#region Kapgruppennummer

		public string Kapgruppennummer
		{
			get { return GetNullableString(KapgruppennummerFieldID); }
			set { this[KapgruppennummerFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public string KapgruppennummerValue
		{
			get { return GetString(KapgruppennummerFieldID); }
		}
		#endregion

		#region Kapgruppenname

		public string Kapgruppenname
		{
			get { return GetNullableString(KapgruppennameFieldID); }
			set { this[KapgruppennameFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public string KapgruppennameValue
		{
			get { return GetString(KapgruppennameFieldID); }
		}
		#endregion

		#region Menge

		/// <summary>
		/// Decimal fields use GetNullableDecimal here and GetDecimal in the Value companion; the
		/// two differ only in which base getter runs, not in which field they read.
		/// </summary>
		public decimal? Menge
		{
			get { return GetNullableDecimal(MengeFieldID); }
			set { this[MengeFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal MengeValue
		{
			get { return GetDecimal(MengeFieldID); }
		}
		#endregion

		#region MengeNKS

		/// <summary>
		/// Nullable int stored separately from Menge; nothing in this class combines the two
		/// values.
		/// </summary>
		public int? MengeNKS
		{
			get { return GetNullableInt32(MengeNKSFieldID); }
			set { this[MengeNKSFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public int MengeNKSValue
		{
			get { return GetInt32(MengeNKSFieldID); }
		}
		#endregion

		#region MengeBerechnung

		public string MengeBerechnung
		{
			get { return GetNullableString(MengeBerechnungFieldID); }
			set { this[MengeBerechnungFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public string MengeBerechnungValue
		{
			get { return GetString(MengeBerechnungFieldID); }
		}
		#endregion

		#region MengeDimensionen

		public string MengeDimensionen
		{
			get { return GetNullableString(MengeDimensionenFieldID); }
			set { this[MengeDimensionenFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public string MengeDimensionenValue
		{
			get { return GetString(MengeDimensionenFieldID); }
		}
		#endregion

		#region Umrechnungsfaktor

		/// <summary>
		/// Nullable decimal read and written as stored; this class applies it to no other field.
		/// </summary>
		public decimal? Umrechnungsfaktor
		{
			get { return GetNullableDecimal(UmrechnungsfaktorFieldID); }
			set { this[UmrechnungsfaktorFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal UmrechnungsfaktorValue
		{
			get { return GetDecimal(UmrechnungsfaktorFieldID); }
		}
		#endregion

		#region IstEinmalmenge

		/// <summary>
		/// Flag exposed as bool but kept as a short in the store, so code that writes the field
		/// directly through the indexer must use the same short encoding.
		/// </summary>
		public bool IstEinmalmenge
		{
			// Convert.ToBoolean on a short gives true for any nonzero value, so a stored 1 and a
			// stored -1 both read as true, and only 0 reads as false.
			get { return Convert.ToBoolean( GetInt16(IstEinmalmengeFieldID)); }
			set
			{
				// true is written as -1 and false as 0. Example: a row read with 1 in this field
				// returns true; setting the property to true then stores -1, so a read-then-write
				// turns 1 into -1.
				if (value == true)
				{
					// The cast to short matters: without it the indexer would receive a boxed int
					// rather than the short that GetInt16 reads back.
					this[IstEinmalmengeFieldID] = (short)-1;
				}
				else
				{
					this[IstEinmalmengeFieldID] = (short)0;
				}
			}
		}

		#endregion

		#region Leistungsgrad

		public decimal? Leistungsgrad
		{
			get { return GetNullableDecimal(LeistungsgradFieldID); }
			set { this[LeistungsgradFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal LeistungsgradValue
		{
			get { return GetDecimal(LeistungsgradFieldID); }
		}
		#endregion

		#region Prozentanteil

		public decimal? Prozentanteil
		{
			get { return GetNullableDecimal(ProzentanteilFieldID); }
			set { this[ProzentanteilFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal ProzentanteilValue
		{
			get { return GetDecimal(ProzentanteilFieldID); }
		}
		#endregion

		#region Ueberlappungzeittext

		public string Ueberlappungzeittext
		{
			get { return GetNullableString(UeberlappungzeittextFieldID); }
			set { this[UeberlappungzeittextFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public string UeberlappungzeittextValue
		{
			get { return GetString(UeberlappungzeittextFieldID); }
		}
		#endregion

		#region Ueberlappungzeit

		public decimal? Ueberlappungzeit
		{
			get { return GetNullableDecimal(UeberlappungzeitFieldID); }
			set { this[UeberlappungzeitFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal UeberlappungzeitValue
		{
			get { return GetDecimal(UeberlappungzeitFieldID); }
		}
		#endregion

		#region Ueberlappungmenge

		public decimal? Ueberlappungmenge
		{
			get { return GetNullableDecimal(UeberlappungmengeFieldID); }
			set { this[UeberlappungmengeFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal UeberlappungmengeValue
		{
			get { return GetDecimal(UeberlappungmengeFieldID); }
		}
		#endregion

		#region Preis

		public decimal? Preis
		{
			get { return GetNullableDecimal(PreisFieldID); }
			set { this[PreisFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal PreisValue
		{
			get { return GetDecimal(PreisFieldID); }
		}
		#endregion

		#region Lagermengeneinheit

		public string Lagermengeneinheit
		{
			get { return GetNullableString(LagermengeneinheitFieldID); }
			set { this[LagermengeneinheitFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public string LagermengeneinheitValue
		{
			get { return GetString(LagermengeneinheitFieldID); }
		}
		#endregion

		#region Sollmenge

		public decimal? Sollmenge
		{
			get { return GetNullableDecimal(SollmengeFieldID); }
			set { this[SollmengeFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal SollmengeValue
		{
			get { return GetDecimal(SollmengeFieldID); }
		}
		#endregion

		#region Fertigungmenge

		public decimal? Fertigungmenge
		{
			get { return GetNullableDecimal(FertigungmengeFieldID); }
			set { this[FertigungmengeFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal FertigungmengeValue
		{
			get { return GetDecimal(FertigungmengeFieldID); }
		}
		#endregion

		#region Istmenge

		public decimal? Istmenge
		{
			get { return GetNullableDecimal(IstmengeFieldID); }
			set { this[IstmengeFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal IstmengeValue
		{
			get { return GetDecimal(IstmengeFieldID); }
		}
		#endregion

		#region Sollstarttermin

		/// <summary>
		/// Date fields follow the nullable and Value pattern as well; SollstartterminValue reads
		/// the same field through GetDateTime.
		/// </summary>
		public DateTime? Sollstarttermin
		{
			get { return GetNullableDateTime(SollstartterminFieldID); }
			set { this[SollstartterminFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.DateTime SollstartterminValue
		{
			get { return GetDateTime(SollstartterminFieldID); }
		}
		#endregion

		#region Iststarttermin

		public DateTime? Iststarttermin
		{
			get { return GetNullableDateTime(IststartterminFieldID); }
			set { this[IststartterminFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.DateTime IststartterminValue
		{
			get { return GetDateTime(IststartterminFieldID); }
		}
		#endregion

		#region Sollendtermin

		public DateTime? Sollendtermin
		{
			get { return GetNullableDateTime(SollendterminFieldID); }
			set { this[SollendterminFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.DateTime SollendterminValue
		{
			get { return GetDateTime(SollendterminFieldID); }
		}
		#endregion

		#region Istendtermin

		public DateTime? Istendtermin
		{
			get { return GetNullableDateTime(IstendterminFieldID); }
			set { this[IstendterminFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.DateTime IstendterminValue
		{
			get { return GetDateTime(IstendterminFieldID); }
		}
		#endregion

		#region Status

		/// <summary>
		/// Nullable short; the class attaches no meaning to particular numbers and stores whatever
		/// is assigned.
		/// </summary>
		public short? Status
		{
			get { return GetNullableInt16(StatusFieldID); }
			set { this[StatusFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public short StatusValue
		{
			get { return GetInt16(StatusFieldID); }
		}
		#endregion

		#region AenderungsIndex

		/// <summary>
		/// Nullable short with a StatusValue-style companion below; the class never changes it on
		/// its own when other fields are set.
		/// </summary>
		public short? AenderungsIndex
		{
			get { return GetNullableInt16(AenderungsIndexFieldID); }
			set { this[AenderungsIndexFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public short AenderungsIndexValue
		{
			get { return GetInt16(AenderungsIndexFieldID); }
		}
		#endregion

		#region Aenderungskennzeichen

		public string Aenderungskennzeichen
		{
			get { return GetNullableString(AenderungskennzeichenFieldID); }
			set { this[AenderungskennzeichenFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public string AenderungskennzeichenValue
		{
			get { return GetString(AenderungskennzeichenFieldID); }
		}
		#endregion

		#region SollArbeitsplatzkostenRuesten

		/// <summary>
		/// The Soll and Ist cost fields are independent nullable decimals; no property here derives
		/// one from another or sums them.
		/// </summary>
		public decimal? SollArbeitsplatzkostenRuesten
		{
			get { return GetNullableDecimal(SollArbeitsplatzkostenRuestenFieldID); }
			set { this[SollArbeitsplatzkostenRuestenFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal SollArbeitsplatzkostenRuestenValue
		{
			get { return GetDecimal(SollArbeitsplatzkostenRuestenFieldID); }
		}
		#endregion

		#region SollArbeitsplatzkostenBetrieb

		public decimal? SollArbeitsplatzkostenBetrieb
		{
			get { return GetNullableDecimal(SollArbeitsplatzkostenBetriebFieldID); }
			set { this[SollArbeitsplatzkostenBetriebFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal SollArbeitsplatzkostenBetriebValue
		{
			get { return GetDecimal(SollArbeitsplatzkostenBetriebFieldID); }
		}
		#endregion

		#region SollLohnkostenRuesten

		public decimal? SollLohnkostenRuesten
		{
			get { return GetNullableDecimal(SollLohnkostenRuestenFieldID); }
			set { this[SollLohnkostenRuestenFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal SollLohnkostenRuestenValue
		{
			get { return GetDecimal(SollLohnkostenRuestenFieldID); }
		}
		#endregion

		#region SollLohnkostenBetrieb

		public decimal? SollLohnkostenBetrieb
		{
			get { return GetNullableDecimal(SollLohnkostenBetriebFieldID); }
			set { this[SollLohnkostenBetriebFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal SollLohnkostenBetriebValue
		{
			get { return GetDecimal(SollLohnkostenBetriebFieldID); }
		}
		#endregion

		#region SollEinzelpreis

		public decimal? SollEinzelpreis
		{
			get { return GetNullableDecimal(SollEinzelpreisFieldID); }
			set { this[SollEinzelpreisFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal SollEinzelpreisValue
		{
			get { return GetDecimal(SollEinzelpreisFieldID); }
		}
		#endregion

		#region WKz

		/// <summary>
		/// Nullable string read and written as given, with no length or format check in this class.
		/// </summary>
		public string WKz
		{
			get { return GetNullableString(WKzFieldID); }
			set { this[WKzFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public string WKzValue
		{
			get { return GetString(WKzFieldID); }
		}
		#endregion

		#region Bestellmenge

		public decimal? Bestellmenge
		{
			get { return GetNullableDecimal(BestellmengeFieldID); }
			set { this[BestellmengeFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal BestellmengeValue
		{
			get { return GetDecimal(BestellmengeFieldID); }
		}
		#endregion

		#region AusfuehrungsArt

		public string AusfuehrungsArt
		{
			get { return GetNullableString(AusfuehrungsArtFieldID); }
			set { this[AusfuehrungsArtFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public string AusfuehrungsArtValue
		{
			get { return GetString(AusfuehrungsArtFieldID); }
		}
		#endregion

		#region IstEinlastungTermin

		/// <summary>
		/// The three Ist date fields are plain nullable DateTime properties; the class sets none of
		/// them itself.
		/// </summary>
		public DateTime? IstEinlastungTermin
		{
			get { return GetNullableDateTime(IstEinlastungTerminFieldID); }
			set { this[IstEinlastungTerminFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.DateTime IstEinlastungTerminValue
		{
			get { return GetDateTime(IstEinlastungTerminFieldID); }
		}
		#endregion

		#region IstBestelltTermin

		public DateTime? IstBestelltTermin
		{
			get { return GetNullableDateTime(IstBestelltTerminFieldID); }
			set { this[IstBestelltTerminFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.DateTime IstBestelltTerminValue
		{
			get { return GetDateTime(IstBestelltTerminFieldID); }
		}
		#endregion

		#region IstGeliefertTermin

		public DateTime? IstGeliefertTermin
		{
			get { return GetNullableDateTime(IstGeliefertTerminFieldID); }
			set { this[IstGeliefertTerminFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.DateTime IstGeliefertTerminValue
		{
			get { return GetDateTime(IstGeliefertTerminFieldID); }
		}
		#endregion

		#region IstArbeitsplatzkostenRuesten

		public decimal? IstArbeitsplatzkostenRuesten
		{
			get { return GetNullableDecimal(IstArbeitsplatzkostenRuestenFieldID); }
			set { this[IstArbeitsplatzkostenRuestenFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal IstArbeitsplatzkostenRuestenValue
		{
			get { return GetDecimal(IstArbeitsplatzkostenRuestenFieldID); }
		}
		#endregion

		#region IstArbeitsplatzkostenBetrieb

		public decimal? IstArbeitsplatzkostenBetrieb
		{
			get { return GetNullableDecimal(IstArbeitsplatzkostenBetriebFieldID); }
			set { this[IstArbeitsplatzkostenBetriebFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal IstArbeitsplatzkostenBetriebValue
		{
			get { return GetDecimal(IstArbeitsplatzkostenBetriebFieldID); }
		}
		#endregion

		#region IstLohnkostenRuesten

		public decimal? IstLohnkostenRuesten
		{
			get { return GetNullableDecimal(IstLohnkostenRuestenFieldID); }
			set { this[IstLohnkostenRuestenFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal IstLohnkostenRuestenValue
		{
			get { return GetDecimal(IstLohnkostenRuestenFieldID); }
		}
		#endregion

		#region IstLohnkostenBetrieb

		public decimal? IstLohnkostenBetrieb
		{
			get { return GetNullableDecimal(IstLohnkostenBetriebFieldID); }
			set { this[IstLohnkostenBetriebFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal IstLohnkostenBetriebValue
		{
			get { return GetDecimal(IstLohnkostenBetriebFieldID); }
		}
		#endregion

		#region IstGesamtpreis

		/// <summary>
		/// Stored as given; the class does not compute it from Preis, Istmenge or the Ist cost
		/// fields.
		/// </summary>
		public decimal? IstGesamtpreis
		{
			get { return GetNullableDecimal(IstGesamtpreisFieldID); }
			set { this[IstGesamtpreisFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal IstGesamtpreisValue
		{
			get { return GetDecimal(IstGesamtpreisFieldID); }
		}
		#endregion

		#region Lieferausgangsmenge

		public decimal? Lieferausgangsmenge
		{
			get { return GetNullableDecimal(LieferausgangsmengeFieldID); }
			set { this[LieferausgangsmengeFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal LieferausgangsmengeValue
		{
			get { return GetDecimal(LieferausgangsmengeFieldID); }
		}
		#endregion

		#region AusfuehrungsArtAG

		public string AusfuehrungsArtAG
		{
			get { return GetNullableString(AusfuehrungsArtAGFieldID); }
			set { this[AusfuehrungsArtAGFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public string AusfuehrungsArtAGValue
		{
			get { return GetString(AusfuehrungsArtAGFieldID); }
		}
		#endregion

		#region BelPosIDRessourcenliste

		/// <summary>
		/// Nullable int with the same pairing as BelIDNachfolger.
		/// </summary>
		public int? BelPosIDRessourcenliste
		{
			get { return GetNullableInt32(BelPosIDRessourcenlisteFieldID); }
			set { this[BelPosIDRessourcenlisteFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public int BelPosIDRessourcenlisteValue
		{
			get { return GetInt32(BelPosIDRessourcenlisteFieldID); }
		}
		#endregion

		#region Materialteileart

		public string Materialteileart
		{
			get { return GetNullableString(MaterialteileartFieldID); }
			set { this[MaterialteileartFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public string MaterialteileartValue
		{
			get { return GetString(MaterialteileartFieldID); }
		}
		#endregion

		#region IstCadFixPos

		/// <summary>
		/// Same short encoding as IstEinmalmenge: true is stored as -1, false as 0, and any nonzero
		/// stored value reads as true.
		/// </summary>
		public bool IstCadFixPos
		{
			// Reads through GetInt16, so the flag field has no nullable accessor and its empty
			// state cannot be seen through this property.
			get { return Convert.ToBoolean( GetInt16(IstCadFixPosFieldID)); }
			set
			{
				if (value == true)
				{
					this[IstCadFixPosFieldID] = (short)-1;
				}
				else
				{
					this[IstCadFixPosFieldID] = (short)0;
				}
			}
		}

		#endregion

		#region PositionCAD

		public string PositionCAD
		{
			get { return GetNullableString(PositionCADFieldID); }
			set { this[PositionCADFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public string PositionCADValue
		{
			get { return GetString(PositionCADFieldID); }
		}
		#endregion

		#region Schwundart

		public string Schwundart
		{
			get { return GetNullableString(SchwundartFieldID); }
			set { this[SchwundartFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public string SchwundartValue
		{
			get { return GetString(SchwundartFieldID); }
		}
		#endregion

		#region Schwund

		/// <summary>
		/// Nullable decimal kept apart from Schwundart; the class does not tie the two together.
		/// </summary>
		public decimal? Schwund
		{
			get { return GetNullableDecimal(SchwundFieldID); }
			set { this[SchwundFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal SchwundValue
		{
			get { return GetDecimal(SchwundFieldID); }
		}
		#endregion

		#region Wartezeittext

		public string Wartezeittext
		{
			get { return GetNullableString(WartezeittextFieldID); }
			set { this[WartezeittextFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public string WartezeittextValue
		{
			get { return GetString(WartezeittextFieldID); }
		}
		#endregion

		#region Wartezeit

		public decimal? Wartezeit
		{
			get { return GetNullableDecimal(WartezeitFieldID); }
			set { this[WartezeitFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal WartezeitValue
		{
			get { return GetDecimal(WartezeitFieldID); }
		}
		#endregion

		#region IstManuell

		/// <summary>
		/// Third flag using the -1 and 0 encoding; a stored 1 still reads as true through
		/// Convert.ToBoolean.
		/// </summary>
		public bool IstManuell
		{
			get { return Convert.ToBoolean( GetInt16(IstManuellFieldID)); }
			set
			{
				if (value == true)
				{
					this[IstManuellFieldID] = (short)-1;
				}
				else
				{
					this[IstManuellFieldID] = (short)0;
				}
			}
		}

		#endregion

		#region IstFixZuordnung

		/// <summary>
		/// Fourth flag with the same encoding and the same read-then-write change from 1 to -1.
		/// </summary>
		public bool IstFixZuordnung
		{
			get { return Convert.ToBoolean( GetInt16(IstFixZuordnungFieldID)); }
			set
			{
				if (value == true)
				{
					this[IstFixZuordnungFieldID] = (short)-1;
				}
				else
				{
					this[IstFixZuordnungFieldID] = (short)0;
				}
			}
		}

		#endregion

		#region Sollruestzeit

		/// <summary>
		/// Non-nullable decimal with a setter and no Value companion, read through GetDecimal only,
		/// unlike the nullable decimals above.
		/// </summary>
		public decimal Sollruestzeit
		{
			get { return GetDecimal(SollruestzeitFieldID); }
			set { this[SollruestzeitFieldID] = value; }
		}

		#endregion

		#region BelegungDauer

		/// <summary>
		/// Same layout as Sollruestzeit: a single non-nullable decimal accessor over GetDecimal.
		/// </summary>
		public decimal BelegungDauer
		{
			get { return GetDecimal(BelegungDauerFieldID); }
			set { this[BelegungDauerFieldID] = value; }
		}

		#endregion

		#region Timestamp

		/// <summary>
		/// Byte array hidden from binding and property grids; it is passed straight to and from the
		/// base store with no copying or checks in this class.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		#endregion


		// EntityItem overrides

		public override Type EntityType
		{
			// Returns the concrete type, so code working with an EntityItem reference can find out
			// which entity it holds.
			get { return typeof(PpsFaBelegeAGPositionenItem); }
		}

		// Create() Methods

		public static PpsFaBelegeAGPositionenItem Create(IEntityAdapter adapter, int belAGPosID, short mandant)
		{
			// Builds an item that carries only the two key fields and has its Adapter set; nothing
			// is loaded or saved here, so every other field stays unassigned until it is set or
			// written through the adapter.
			var item = new PpsFaBelegeAGPositionenItem(belAGPosID, mandant)
			{
				Adapter = adapter
			};

			return item;

		}

		// Fetch() methods

		public static PpsFaBelegeAGPositionenItem Fetch(IEntityAdapter adapter, int belAGPosID, short mandant)
		{
			// Key-only overload: passes false for uncommittedSnapshot. Example: Fetch(adapter, 42,
			// 1) runs Fetch(adapter, 42, 1, false), which builds clauses BelAGPosID = 42 and
			// Mandant = 1.
			return Fetch(adapter, belAGPosID, mandant, false);
		}

		public static PpsFaBelegeAGPositionenItem Fetch(IEntityAdapter adapter, int belAGPosID, short mandant, bool uncommittedSnapshot)
		{
			// A new parameter list per call, so repeated fetches do not share clauses or snapshot
			// settings.
			var parameters = new QueryParameterList();
			// The flag is copied onto the parameter list before the clauses are added, and the
			// adapter reads it from there.
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// The clause names are the same constants the properties use, so the filter columns
			// match the fields that the item's key accessors read.
			parameters.AddClauseParameter(BelAGPosIDFieldID, belAGPosID);
			parameters.AddClauseParameter(MandantFieldID, mandant);

			// Hands off to the parameter-list overload, so every key-based fetch ends in the same
			// adapter call.
			return Fetch(adapter, parameters);
		}

		public static PpsFaBelegeAGPositionenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Single place where loading happens: the adapter gets the entity type as a generic
			// argument and the parameters as given, and its result is returned unchanged.
			return adapter.Fetch<PpsFaBelegeAGPositionenItem>(parameters);
		}

		// Delete() methods

		public static bool Delete(IEntityAdapter adapter, int belAGPosID, short mandant)
		{
			// A transient item holding only the key pair is enough to identify the row; no fetch
			// runs before the delete, and the Adapter property is not set on this item.
			var item = new PpsFaBelegeAGPositionenItem(belAGPosID, mandant);

			// Reports the outcome as a bool taken from IsSucceeded on the result of TryDelete, so
			// a caller gets true or false rather than the result object.
			return adapter.TryDelete(item).IsSucceeded;
		}

		// UpdateConstrainedData

		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}


	}
}
