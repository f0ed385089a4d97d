using System;
using System.Security.Permissions;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Wrapper class for Table 'PPS_FaBelegePosProtokoll'.
	/// </summary>
	[Serializable]
	public class PpsFaBelegePosProtokollItem : EntityItem
	{
		#region Field IDs
		/// <summary>
		/// These strings are used both as keys for the field getters and indexer and as clause
		/// parameter names in Fetch, so each must match its column name exactly. Renaming one
		/// breaks both reading the field and querying by it.
		/// </summary>
		public const string BelIDFieldID = "BelID";
		public const string BelPosIDFieldID = "BelPosID";
		/// <summary>
		/// AenderungsIndex is part of the four-part key, so several log rows can exist for the same
		/// BelID and BelPosID, one per index value.
		/// </summary>
		public const string AenderungsIndexFieldID = "AenderungsIndex";
		/// <summary>
		/// Mandant is the fourth key part. Every keyed lookup and delete in this class filters on
		/// it together with the other three.
		/// </summary>
		public const string MandantFieldID = "Mandant";
		public const string PositionFieldID = "Position";
		public const string BelIDNachfolgerFieldID = "BelIDNachfolger";
		public const string RessourceTypFieldID = "RessourceTyp";
		public const string RessourceNummerFieldID = "RessourceNummer";
		public const string ArbeitsgangNummerFieldID = "ArbeitsgangNummer";
		public const string MatchcodeFieldID = "Matchcode";
		public const string DimensionstextFieldID = "Dimensionstext";
		public const string MengeFieldID = "Menge";
		public const string MengeNKSFieldID = "MengeNKS";
		public const string MengeBerechnungFieldID = "MengeBerechnung";
		public const string MengeDimensionenFieldID = "MengeDimensionen";
		public const string UmrechnungsfaktorFieldID = "Umrechnungsfaktor";
		public const string IstEinmalmengeFieldID = "IstEinmalmenge";
		public const string RuestzeittextFieldID = "Ruestzeittext";
		public const string RuestzeitFieldID = "Ruestzeit";
		public const string StueckzeittextFieldID = "Stueckzeittext";
		public const string StueckzeitFieldID = "Stueckzeit";
		public const string PlanzeitFieldID = "Planzeit";
		public const string UeberlappungtypFieldID = "Ueberlappungtyp";
		public const string UeberlappungprozentFieldID = "Ueberlappungprozent";
		public const string BedarfsterminFieldID = "Bedarfstermin";
		public const string PlanzeittextFieldID = "Planzeittext";
		public const string PufferzeittextFieldID = "Pufferzeittext";
		public const string PufferzeitFieldID = "Pufferzeit";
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
		public const string IstFixterminFieldID = "IstFixtermin";
		public const string SollRuestzeitFieldID = "SollRuestzeit";
		public const string IstRuestzeitFieldID = "IstRuestzeit";
		public const string SollStueckzeitFieldID = "SollStueckzeit";
		public const string IstStueckzeitFieldID = "IstStueckzeit";
		public const string StatusFieldID = "Status";
		public const string AenderungskennzeichenFieldID = "Aenderungskennzeichen";
		public const string SollArbeitsplatzkostenRuestenFieldID = "SollArbeitsplatzkostenRuesten";
		public const string SollArbeitsplatzkostenBetriebFieldID = "SollArbeitsplatzkostenBetrieb";
		public const string SollLohnkostenRuestenFieldID = "SollLohnkostenRuesten";
		public const string SollLohnkostenBetriebFieldID = "SollLohnkostenBetrieb";
		public const string SollEinzelpreisFieldID = "SollEinzelpreis";
		public const string IstArbeitsplatzkostenRuestenFieldID = "IstArbeitsplatzkostenRuesten";
		public const string IstArbeitsplatzkostenBetriebFieldID = "IstArbeitsplatzkostenBetrieb";
		public const string IstLohnkostenRuestenFieldID = "IstLohnkostenRuesten";
		public const string IstLohnkostenBetriebFieldID = "IstLohnkostenBetrieb";
		public const string IstGesamtpreisFieldID = "IstGesamtpreis";
		public const string WKzFieldID = "WKz";
		public const string BestellmengeFieldID = "Bestellmenge";
		public const string AusfuehrungsArtFieldID = "AusfuehrungsArt";
		public const string IstEinlastungTerminFieldID = "IstEinlastungTermin";
		public const string IstBestelltTerminFieldID = "IstBestelltTermin";
		public const string IstGeliefertTerminFieldID = "IstGeliefertTermin";
		public const string PositionExternFieldID = "PositionExtern";
		public const string PositionExternPraefixFieldID = "PositionExternPraefix";
		public const string PositionExternSuffixFieldID = "PositionExternSuffix";
		public const string LieferausgangsmengeFieldID = "Lieferausgangsmenge";
		public const string TransportzeittextFieldID = "Transportzeittext";
		public const string TransportzeitFieldID = "Transportzeit";
		public const string AusfuehrungsArtAGFieldID = "AusfuehrungsArtAG";
		public const string AuspraegungIDFieldID = "AuspraegungID";
		public const string PlatzIDFieldID = "PlatzID";
		public const string BelPosIDRessourcenlisteFieldID = "BelPosIDRessourcenliste";
		public const string MaterialteileartFieldID = "Materialteileart";
		public const string ZeitAbsolutFieldID = "ZeitAbsolut";
		public const string SchwundartFieldID = "Schwundart";
		public const string SchwundFieldID = "Schwund";
		public const string IstCadFixPosFieldID = "IstCadFixPos";
		public const string PositionCADFieldID = "PositionCAD";
		public const string BelPosIdAPFieldID = "BelPosIdAP";
		public const string RessourcenummerAPFieldID = "RessourcenummerAP";
		public const string AnzahlFieldID = "Anzahl";
		public const string FormelIDFieldID = "FormelID";
		public const string DIM1FieldID = "DIM1";
		public const string DIM2FieldID = "DIM2";
		public const string DIM3FieldID = "DIM3";
		public const string ProjektlagerFieldID = "Projektlager";
		public const string FremdfertigerFieldID = "Fremdfertiger";
		public const string LeistungsgradFieldID = "Leistungsgrad";
		public const string BdeTerminalIdFieldID = "BdeTerminalId";
		public const string BdeMitarbeiterFieldID = "BdeMitarbeiter";
		public const string PKonfigPosIDFieldID = "PKonfigPosID";
		public const string RessourceTypAgFieldID = "RessourceTypAg";
		public const string RessourceNummerAgFieldID = "RessourceNummerAg";
		public const string PositionExternAnzeigeFieldID = "PositionExternAnzeige";
		public const string KapazAnzahlMaxFieldID = "KapazAnzahlMax";
		public const string MindestmengeAGFieldID = "MindestmengeAG";
		/// <summary>
		/// Aktiv, like the other bool-backed fields, is stored as a short: -1 means true and 0
		/// means false.
		/// </summary>
		public const string AktivFieldID = "Aktiv";
		/// <summary>
		/// Timestamp is held as a raw byte array and is hidden from data binding and property
		/// browsers.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors	
		/// <summary>
		/// Initializes an empty instance of PpsFaBelegePosProtokollItem
		/// </summary>
		public PpsFaBelegePosProtokollItem()
		{
		}

		/// <summary>
		/// Initializes an instance of PpsFaBelegePosProtokollItem for an existing record.
		/// </summary>
		/// <param name="belID">Primary key value.</param>
		/// <param name="belPosID">Primary key value.</param>
		/// <param name="aenderungsIndex">Primary key value.</param>
		/// <param name="mandant">Primary key value.</param>
		public PpsFaBelegePosProtokollItem(int belID, int belPosID, short aenderungsIndex, short mandant)
		{
			// All four key parts are set here. Fetch and Delete rely on this same set of four, so
			// a key field added later must be added in all of these places.
			this.BelID = belID;
			this.BelPosID = belPosID;
			this.AenderungsIndex = aenderungsIndex;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initializes an instance of PpsFaBelegePosProtokollItem with populated data.
		/// </summary>
		/// <param name="source">The instance of the EntityItem from which to copy the values.</param>
		public PpsFaBelegePosProtokollItem(PpsFaBelegePosProtokollItem source)
		{
			// Every field value is copied from source, so the new instance carries the same key as
			// source and refers to the same record.
			Clone(source);
		}
		#endregion

		#region Properties
		/// <summary>
		/// Gets or sets the value of BelID.
		/// </summary>
		public int BelID
		{
			get { return GetInt32(BelIDFieldID); }
			set { this[BelIDFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of BelPosID.
		/// </summary>
		public int BelPosID
		{
			get { return GetInt32(BelPosIDFieldID); }
			set { this[BelPosIDFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of AenderungsIndex.
		/// </summary>
		public short AenderungsIndex
		{
			get { return GetInt16(AenderungsIndexFieldID); }
			set { this[AenderungsIndexFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of Mandant.
		/// </summary>
		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of Position.
		/// </summary>
		public short? Position
		{
			// The nullable form returns null when the column holds no value. PositionValue reads
			// the same field through the non-nullable getter for callers that cannot take null.
			get { return GetNullableInt16(PositionFieldID); }
			set { this[PositionFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Position in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short PositionValue
		{
			// This getter has no setter, so write through Position. The same applies to every
			// other ...Value property in this class.
			get { return GetInt16(PositionFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of BelIDNachfolger.
		/// </summary>
		public int? BelIDNachfolger
		{
			get { return GetNullableInt32(BelIDNachfolgerFieldID); }
			set { this[BelIDNachfolgerFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of BelIDNachfolger in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int BelIDNachfolgerValue
		{
			get { return GetInt32(BelIDNachfolgerFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of RessourceTyp.
		/// </summary>
		public string RessourceTyp
		{
			get { return GetNullableString(RessourceTypFieldID); }
			set { this[RessourceTypFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of RessourceTyp in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string RessourceTypValue
		{
			get { return GetString(RessourceTypFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of RessourceNummer.
		/// </summary>
		public string RessourceNummer
		{
			get { return GetNullableString(RessourceNummerFieldID); }
			set { this[RessourceNummerFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of RessourceNummer in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string RessourceNummerValue
		{
			get { return GetString(RessourceNummerFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of ArbeitsgangNummer.
		/// </summary>
		public string ArbeitsgangNummer
		{
			get { return GetNullableString(ArbeitsgangNummerFieldID); }
			set { this[ArbeitsgangNummerFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of ArbeitsgangNummer in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string ArbeitsgangNummerValue
		{
			get { return GetString(ArbeitsgangNummerFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Matchcode.
		/// </summary>
		public string Matchcode
		{
			get { return GetNullableString(MatchcodeFieldID); }
			set { this[MatchcodeFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Matchcode in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string MatchcodeValue
		{
			get { return GetString(MatchcodeFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Dimensionstext.
		/// </summary>
		public string Dimensionstext
		{
			get { return GetNullableString(DimensionstextFieldID); }
			set { this[DimensionstextFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Dimensionstext in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string DimensionstextValue
		{
			get { return GetString(DimensionstextFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Menge.
		/// </summary>
		public decimal? Menge
		{
			get { return GetNullableDecimal(MengeFieldID); }
			set { this[MengeFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Menge in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal MengeValue
		{
			get { return GetDecimal(MengeFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of MengeNKS.
		/// </summary>
		public int? MengeNKS
		{
			get { return GetNullableInt32(MengeNKSFieldID); }
			set { this[MengeNKSFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of MengeNKS in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int MengeNKSValue
		{
			get { return GetInt32(MengeNKSFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of MengeBerechnung.
		/// </summary>
		public string MengeBerechnung
		{
			get { return GetNullableString(MengeBerechnungFieldID); }
			set { this[MengeBerechnungFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of MengeBerechnung in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string MengeBerechnungValue
		{
			get { return GetString(MengeBerechnungFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of MengeDimensionen.
		/// </summary>
		public string MengeDimensionen
		{
			get { return GetNullableString(MengeDimensionenFieldID); }
			set { this[MengeDimensionenFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of MengeDimensionen in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string MengeDimensionenValue
		{
			get { return GetString(MengeDimensionenFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Umrechnungsfaktor.
		/// </summary>
		public decimal? Umrechnungsfaktor
		{
			get { return GetNullableDecimal(UmrechnungsfaktorFieldID); }
			set { this[UmrechnungsfaktorFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Umrechnungsfaktor in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal UmrechnungsfaktorValue
		{
			get { return GetDecimal(UmrechnungsfaktorFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of IstEinmalmenge.
		/// </summary>
		public bool IstEinmalmenge
		{
			// Convert.ToBoolean maps any nonzero short to true. A stored -1, 1 or any other
			// nonzero value therefore all read as true, and only 0 reads as false.
			get { return Convert.ToBoolean(GetInt16(IstEinmalmengeFieldID)); }
			// True is written as -1, not 1, so values this class writes keep the -1/0 convention.
			// Code that compares the raw column to 1 would not match rows written here.
			set { if (value) { this[IstEinmalmengeFieldID] = (short)(-1); } else { this[IstEinmalmengeFieldID] = (short)0; } }
		}

		/// <summary>
		/// Gets or sets the value of Ruestzeittext.
		/// </summary>
		public string Ruestzeittext
		{
			get { return GetNullableString(RuestzeittextFieldID); }
			set { this[RuestzeittextFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Ruestzeittext in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string RuestzeittextValue
		{
			get { return GetString(RuestzeittextFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Ruestzeit.
		/// </summary>
		public decimal? Ruestzeit
		{
			get { return GetNullableDecimal(RuestzeitFieldID); }
			set { this[RuestzeitFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Ruestzeit in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal RuestzeitValue
		{
			get { return GetDecimal(RuestzeitFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Stueckzeittext.
		/// </summary>
		public string Stueckzeittext
		{
			get { return GetNullableString(StueckzeittextFieldID); }
			set { this[StueckzeittextFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Stueckzeittext in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string StueckzeittextValue
		{
			get { return GetString(StueckzeittextFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Stueckzeit.
		/// </summary>
		public decimal? Stueckzeit
		{
			get { return GetNullableDecimal(StueckzeitFieldID); }
			set { this[StueckzeitFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Stueckzeit in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal StueckzeitValue
		{
			get { return GetDecimal(StueckzeitFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Planzeit.
		/// </summary>
		public decimal? Planzeit
		{
			get { return GetNullableDecimal(PlanzeitFieldID); }
			set { this[PlanzeitFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Planzeit in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal PlanzeitValue
		{
			get { return GetDecimal(PlanzeitFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Ueberlappungtyp.
		/// </summary>
		public string Ueberlappungtyp
		{
			get { return GetNullableString(UeberlappungtypFieldID); }
			set { this[UeberlappungtypFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Ueberlappungtyp in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string UeberlappungtypValue
		{
			get { return GetString(UeberlappungtypFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Ueberlappungprozent.
		/// </summary>
		public decimal? Ueberlappungprozent
		{
			get { return GetNullableDecimal(UeberlappungprozentFieldID); }
			set { this[UeberlappungprozentFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Ueberlappungprozent in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal UeberlappungprozentValue
		{
			get { return GetDecimal(UeberlappungprozentFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Bedarfstermin.
		/// </summary>
		public DateTime? Bedarfstermin
		{
			get { return GetNullableDateTime(BedarfsterminFieldID); }
			set { this[BedarfsterminFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Bedarfstermin in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public DateTime BedarfsterminValue
		{
			get { return GetDateTime(BedarfsterminFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Planzeittext.
		/// </summary>
		public string Planzeittext
		{
			get { return GetNullableString(PlanzeittextFieldID); }
			set { this[PlanzeittextFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Planzeittext in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string PlanzeittextValue
		{
			get { return GetString(PlanzeittextFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Pufferzeittext.
		/// </summary>
		public string Pufferzeittext
		{
			get { return GetNullableString(PufferzeittextFieldID); }
			set { this[PufferzeittextFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Pufferzeittext in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string PufferzeittextValue
		{
			get { return GetString(PufferzeittextFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Pufferzeit.
		/// </summary>
		public decimal? Pufferzeit
		{
			get { return GetNullableDecimal(PufferzeitFieldID); }
			set { this[PufferzeitFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Pufferzeit in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal PufferzeitValue
		{
			get { return GetDecimal(PufferzeitFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Ueberlappungzeittext.
		/// </summary>
		public string Ueberlappungzeittext
		{
			get { return GetNullableString(UeberlappungzeittextFieldID); }
			set { this[UeberlappungzeittextFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Ueberlappungzeittext in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string UeberlappungzeittextValue
		{
			get { return GetString(UeberlappungzeittextFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Ueberlappungzeit.
		/// </summary>
		public decimal? Ueberlappungzeit
		{
			get { return GetNullableDecimal(UeberlappungzeitFieldID); }
			set { this[UeberlappungzeitFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Ueberlappungzeit in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal UeberlappungzeitValue
		{
			get { return GetDecimal(UeberlappungzeitFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Ueberlappungmenge.
		/// </summary>
		public decimal? Ueberlappungmenge
		{
			get { return GetNullableDecimal(UeberlappungmengeFieldID); }
			set { this[UeberlappungmengeFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Ueberlappungmenge in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal UeberlappungmengeValue
		{
			get { return GetDecimal(UeberlappungmengeFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Preis.
		/// </summary>
		public decimal? Preis
		{
			get { return GetNullableDecimal(PreisFieldID); }
			set { this[PreisFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Preis in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal PreisValue
		{
			get { return GetDecimal(PreisFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Lagermengeneinheit.
		/// </summary>
		public string Lagermengeneinheit
		{
			get { return GetNullableString(LagermengeneinheitFieldID); }
			set { this[LagermengeneinheitFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Lagermengeneinheit in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string LagermengeneinheitValue
		{
			get { return GetString(LagermengeneinheitFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Sollmenge.
		/// </summary>
		public decimal? Sollmenge
		{
			get { return GetNullableDecimal(SollmengeFieldID); }
			set { this[SollmengeFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Sollmenge in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal SollmengeValue
		{
			get { return GetDecimal(SollmengeFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Fertigungmenge.
		/// </summary>
		public decimal? Fertigungmenge
		{
			get { return GetNullableDecimal(FertigungmengeFieldID); }
			set { this[FertigungmengeFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Fertigungmenge in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal FertigungmengeValue
		{
			get { return GetDecimal(FertigungmengeFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Istmenge.
		/// </summary>
		public decimal? Istmenge
		{
			get { return GetNullableDecimal(IstmengeFieldID); }
			set { this[IstmengeFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Istmenge in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal IstmengeValue
		{
			get { return GetDecimal(IstmengeFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Sollstarttermin.
		/// </summary>
		public DateTime? Sollstarttermin
		{
			get { return GetNullableDateTime(SollstartterminFieldID); }
			set { this[SollstartterminFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Sollstarttermin in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public DateTime SollstartterminValue
		{
			get { return GetDateTime(SollstartterminFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Iststarttermin.
		/// </summary>
		public DateTime? Iststarttermin
		{
			get { return GetNullableDateTime(IststartterminFieldID); }
			set { this[IststartterminFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Iststarttermin in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public DateTime IststartterminValue
		{
			get { return GetDateTime(IststartterminFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Sollendtermin.
		/// </summary>
		public DateTime? Sollendtermin
		{
			get { return GetNullableDateTime(SollendterminFieldID); }
			set { this[SollendterminFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Sollendtermin in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public DateTime SollendterminValue
		{
			get { return GetDateTime(SollendterminFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Istendtermin.
		/// </summary>
		public DateTime? Istendtermin
		{
			get { return GetNullableDateTime(IstendterminFieldID); }
			set { this[IstendterminFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Istendtermin in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public DateTime IstendterminValue
		{
			get { return GetDateTime(IstendterminFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of IstFixtermin.
		/// </summary>
		public bool IstFixtermin
		{
			// Same -1/0 short encoding as IstEinmalmenge: any nonzero stored value reads as true.
			get { return Convert.ToBoolean(GetInt16(IstFixterminFieldID)); }
			// Writes -1 for true and 0 for false.
			set { if (value) { this[IstFixterminFieldID] = (short)(-1); } else { this[IstFixterminFieldID] = (short)0; } }
		}

		/// <summary>
		/// Gets or sets the value of SollRuestzeit.
		/// </summary>
		public decimal? SollRuestzeit
		{
			get { return GetNullableDecimal(SollRuestzeitFieldID); }
			set { this[SollRuestzeitFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of SollRuestzeit in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal SollRuestzeitValue
		{
			get { return GetDecimal(SollRuestzeitFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of IstRuestzeit.
		/// </summary>
		public decimal? IstRuestzeit
		{
			get { return GetNullableDecimal(IstRuestzeitFieldID); }
			set { this[IstRuestzeitFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of IstRuestzeit in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal IstRuestzeitValue
		{
			get { return GetDecimal(IstRuestzeitFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of SollStueckzeit.
		/// </summary>
		public decimal? SollStueckzeit
		{
			get { return GetNullableDecimal(SollStueckzeitFieldID); }
			set { this[SollStueckzeitFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of SollStueckzeit in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal SollStueckzeitValue
		{
			get { return GetDecimal(SollStueckzeitFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of IstStueckzeit.
		/// </summary>
		public decimal? IstStueckzeit
		{
			get { return GetNullableDecimal(IstStueckzeitFieldID); }
			set { this[IstStueckzeitFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of IstStueckzeit in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal IstStueckzeitValue
		{
			get { return GetDecimal(IstStueckzeitFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Status.
		/// </summary>
		public short? Status
		{
			get { return GetNullableInt16(StatusFieldID); }
			set { this[StatusFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Status in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short StatusValue
		{
			get { return GetInt16(StatusFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Aenderungskennzeichen.
		/// </summary>
		public string Aenderungskennzeichen
		{
			get { return GetNullableString(AenderungskennzeichenFieldID); }
			set { this[AenderungskennzeichenFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Aenderungskennzeichen in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string AenderungskennzeichenValue
		{
			get { return GetString(AenderungskennzeichenFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of SollArbeitsplatzkostenRuesten.
		/// </summary>
		public decimal? SollArbeitsplatzkostenRuesten
		{
			get { return GetNullableDecimal(SollArbeitsplatzkostenRuestenFieldID); }
			set { this[SollArbeitsplatzkostenRuestenFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of SollArbeitsplatzkostenRuesten in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal SollArbeitsplatzkostenRuestenValue
		{
			get { return GetDecimal(SollArbeitsplatzkostenRuestenFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of SollArbeitsplatzkostenBetrieb.
		/// </summary>
		public decimal? SollArbeitsplatzkostenBetrieb
		{
			get { return GetNullableDecimal(SollArbeitsplatzkostenBetriebFieldID); }
			set { this[SollArbeitsplatzkostenBetriebFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of SollArbeitsplatzkostenBetrieb in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal SollArbeitsplatzkostenBetriebValue
		{
			get { return GetDecimal(SollArbeitsplatzkostenBetriebFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of SollLohnkostenRuesten.
		/// </summary>
		public decimal? SollLohnkostenRuesten
		{
			get { return GetNullableDecimal(SollLohnkostenRuestenFieldID); }
			set { this[SollLohnkostenRuestenFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of SollLohnkostenRuesten in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal SollLohnkostenRuestenValue
		{
			get { return GetDecimal(SollLohnkostenRuestenFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of SollLohnkostenBetrieb.
		/// </summary>
		public decimal? SollLohnkostenBetrieb
		{
			get { return GetNullableDecimal(SollLohnkostenBetriebFieldID); }
			set { this[SollLohnkostenBetriebFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of SollLohnkostenBetrieb in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal SollLohnkostenBetriebValue
		{
			get { return GetDecimal(SollLohnkostenBetriebFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of SollEinzelpreis.
		/// </summary>
		public decimal? SollEinzelpreis
		{
			get { return GetNullableDecimal(SollEinzelpreisFieldID); }
			set { this[SollEinzelpreisFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of SollEinzelpreis in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal SollEinzelpreisValue
		{
			get { return GetDecimal(SollEinzelpreisFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of IstArbeitsplatzkostenRuesten.
		/// </summary>
		public decimal? IstArbeitsplatzkostenRuesten
		{
			get { return GetNullableDecimal(IstArbeitsplatzkostenRuestenFieldID); }
			set { this[IstArbeitsplatzkostenRuestenFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of IstArbeitsplatzkostenRuesten in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal IstArbeitsplatzkostenRuestenValue
		{
			get { return GetDecimal(IstArbeitsplatzkostenRuestenFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of IstArbeitsplatzkostenBetrieb.
		/// </summary>
		public decimal? IstArbeitsplatzkostenBetrieb
		{
			get { return GetNullableDecimal(IstArbeitsplatzkostenBetriebFieldID); }
			set { this[IstArbeitsplatzkostenBetriebFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of IstArbeitsplatzkostenBetrieb in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal IstArbeitsplatzkostenBetriebValue
		{
			get { return GetDecimal(IstArbeitsplatzkostenBetriebFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of IstLohnkostenRuesten.
		/// </summary>
		public decimal? IstLohnkostenRuesten
		{
			get { return GetNullableDecimal(IstLohnkostenRuestenFieldID); }
			set { this[IstLohnkostenRuestenFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of IstLohnkostenRuesten in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal IstLohnkostenRuestenValue
		{
			get { return GetDecimal(IstLohnkostenRuestenFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of IstLohnkostenBetrieb.
		/// </summary>
		public decimal? IstLohnkostenBetrieb
		{
			get { return GetNullableDecimal(IstLohnkostenBetriebFieldID); }
			set { this[IstLohnkostenBetriebFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of IstLohnkostenBetrieb in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal IstLohnkostenBetriebValue
		{
			get { return GetDecimal(IstLohnkostenBetriebFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of IstGesamtpreis.
		/// </summary>
		public decimal? IstGesamtpreis
		{
			get { return GetNullableDecimal(IstGesamtpreisFieldID); }
			set { this[IstGesamtpreisFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of IstGesamtpreis in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal IstGesamtpreisValue
		{
			get { return GetDecimal(IstGesamtpreisFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of WKz.
		/// </summary>
		public string WKz
		{
			get { return GetNullableString(WKzFieldID); }
			set { this[WKzFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of WKz in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string WKzValue
		{
			get { return GetString(WKzFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Bestellmenge.
		/// </summary>
		public decimal? Bestellmenge
		{
			get { return GetNullableDecimal(BestellmengeFieldID); }
			set { this[BestellmengeFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Bestellmenge in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal BestellmengeValue
		{
			get { return GetDecimal(BestellmengeFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of AusfuehrungsArt.
		/// </summary>
		public string AusfuehrungsArt
		{
			get { return GetNullableString(AusfuehrungsArtFieldID); }
			set { this[AusfuehrungsArtFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of AusfuehrungsArt in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string AusfuehrungsArtValue
		{
			get { return GetString(AusfuehrungsArtFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of IstEinlastungTermin.
		/// </summary>
		public DateTime? IstEinlastungTermin
		{
			get { return GetNullableDateTime(IstEinlastungTerminFieldID); }
			set { this[IstEinlastungTerminFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of IstEinlastungTermin in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public DateTime IstEinlastungTerminValue
		{
			get { return GetDateTime(IstEinlastungTerminFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of IstBestelltTermin.
		/// </summary>
		public DateTime? IstBestelltTermin
		{
			get { return GetNullableDateTime(IstBestelltTerminFieldID); }
			set { this[IstBestelltTerminFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of IstBestelltTermin in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public DateTime IstBestelltTerminValue
		{
			get { return GetDateTime(IstBestelltTerminFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of IstGeliefertTermin.
		/// </summary>
		public DateTime? IstGeliefertTermin
		{
			get { return GetNullableDateTime(IstGeliefertTerminFieldID); }
			set { this[IstGeliefertTerminFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of IstGeliefertTermin in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public DateTime IstGeliefertTerminValue
		{
			get { return GetDateTime(IstGeliefertTerminFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of PositionExtern.
		/// </summary>
		public int? PositionExtern
		{
			get { return GetNullableInt32(PositionExternFieldID); }
			set { this[PositionExternFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of PositionExtern in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int PositionExternValue
		{
			get { return GetInt32(PositionExternFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of PositionExternPraefix.
		/// </summary>
		public string PositionExternPraefix
		{
			get { return GetNullableString(PositionExternPraefixFieldID); }
			set { this[PositionExternPraefixFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of PositionExternPraefix in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string PositionExternPraefixValue
		{
			get { return GetString(PositionExternPraefixFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of PositionExternSuffix.
		/// </summary>
		public string PositionExternSuffix
		{
			get { return GetNullableString(PositionExternSuffixFieldID); }
			set { this[PositionExternSuffixFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of PositionExternSuffix in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string PositionExternSuffixValue
		{
			get { return GetString(PositionExternSuffixFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Lieferausgangsmenge.
		/// </summary>
		public decimal? Lieferausgangsmenge
		{
			get { return GetNullableDecimal(LieferausgangsmengeFieldID); }
			set { this[LieferausgangsmengeFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Lieferausgangsmenge in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal LieferausgangsmengeValue
		{
			get { return GetDecimal(LieferausgangsmengeFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Transportzeittext.
		/// </summary>
		public string Transportzeittext
		{
			get { return GetNullableString(TransportzeittextFieldID); }
			set { this[TransportzeittextFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Transportzeittext in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string TransportzeittextValue
		{
			get { return GetString(TransportzeittextFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Transportzeit.
		/// </summary>
		public decimal? Transportzeit
		{
			get { return GetNullableDecimal(TransportzeitFieldID); }
			set { this[TransportzeitFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Transportzeit in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal TransportzeitValue
		{
			get { return GetDecimal(TransportzeitFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of AusfuehrungsArtAG.
		/// </summary>
		public string AusfuehrungsArtAG
		{
			get { return GetNullableString(AusfuehrungsArtAGFieldID); }
			set { this[AusfuehrungsArtAGFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of AusfuehrungsArtAG in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string AusfuehrungsArtAGValue
		{
			get { return GetString(AusfuehrungsArtAGFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of AuspraegungID.
		/// </summary>
		public int? AuspraegungID
		{
			get { return GetNullableInt32(AuspraegungIDFieldID); }
			set { this[AuspraegungIDFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of AuspraegungID in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int AuspraegungIDValue
		{
			get { return GetInt32(AuspraegungIDFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of PlatzID.
		/// </summary>
		public int? PlatzID
		{
			get { return GetNullableInt32(PlatzIDFieldID); }
			set { this[PlatzIDFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of PlatzID in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int PlatzIDValue
		{
			get { return GetInt32(PlatzIDFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of BelPosIDRessourcenliste.
		/// </summary>
		public int? BelPosIDRessourcenliste
		{
			get { return GetNullableInt32(BelPosIDRessourcenlisteFieldID); }
			set { this[BelPosIDRessourcenlisteFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of BelPosIDRessourcenliste in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int BelPosIDRessourcenlisteValue
		{
			get { return GetInt32(BelPosIDRessourcenlisteFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Materialteileart.
		/// </summary>
		public string Materialteileart
		{
			get { return GetNullableString(MaterialteileartFieldID); }
			set { this[MaterialteileartFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Materialteileart in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string MaterialteileartValue
		{
			get { return GetString(MaterialteileartFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of ZeitAbsolut.
		/// </summary>
		public int? ZeitAbsolut
		{
			get { return GetNullableInt32(ZeitAbsolutFieldID); }
			set { this[ZeitAbsolutFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of ZeitAbsolut in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int ZeitAbsolutValue
		{
			get { return GetInt32(ZeitAbsolutFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Schwundart.
		/// </summary>
		public string Schwundart
		{
			get { return GetNullableString(SchwundartFieldID); }
			set { this[SchwundartFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Schwundart in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string SchwundartValue
		{
			get { return GetString(SchwundartFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Schwund.
		/// </summary>
		public decimal? Schwund
		{
			get { return GetNullableDecimal(SchwundFieldID); }
			set { this[SchwundFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Schwund in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal SchwundValue
		{
			get { return GetDecimal(SchwundFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of IstCadFixPos.
		/// </summary>
		public bool IstCadFixPos
		{
			// Same -1/0 short encoding as IstEinmalmenge: any nonzero stored value reads as true.
			get { return Convert.ToBoolean(GetInt16(IstCadFixPosFieldID)); }
			// Writes -1 for true and 0 for false.
			set { if (value) { this[IstCadFixPosFieldID] = (short)(-1); } else { this[IstCadFixPosFieldID] = (short)0; } }
		}

		/// <summary>
		/// Gets or sets the value of PositionCAD.
		/// </summary>
		public string PositionCAD
		{
			get { return GetNullableString(PositionCADFieldID); }
			set { this[PositionCADFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of PositionCAD in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string PositionCADValue
		{
			get { return GetString(PositionCADFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of BelPosIdAP.
		/// </summary>
		public int? BelPosIdAP
		{
			get { return GetNullableInt32(BelPosIdAPFieldID); }
			set { this[BelPosIdAPFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of BelPosIdAP in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int BelPosIdAPValue
		{
			get { return GetInt32(BelPosIdAPFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of RessourcenummerAP.
		/// </summary>
		public string RessourcenummerAP
		{
			get { return GetNullableString(RessourcenummerAPFieldID); }
			set { this[RessourcenummerAPFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of RessourcenummerAP in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string RessourcenummerAPValue
		{
			get { return GetString(RessourcenummerAPFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Anzahl.
		/// </summary>
		public int? Anzahl
		{
			get { return GetNullableInt32(AnzahlFieldID); }
			set { this[AnzahlFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Anzahl in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int AnzahlValue
		{
			get { return GetInt32(AnzahlFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of FormelID.
		/// </summary>
		public string FormelID
		{
			get { return GetNullableString(FormelIDFieldID); }
			set { this[FormelIDFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of FormelID in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string FormelIDValue
		{
			get { return GetString(FormelIDFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of DIM1.
		/// </summary>
		public decimal? DIM1
		{
			get { return GetNullableDecimal(DIM1FieldID); }
			set { this[DIM1FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of DIM1 in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal DIM1Value
		{
			get { return GetDecimal(DIM1FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of DIM2.
		/// </summary>
		public decimal? DIM2
		{
			get { return GetNullableDecimal(DIM2FieldID); }
			set { this[DIM2FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of DIM2 in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal DIM2Value
		{
			get { return GetDecimal(DIM2FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of DIM3.
		/// </summary>
		public decimal? DIM3
		{
			get { return GetNullableDecimal(DIM3FieldID); }
			set { this[DIM3FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of DIM3 in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal DIM3Value
		{
			get { return GetDecimal(DIM3FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Projektlager.
		/// </summary>
		public int? Projektlager
		{
			get { return GetNullableInt32(ProjektlagerFieldID); }
			set { this[ProjektlagerFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Projektlager in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int ProjektlagerValue
		{
			get { return GetInt32(ProjektlagerFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Fremdfertiger.
		/// </summary>
		public string Fremdfertiger
		{
			get { return GetNullableString(FremdfertigerFieldID); }
			set { this[FremdfertigerFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Fremdfertiger in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string FremdfertigerValue
		{
			get { return GetString(FremdfertigerFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Leistungsgrad.
		/// </summary>
		public decimal? Leistungsgrad
		{
			get { return GetNullableDecimal(LeistungsgradFieldID); }
			set { this[LeistungsgradFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Leistungsgrad in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal LeistungsgradValue
		{
			get { return GetDecimal(LeistungsgradFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of BdeTerminalId.
		/// </summary>
		public string BdeTerminalId
		{
			get { return GetNullableString(BdeTerminalIdFieldID); }
			set { this[BdeTerminalIdFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of BdeTerminalId in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string BdeTerminalIdValue
		{
			get { return GetString(BdeTerminalIdFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of BdeMitarbeiter.
		/// </summary>
		public string BdeMitarbeiter
		{
			get { return GetNullableString(BdeMitarbeiterFieldID); }
			set { this[BdeMitarbeiterFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of BdeMitarbeiter in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string BdeMitarbeiterValue
		{
			get { return GetString(BdeMitarbeiterFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of PKonfigPosID.
		/// </summary>
		public int? PKonfigPosID
		{
			get { return GetNullableInt32(PKonfigPosIDFieldID); }
			set { this[PKonfigPosIDFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of PKonfigPosID in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int PKonfigPosIDValue
		{
			get { return GetInt32(PKonfigPosIDFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of RessourceTypAg.
		/// </summary>
		public short? RessourceTypAg
		{
			get { return GetNullableInt16(RessourceTypAgFieldID); }
			set { this[RessourceTypAgFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of RessourceTypAg in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short RessourceTypAgValue
		{
			get { return GetInt16(RessourceTypAgFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of RessourceNummerAg.
		/// </summary>
		public string RessourceNummerAg
		{
			get { return GetNullableString(RessourceNummerAgFieldID); }
			set { this[RessourceNummerAgFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of RessourceNummerAg in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string RessourceNummerAgValue
		{
			get { return GetString(RessourceNummerAgFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of PositionExternAnzeige.
		/// </summary>
		public string PositionExternAnzeige
		{
			get { return GetNullableString(PositionExternAnzeigeFieldID); }
			set { this[PositionExternAnzeigeFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of PositionExternAnzeige in situations where a non-nullable value is required.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string PositionExternAnzeigeValue
		{
			get { return GetString(PositionExternAnzeigeFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of KapazAnzahlMax.
		/// </summary>
		public short KapazAnzahlMax
		{
			// Unlike most fields, this one has no nullable form and is read with the plain Int16
			// getter.
			get { return GetInt16(KapazAnzahlMaxFieldID); }
			set { this[KapazAnzahlMaxFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of MindestmengeAG.
		/// </summary>
		public decimal MindestmengeAG
		{
			// Unlike most fields, this one has no nullable form and is read with the plain decimal
			// getter.
			get { return GetDecimal(MindestmengeAGFieldID); }
			set { this[MindestmengeAGFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of Aktiv.
		/// </summary>
		public bool Aktiv
		{
			// Same -1/0 short encoding as the other bool fields: any nonzero stored value reads as
			// true.
			get { return Convert.ToBoolean(GetInt16(AktivFieldID)); }
			// Writes -1 for true and 0 for false.
			set { if (value) { this[AktivFieldID] = (short)(-1); } else { this[AktivFieldID] = (short)0; } }
		}

		/// <summary>
		/// Gets or sets the value of Timestamp.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			// The byte array is passed straight through in both directions, with no conversion.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Returns the actual type this instance represents (this is important for strongly typed collections).
		/// </summary>
		public override Type EntityType
		{
			// This returns the fixed type rather than GetType(), so a derived class reports this
			// type unless it overrides the property.
			get { return typeof(PpsFaBelegePosProtokollItem); }
		}
		#endregion

		#region Static Methods

		/// <summary>
		/// Creates a new, non-persistent instance of PpsFaBelegePosProtokollItem
		/// for the provided EntityAdapter.
		/// </summary>
		/// <param name="adapter">Adapter to use for database operations performed by the new instance.</param>
		/// <param name="belID">Primary key value.</param>
		/// <param name="belPosID">Primary key value.</param>
		/// <param name="aenderungsIndex">Primary key value.</param>
		/// <param name="mandant">Primary key value.</param>
		/// <returns>A new instance of PpsFaBelegePosProtokollItem. The instance is non-persistent until you call Insert() on it, even if an initial value was provided for the primary key.</returns>
		public static PpsFaBelegePosProtokollItem Create(IEntityAdapter adapter, int belID, int belPosID, short aenderungsIndex, short mandant)
		{
			// Only the four key fields are set. Every other field stays unset until a caller
			// assigns it.
			PpsFaBelegePosProtokollItem target = new PpsFaBelegePosProtokollItem(belID, belPosID, aenderungsIndex, mandant);
			// The adapter is attached here so that later Insert or Update calls on the instance
			// have a database to use. Nothing is written at this point.
			target.Adapter = adapter;

			return target;
		}

		/// <summary>
		/// Fetches an existing record and returns it as an instance of PpsFaBelegePosProtokollItem.
		/// </summary>
		/// <param name="adapter">Adapter to use for database operations performed by the new instance.</param>
		/// <param name="belID">Primary key value.</param>
		/// <param name="belPosID">Primary key value.</param>
		/// <param name="aenderungsIndex">Primary key value.</param>
		/// <param name="mandant">Primary key value.</param>
		/// <returns>An instance of PpsFaBelegePosProtokollItem representing the requested record.  If the record was not
		/// found in the database, the instance is marked as non-persistent so you can call Insert() to create a new record.</returns>
		public static PpsFaBelegePosProtokollItem Fetch(IEntityAdapter adapter, int belID, int belPosID, short aenderungsIndex, short mandant)
		{
			// Delegates with uncommittedSnapshot false, so the default overload reads only
			// committed data.
			return Fetch(adapter, belID, belPosID, aenderungsIndex, mandant, false);
		}

		/// <summary>
		/// Fetches an existing record and returns it as an instance of PpsFaBelegePosProtokollItem.
		/// </summary>
		/// <param name="adapter">Adapter to use for database operations performed by the new instance.</param>
		/// <param name="belID">Primary key value.</param>
		/// <param name="belPosID">Primary key value.</param>
		/// <param name="aenderungsIndex">Primary key value.</param>
		/// <param name="mandant">Primary key value.</param>
		/// <param name="uncommittedSnapshot">Whether or not to permit fetches from uncommitted transactions</param>
		/// <returns>An instance of PpsFaBelegePosProtokollItem representing the requested record.  If the record was not
		/// found in the database, the instance is marked as non-persistent so you can call Insert() to create a new record.</returns>
		public static PpsFaBelegePosProtokollItem Fetch(IEntityAdapter adapter, int belID, int belPosID, short aenderungsIndex, short mandant, bool uncommittedSnapshot)
		{			
			QueryParameterList parameters = new QueryParameterList();
			// When true, the fetch may return rows from transactions that have not committed yet.
			// Such a row can disappear if that transaction rolls back.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// All four key parts are added as clause parameters, so at most one record can match.
			// Dropping one of them would make the lookup ambiguous.
			parameters.AddClauseParameter(PpsFaBelegePosProtokollItem.BelIDFieldID, belID);
			parameters.AddClauseParameter(PpsFaBelegePosProtokollItem.BelPosIDFieldID, belPosID);
			parameters.AddClauseParameter(PpsFaBelegePosProtokollItem.AenderungsIndexFieldID, aenderungsIndex);
			parameters.AddClauseParameter(PpsFaBelegePosProtokollItem.MandantFieldID, mandant);

			// Goes through the parameter-list overload so that the adapter call lives in one
			// place.
			return PpsFaBelegePosProtokollItem.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Returns a new instance of PpsFaBelegePosProtokollItem representing an existing database record that matches the provided parameters.
		/// </summary>
		/// <param name="adapter">The EntityAdapter to use for database operations performed by the new instance.</param>
		/// <param name="parameters">Parameters used for fetching the record.</param>
		/// <returns>An instance of PpsFaBelegePosProtokollItem representing the requested record.  If the record was not
		/// found in the database, the instance is marked as non-persistent so you can call Insert() to create a new record.</returns>
		public static PpsFaBelegePosProtokollItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Per the documented contract, a missing record still yields an instance, marked
			// non-persistent, rather than null.
			return adapter.Fetch<PpsFaBelegePosProtokollItem>(parameters);
		}
		
		/// <summary>
		/// Performs a fast deletion of a record from PPS_FaBelegePosProtokoll.  
		/// </summary>
		/// <param name="adapter">The EntityAdapter to use for database operations performed by the new instance.</param>
		/// <param name="belID">Primary key value.</param>
		/// <param name="belPosID">Primary key value.</param>
		/// <param name="aenderungsIndex">Primary key value.</param>
		/// <param name="mandant">Primary key value.</param>
		/// <returns>True if the record was successfully deleted, otherwise false.</returns>
		public static bool Delete(IEntityAdapter adapter, int belID, int belPosID, short aenderungsIndex, short mandant)
		{
			// A key-only instance, with no other fields and no adapter of its own, is enough to
			// identify the row. The adapter passed in performs the delete.
			PpsFaBelegePosProtokollItem entityItem = new PpsFaBelegePosProtokollItem(belID, belPosID, aenderungsIndex, mandant);
			// Returns the outcome flag rather than throwing: false reports that the delete did not
			// succeed.
			return adapter.TryDelete(entityItem).IsSucceeded;
		}
		#endregion

		#region Methods
        /// <summary>
        /// After ActionEntityItem.Insert and Update, will check if this entity is associated with any parent
        /// entities, and allow those parents to update values that they derive from this entity through 
        /// constraints, or reevaluate foreign key values if necessary.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
		#endregion
	}
}
