#region Using Directives

using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

#endregion

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Contains information of an entity of type <see cref="PpsFaBelegePositionenItem"/>.
	/// </summary>
	[Serializable]
	public class PpsFaBelegePositionenItem : EntityItem
	{
		/// <summary>
		/// The value contained by the <see cref="BelPosID"/> field.
		/// </summary>
		public const string BelPosIDFieldID = "BelPosID";

		/// <summary>
		/// The value contained by the <see cref="BelID"/> field.
		/// </summary>
		public const string BelIDFieldID = "BelID";

		/// <summary>
		/// The value contained by the <see cref="Mandant"/> field.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// The value contained by the <see cref="Position"/> field.
		/// </summary>
		public const string PositionFieldID = "Position";

		/// <summary>
		/// The value contained by the <see cref="BelIDNachfolger"/> field.
		/// </summary>
		public const string BelIDNachfolgerFieldID = "BelIDNachfolger";

		/// <summary>
		/// The value contained by the <see cref="RessourceTyp"/> field.
		/// </summary>
		public const string RessourceTypFieldID = "RessourceTyp";

		/// <summary>
		/// The value contained by the <see cref="RessourceNummer"/> field.
		/// </summary>
		public const string RessourceNummerFieldID = "RessourceNummer";

		/// <summary>
		/// The value contained by the <see cref="ArbeitsgangNummer"/> field.
		/// </summary>
		public const string ArbeitsgangNummerFieldID = "ArbeitsgangNummer";

		/// <summary>
		/// The value contained by the <see cref="Matchcode"/> field.
		/// </summary>
		public const string MatchcodeFieldID = "Matchcode";

		/// <summary>
		/// The value contained by the <see cref="Dimensionstext"/> field.
		/// </summary>
		public const string DimensionstextFieldID = "Dimensionstext";

		/// <summary>
		/// The value contained by the <see cref="Menge"/> field.
		/// </summary>
		public const string MengeFieldID = "Menge";

		/// <summary>
		/// The value contained by the <see cref="MengeNKS"/> field.
		/// </summary>
		public const string MengeNKSFieldID = "MengeNKS";

		/// <summary>
		/// The value contained by the <see cref="MengeBerechnung"/> field.
		/// </summary>
		public const string MengeBerechnungFieldID = "MengeBerechnung";

		/// <summary>
		/// The value contained by the <see cref="MengeDimensionen"/> field.
		/// </summary>
		public const string MengeDimensionenFieldID = "MengeDimensionen";

		/// <summary>
		/// The value contained by the <see cref="Umrechnungsfaktor"/> field.
		/// </summary>
		public const string UmrechnungsfaktorFieldID = "Umrechnungsfaktor";

		/// <summary>
		/// The value contained by the <see cref="IstEinmalmenge"/> field.
		/// </summary>
		public const string IstEinmalmengeFieldID = "IstEinmalmenge";

		/// <summary>
		/// The value contained by the <see cref="Ruestzeittext"/> field.
		/// </summary>
		public const string RuestzeittextFieldID = "Ruestzeittext";

		/// <summary>
		/// The value contained by the <see cref="Ruestzeit"/> field.
		/// </summary>
		public const string RuestzeitFieldID = "Ruestzeit";

		/// <summary>
		/// The value contained by the <see cref="Stueckzeittext"/> field.
		/// </summary>
		public const string StueckzeittextFieldID = "Stueckzeittext";

		/// <summary>
		/// The value contained by the <see cref="Stueckzeit"/> field.
		/// </summary>
		public const string StueckzeitFieldID = "Stueckzeit";

		/// <summary>
		/// The value contained by the <see cref="Pufferzeittext"/> field.
		/// </summary>
		public const string PufferzeittextFieldID = "Pufferzeittext";

		/// <summary>
		/// The value contained by the <see cref="Pufferzeit"/> field.
		/// </summary>
		public const string PufferzeitFieldID = "Pufferzeit";

		/// <summary>
		/// The value contained by the <see cref="Ueberlappungzeittext"/> field.
		/// </summary>
		public const string UeberlappungzeittextFieldID = "Ueberlappungzeittext";

		/// <summary>
		/// The value contained by the <see cref="Ueberlappungzeit"/> field.
		/// </summary>
		public const string UeberlappungzeitFieldID = "Ueberlappungzeit";

		/// <summary>
		/// The value contained by the <see cref="Ueberlappungmenge"/> field.
		/// </summary>
		public const string UeberlappungmengeFieldID = "Ueberlappungmenge";

		/// <summary>
		/// The value contained by the <see cref="Preis"/> field.
		/// </summary>
		public const string PreisFieldID = "Preis";

		/// <summary>
		/// The value contained by the <see cref="Lagermengeneinheit"/> field.
		/// </summary>
		public const string LagermengeneinheitFieldID = "Lagermengeneinheit";

		/// <summary>
		/// The value contained by the <see cref="Sollmenge"/> field.
		/// </summary>
		public const string SollmengeFieldID = "Sollmenge";

		/// <summary>
		/// The value contained by the <see cref="Fertigungmenge"/> field.
		/// </summary>
		public const string FertigungmengeFieldID = "Fertigungmenge";

		/// <summary>
		/// The value contained by the <see cref="Istmenge"/> field.
		/// </summary>
		public const string IstmengeFieldID = "Istmenge";

		/// <summary>
		/// The value contained by the <see cref="Sollstarttermin"/> field.
		/// </summary>
		public const string SollstartterminFieldID = "Sollstarttermin";

		/// <summary>
		/// The value contained by the <see cref="Iststarttermin"/> field.
		/// </summary>
		public const string IststartterminFieldID = "Iststarttermin";

		/// <summary>
		/// The value contained by the <see cref="Sollendtermin"/> field.
		/// </summary>
		public const string SollendterminFieldID = "Sollendtermin";

		/// <summary>
		/// The value contained by the <see cref="Istendtermin"/> field.
		/// </summary>
		public const string IstendterminFieldID = "Istendtermin";

		/// <summary>
		/// The value contained by the <see cref="IstFixtermin"/> field.
		/// </summary>
		public const string IstFixterminFieldID = "IstFixtermin";

		/// <summary>
		/// The value contained by the <see cref="SollRuestzeit"/> field.
		/// </summary>
		public const string SollRuestzeitFieldID = "SollRuestzeit";

		/// <summary>
		/// The value contained by the <see cref="IstRuestzeit"/> field.
		/// </summary>
		public const string IstRuestzeitFieldID = "IstRuestzeit";

		/// <summary>
		/// The value contained by the <see cref="SollStueckzeit"/> field.
		/// </summary>
		public const string SollStueckzeitFieldID = "SollStueckzeit";

		/// <summary>
		/// The value contained by the <see cref="IstStueckzeit"/> field.
		/// </summary>
		public const string IstStueckzeitFieldID = "IstStueckzeit";

		/// <summary>
		/// The value contained by the <see cref="Status"/> field.
		/// </summary>
		public const string StatusFieldID = "Status";

		/// <summary>
		/// The value contained by the <see cref="AenderungsIndex"/> field.
		/// </summary>
		public const string AenderungsIndexFieldID = "AenderungsIndex";

		/// <summary>
		/// The value contained by the <see cref="Aenderungskennzeichen"/> field.
		/// </summary>
		public const string AenderungskennzeichenFieldID = "Aenderungskennzeichen";

		/// <summary>
		/// The value contained by the <see cref="SollArbeitsplatzkostenRuesten"/> field.
		/// </summary>
		public const string SollArbeitsplatzkostenRuestenFieldID = "SollArbeitsplatzkostenRuesten";

		/// <summary>
		/// The value contained by the <see cref="SollArbeitsplatzkostenBetrieb"/> field.
		/// </summary>
		public const string SollArbeitsplatzkostenBetriebFieldID = "SollArbeitsplatzkostenBetrieb";

		/// <summary>
		/// The value contained by the <see cref="SollLohnkostenRuesten"/> field.
		/// </summary>
		public const string SollLohnkostenRuestenFieldID = "SollLohnkostenRuesten";

		/// <summary>
		/// The value contained by the <see cref="SollLohnkostenBetrieb"/> field.
		/// </summary>
		public const string SollLohnkostenBetriebFieldID = "SollLohnkostenBetrieb";

		/// <summary>
		/// The value contained by the <see cref="SollEinzelpreis"/> field.
		/// </summary>
		public const string SollEinzelpreisFieldID = "SollEinzelpreis";

		/// <summary>
		/// The value contained by the <see cref="WKz"/> field.
		/// </summary>
		public const string WKzFieldID = "WKz";

		/// <summary>
		/// The value contained by the <see cref="Bestellmenge"/> field.
		/// </summary>
		public const string BestellmengeFieldID = "Bestellmenge";

		/// <summary>
		/// The value contained by the <see cref="AusfuehrungsArt"/> field.
		/// </summary>
		public const string AusfuehrungsArtFieldID = "AusfuehrungsArt";

		/// <summary>
		/// The value contained by the <see cref="IstEinlastungTermin"/> field.
		/// </summary>
		public const string IstEinlastungTerminFieldID = "IstEinlastungTermin";

		/// <summary>
		/// The value contained by the <see cref="IstBestelltTermin"/> field.
		/// </summary>
		public const string IstBestelltTerminFieldID = "IstBestelltTermin";

		/// <summary>
		/// The value contained by the <see cref="IstGeliefertTermin"/> field.
		/// </summary>
		public const string IstGeliefertTerminFieldID = "IstGeliefertTermin";

		/// <summary>
		/// The value contained by the <see cref="IstArbeitsplatzkostenRuesten"/> field.
		/// </summary>
		public const string IstArbeitsplatzkostenRuestenFieldID = "IstArbeitsplatzkostenRuesten";

		/// <summary>
		/// The value contained by the <see cref="IstArbeitsplatzkostenBetrieb"/> field.
		/// </summary>
		public const string IstArbeitsplatzkostenBetriebFieldID = "IstArbeitsplatzkostenBetrieb";

		/// <summary>
		/// The value contained by the <see cref="IstLohnkostenRuesten"/> field.
		/// </summary>
		public const string IstLohnkostenRuestenFieldID = "IstLohnkostenRuesten";

		/// <summary>
		/// The value contained by the <see cref="IstLohnkostenBetrieb"/> field.
		/// </summary>
		public const string IstLohnkostenBetriebFieldID = "IstLohnkostenBetrieb";

		/// <summary>
		/// The value contained by the <see cref="IstGesamtpreis"/> field.
		/// </summary>
		public const string IstGesamtpreisFieldID = "IstGesamtpreis";

		/// <summary>
		/// The value contained by the <see cref="PositionExtern"/> field.
		/// </summary>
		public const string PositionExternFieldID = "PositionExtern";

		/// <summary>
		/// The value contained by the <see cref="PositionExternPraefix"/> field.
		/// </summary>
		public const string PositionExternPraefixFieldID = "PositionExternPraefix";

		/// <summary>
		/// The value contained by the <see cref="PositionExternSuffix"/> field.
		/// </summary>
		public const string PositionExternSuffixFieldID = "PositionExternSuffix";

		/// <summary>
		/// The value contained by the <see cref="Lieferausgangsmenge"/> field.
		/// </summary>
		public const string LieferausgangsmengeFieldID = "Lieferausgangsmenge";

		/// <summary>
		/// The value contained by the <see cref="Transportzeittext"/> field.
		/// </summary>
		public const string TransportzeittextFieldID = "Transportzeittext";

		/// <summary>
		/// The value contained by the <see cref="Transportzeit"/> field.
		/// </summary>
		public const string TransportzeitFieldID = "Transportzeit";

		/// <summary>
		/// The value contained by the <see cref="AusfuehrungsArtAG"/> field.
		/// </summary>
		public const string AusfuehrungsArtAGFieldID = "AusfuehrungsArtAG";

		/// <summary>
		/// The value contained by the <see cref="AuspraegungID"/> field.
		/// </summary>
		public const string AuspraegungIDFieldID = "AuspraegungID";

		/// <summary>
		/// The value contained by the <see cref="PlatzID"/> field.
		/// </summary>
		public const string PlatzIDFieldID = "PlatzID";

		/// <summary>
		/// The value contained by the <see cref="BelPosIDRessourcenliste"/> field.
		/// </summary>
		public const string BelPosIDRessourcenlisteFieldID = "BelPosIDRessourcenliste";

		/// <summary>
		/// The value contained by the <see cref="Materialteileart"/> field.
		/// </summary>
		public const string MaterialteileartFieldID = "Materialteileart";

		/// <summary>
		/// The value contained by the <see cref="Schwundart"/> field.
		/// </summary>
		public const string SchwundartFieldID = "Schwundart";

		/// <summary>
		/// The value contained by the <see cref="Schwund"/> field.
		/// </summary>
		public const string SchwundFieldID = "Schwund";

		/// <summary>
		/// The value contained by the <see cref="IstCadFixPos"/> field.
		/// </summary>
		public const string IstCadFixPosFieldID = "IstCadFixPos";

		/// <summary>
		/// The value contained by the <see cref="Planzeit"/> field.
		/// </summary>
		public const string PlanzeitFieldID = "Planzeit";

		/// <summary>
		/// The value contained by the <see cref="Ueberlappungtyp"/> field.
		/// </summary>
		public const string UeberlappungtypFieldID = "Ueberlappungtyp";

		/// <summary>
		/// The value contained by the <see cref="Ueberlappungprozent"/> field.
		/// </summary>
		public const string UeberlappungprozentFieldID = "Ueberlappungprozent";

		/// <summary>
		/// The value contained by the <see cref="Bedarfstermin"/> field.
		/// </summary>
		public const string BedarfsterminFieldID = "Bedarfstermin";

		/// <summary>
		/// The value contained by the <see cref="Planzeittext"/> field.
		/// </summary>
		public const string PlanzeittextFieldID = "Planzeittext";

		/// <summary>
		/// The value contained by the <see cref="PositionCAD"/> field.
		/// </summary>
		public const string PositionCADFieldID = "PositionCAD";

		/// <summary>
		/// The value contained by the <see cref="BelPosIdAP"/> field.
		/// </summary>
		public const string BelPosIdAPFieldID = "BelPosIdAP";

		/// <summary>
		/// The value contained by the <see cref="RessourcenummerAP"/> field.
		/// </summary>
		public const string RessourcenummerAPFieldID = "RessourcenummerAP";

		/// <summary>
		/// The value contained by the <see cref="Anzahl"/> field.
		/// </summary>
		public const string AnzahlFieldID = "Anzahl";

		/// <summary>
		/// The value contained by the <see cref="FormelID"/> field.
		/// </summary>
		public const string FormelIDFieldID = "FormelID";

		/// <summary>
		/// The value contained by the <see cref="DIM1"/> field.
		/// </summary>
		public const string DIM1FieldID = "DIM1";

		/// <summary>
		/// The value contained by the <see cref="DIM2"/> field.
		/// </summary>
		public const string DIM2FieldID = "DIM2";

		/// <summary>
		/// The value contained by the <see cref="DIM3"/> field.
		/// </summary>
		public const string DIM3FieldID = "DIM3";

		/// <summary>
		/// The value contained by the <see cref="Projektlager"/> field.
		/// </summary>
		public const string ProjektlagerFieldID = "Projektlager";

		/// <summary>
		/// The value contained by the <see cref="Fremdfertiger"/> field.
		/// </summary>
		public const string FremdfertigerFieldID = "Fremdfertiger";

		/// <summary>
		/// The value contained by the <see cref="Leistungsgrad"/> field.
		/// </summary>
		public const string LeistungsgradFieldID = "Leistungsgrad";

		/// <summary>
		/// The value contained by the <see cref="BdeTerminalId"/> field.
		/// </summary>
		public const string BdeTerminalIdFieldID = "BdeTerminalId";

		/// <summary>
		/// The value contained by the <see cref="BdeMitarbeiter"/> field.
		/// </summary>
		public const string BdeMitarbeiterFieldID = "BdeMitarbeiter";

		/// <summary>
		/// The value contained by the <see cref="PKonfigPosID"/> field.
		/// </summary>
		public const string PKonfigPosIDFieldID = "PKonfigPosID";

		/// <summary>
		/// The value contained by the <see cref="RessourceTypAg"/> field.
		/// </summary>
		public const string RessourceTypAgFieldID = "RessourceTypAg";

		/// <summary>
		/// The value contained by the <see cref="RessourceNummerAg"/> field.
		/// </summary>
		public const string RessourceNummerAgFieldID = "RessourceNummerAg";

		/// <summary>
		/// The value contained by the <see cref="PositionExternAnzeige"/> field.
		/// </summary>
		public const string PositionExternAnzeigeFieldID = "PositionExternAnzeige";

		/// <summary>
		/// The value contained by the <see cref="KapazAnzahlMax"/> field.
		/// </summary>
		public const string KapazAnzahlMaxFieldID = "KapazAnzahlMax";

		/// <summary>
		/// The value contained by the <see cref="MindestmengeAG"/> field.
		/// </summary>
		public const string MindestmengeAGFieldID = "MindestmengeAG";

		/// <summary>
		/// The value contained by the <see cref="Aktiv"/> field.
		/// </summary>
		public const string AktivFieldID = "Aktiv";

		/// <summary>
		/// The value contained by the <see cref="Timestamp"/> field.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Overrides the default constructor.
		/// </summary>
		public PpsFaBelegePositionenItem()
		{
		}

		/// <summary>
		/// Overrides the constructor to define the initial primary key.
		/// </summary>
		/// <param name="belPosID">The value defining the <see cref="BelPosID"/> field.</param>
		/// <param name="belID">The value defining the <see cref="BelID"/> field.</param>
		/// <param name="mandant">The value defining the <see cref="Mandant"/> field.</param>
		public PpsFaBelegePositionenItem(int belPosID, int belID, Int16 mandant)
		{
			// Sets only the three key fields. Every other field is left unset until it is
			// assigned.
			BelPosID = belPosID;
			BelID = belID;
			Mandant = mandant;
		}

		/// <summary>
		/// Overrides the constructor to clone the source item; the <see cref="BelPosID"/> field is reset.
		/// </summary>
		/// <param name="source">The source item containing the values to be cloned.</param>
		public PpsFaBelegePositionenItem(PpsFaBelegePositionenItem source)
		{
			// Clone must run first because it copies every field, the key included. Resetting
			// BelPosID afterwards is what makes the copy a new line of the same BelID and Mandant
			// rather than a second handle on the source row.
			Clone(source);

			// Zero marks the copy as not yet having its own position key. Moving this line above
			// Clone would let the source's BelPosID overwrite it.
			BelPosID = 0;
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="BelPosID"/> field. 
		/// </summary>
		public int BelPosID
		{
			get { return GetInt32(BelPosIDFieldID); }
			// Writes go through the indexer keyed by the field name. Getters and setters therefore
			// share one store per field constant.
			set { this[BelPosIDFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="BelID"/> field. 
		/// </summary>
		public int BelID
		{
			get { return GetInt32(BelIDFieldID); }
			set { this[BelIDFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Mandant"/> field. 
		/// </summary>
		public System.Int16 Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Position"/> field. 
		/// </summary>
		public System.Int16? Position
		{
			// Nullable form of the field. Assigning null here stores null, while PositionValue
			// reads the same field as a plain Int16.
			get { return GetNullableInt16(PositionFieldID); }
			set { this[PositionFieldID] = value; }
		}

		/// <summary>
		/// The Value accessors read the same field as the nullable property beside them, but
		/// through the non-nullable getter. They are read-only and hidden from data binding and
		/// property grids, and every Value accessor below follows this pattern.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int16 PositionValue
		{
			get { return GetInt16(PositionFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="BelIDNachfolger"/> field. 
		/// </summary>
		public System.Int32? BelIDNachfolger
		{
			get { return GetNullableInt32(BelIDNachfolgerFieldID); }
			set { this[BelIDNachfolgerFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int32 BelIDNachfolgerValue
		{
			get { return GetInt32(BelIDNachfolgerFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="RessourceTyp"/> field. 
		/// </summary>
		public System.String RessourceTyp
		{
			get { return GetNullableString(RessourceTypFieldID); }
			set { this[RessourceTypFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String RessourceTypValue
		{
			get { return GetString(RessourceTypFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="RessourceNummer"/> field. 
		/// </summary>
		public System.String RessourceNummer
		{
			get { return GetNullableString(RessourceNummerFieldID); }
			set { this[RessourceNummerFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String RessourceNummerValue
		{
			get { return GetString(RessourceNummerFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="ArbeitsgangNummer"/> field. 
		/// </summary>
		public System.String ArbeitsgangNummer
		{
			get { return GetNullableString(ArbeitsgangNummerFieldID); }
			set { this[ArbeitsgangNummerFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String ArbeitsgangNummerValue
		{
			get { return GetString(ArbeitsgangNummerFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Matchcode"/> field. 
		/// </summary>
		public System.String Matchcode
		{
			get { return GetNullableString(MatchcodeFieldID); }
			set { this[MatchcodeFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String MatchcodeValue
		{
			get { return GetString(MatchcodeFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Dimensionstext"/> field. 
		/// </summary>
		public System.String Dimensionstext
		{
			get { return GetNullableString(DimensionstextFieldID); }
			set { this[DimensionstextFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String DimensionstextValue
		{
			get { return GetString(DimensionstextFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Menge"/> field. 
		/// </summary>
		public System.Decimal? Menge
		{
			// Decimal quantity; null here means the field has no value. Use MengeValue for the
			// non-nullable read.
			get { return GetNullableDecimal(MengeFieldID); }
			set { this[MengeFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal MengeValue
		{
			get { return GetDecimal(MengeFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="MengeNKS"/> field. 
		/// </summary>
		public System.Int32? MengeNKS
		{
			get { return GetNullableInt32(MengeNKSFieldID); }
			set { this[MengeNKSFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int32 MengeNKSValue
		{
			get { return GetInt32(MengeNKSFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="MengeBerechnung"/> field. 
		/// </summary>
		public System.String MengeBerechnung
		{
			get { return GetNullableString(MengeBerechnungFieldID); }
			set { this[MengeBerechnungFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String MengeBerechnungValue
		{
			get { return GetString(MengeBerechnungFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="MengeDimensionen"/> field. 
		/// </summary>
		public System.String MengeDimensionen
		{
			get { return GetNullableString(MengeDimensionenFieldID); }
			set { this[MengeDimensionenFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String MengeDimensionenValue
		{
			get { return GetString(MengeDimensionenFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Umrechnungsfaktor"/> field. 
		/// </summary>
		public System.Decimal? Umrechnungsfaktor
		{
			get { return GetNullableDecimal(UmrechnungsfaktorFieldID); }
			set { this[UmrechnungsfaktorFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal UmrechnungsfaktorValue
		{
			get { return GetDecimal(UmrechnungsfaktorFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="IstEinmalmenge"/> field. 
		/// </summary>
		public System.Boolean IstEinmalmenge
		{
			// The flag is stored as an Int16. Any non-zero value reads as true, so both -1 and a
			// stray 1 in the data come back as true.
			get { return Convert.ToBoolean(GetInt16(IstEinmalmengeFieldID)); }
			set
			{
				if (value)
				{
					// True is written as -1, not 1. A value set to true and read back gives -1 in
					// storage and true here.
					this[IstEinmalmengeFieldID] = (Int16)(-1);
				}
				else
				{
					this[IstEinmalmengeFieldID] = (Int16)(0);
				}
			}
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Ruestzeittext"/> field. 
		/// </summary>
		public System.String Ruestzeittext
		{
			get { return GetNullableString(RuestzeittextFieldID); }
			set { this[RuestzeittextFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String RuestzeittextValue
		{
			get { return GetString(RuestzeittextFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Ruestzeit"/> field. 
		/// </summary>
		public System.Decimal? Ruestzeit
		{
			get { return GetNullableDecimal(RuestzeitFieldID); }
			set { this[RuestzeitFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal RuestzeitValue
		{
			get { return GetDecimal(RuestzeitFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Stueckzeittext"/> field. 
		/// </summary>
		public System.String Stueckzeittext
		{
			get { return GetNullableString(StueckzeittextFieldID); }
			set { this[StueckzeittextFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String StueckzeittextValue
		{
			get { return GetString(StueckzeittextFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Stueckzeit"/> field. 
		/// </summary>
		public System.Decimal? Stueckzeit
		{
			get { return GetNullableDecimal(StueckzeitFieldID); }
			set { this[StueckzeitFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal StueckzeitValue
		{
			get { return GetDecimal(StueckzeitFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Pufferzeittext"/> field. 
		/// </summary>
		public System.String Pufferzeittext
		{
			get { return GetNullableString(PufferzeittextFieldID); }
			set { this[PufferzeittextFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String PufferzeittextValue
		{
			get { return GetString(PufferzeittextFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Pufferzeit"/> field. 
		/// </summary>
		public System.Decimal? Pufferzeit
		{
			get { return GetNullableDecimal(PufferzeitFieldID); }
			set { this[PufferzeitFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal PufferzeitValue
		{
			get { return GetDecimal(PufferzeitFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Ueberlappungzeittext"/> field. 
		/// </summary>
		public System.String Ueberlappungzeittext
		{
			get { return GetNullableString(UeberlappungzeittextFieldID); }
			set { this[UeberlappungzeittextFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String UeberlappungzeittextValue
		{
			get { return GetString(UeberlappungzeittextFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Ueberlappungzeit"/> field. 
		/// </summary>
		public System.Decimal? Ueberlappungzeit
		{
			get { return GetNullableDecimal(UeberlappungzeitFieldID); }
			set { this[UeberlappungzeitFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal UeberlappungzeitValue
		{
			get { return GetDecimal(UeberlappungzeitFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Ueberlappungmenge"/> field. 
		/// </summary>
		public System.Decimal? Ueberlappungmenge
		{
			get { return GetNullableDecimal(UeberlappungmengeFieldID); }
			set { this[UeberlappungmengeFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal UeberlappungmengeValue
		{
			get { return GetDecimal(UeberlappungmengeFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Preis"/> field. 
		/// </summary>
		public System.Decimal? Preis
		{
			get { return GetNullableDecimal(PreisFieldID); }
			set { this[PreisFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal PreisValue
		{
			get { return GetDecimal(PreisFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Lagermengeneinheit"/> field. 
		/// </summary>
		public System.String Lagermengeneinheit
		{
			get { return GetNullableString(LagermengeneinheitFieldID); }
			set { this[LagermengeneinheitFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String LagermengeneinheitValue
		{
			get { return GetString(LagermengeneinheitFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Sollmenge"/> field. 
		/// </summary>
		public System.Decimal? Sollmenge
		{
			get { return GetNullableDecimal(SollmengeFieldID); }
			set { this[SollmengeFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal SollmengeValue
		{
			get { return GetDecimal(SollmengeFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Fertigungmenge"/> field. 
		/// </summary>
		public System.Decimal? Fertigungmenge
		{
			get { return GetNullableDecimal(FertigungmengeFieldID); }
			set { this[FertigungmengeFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal FertigungmengeValue
		{
			get { return GetDecimal(FertigungmengeFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Istmenge"/> field. 
		/// </summary>
		public System.Decimal? Istmenge
		{
			get { return GetNullableDecimal(IstmengeFieldID); }
			set { this[IstmengeFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal IstmengeValue
		{
			get { return GetDecimal(IstmengeFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Sollstarttermin"/> field. 
		/// </summary>
		public System.DateTime? Sollstarttermin
		{
			// Nullable date; callers that need a plain DateTime use SollstartterminValue.
			get { return GetNullableDateTime(SollstartterminFieldID); }
			set { this[SollstartterminFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.DateTime SollstartterminValue
		{
			get { return GetDateTime(SollstartterminFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Iststarttermin"/> field. 
		/// </summary>
		public System.DateTime? Iststarttermin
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

		/// <summary>
		/// Gets or sets the value of the <see cref="Sollendtermin"/> field. 
		/// </summary>
		public System.DateTime? Sollendtermin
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

		/// <summary>
		/// Gets or sets the value of the <see cref="Istendtermin"/> field. 
		/// </summary>
		public System.DateTime? Istendtermin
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

		/// <summary>
		/// Gets or sets the value of the <see cref="IstFixtermin"/> field. 
		/// </summary>
		public System.Boolean IstFixtermin
		{
			// Same Int16 flag scheme as IstEinmalmenge: non-zero reads true, and the setter writes
			// -1 or 0.
			get { return Convert.ToBoolean(GetInt16(IstFixterminFieldID)); }
			set
			{
				if (value)
				{
					this[IstFixterminFieldID] = (Int16)(-1);
				}
				else
				{
					this[IstFixterminFieldID] = (Int16)(0);
				}
			}
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="SollRuestzeit"/> field. 
		/// </summary>
		public System.Decimal? SollRuestzeit
		{
			get { return GetNullableDecimal(SollRuestzeitFieldID); }
			set { this[SollRuestzeitFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal SollRuestzeitValue
		{
			get { return GetDecimal(SollRuestzeitFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="IstRuestzeit"/> field. 
		/// </summary>
		public System.Decimal? IstRuestzeit
		{
			get { return GetNullableDecimal(IstRuestzeitFieldID); }
			set { this[IstRuestzeitFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal IstRuestzeitValue
		{
			get { return GetDecimal(IstRuestzeitFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="SollStueckzeit"/> field. 
		/// </summary>
		public System.Decimal? SollStueckzeit
		{
			get { return GetNullableDecimal(SollStueckzeitFieldID); }
			set { this[SollStueckzeitFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal SollStueckzeitValue
		{
			get { return GetDecimal(SollStueckzeitFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="IstStueckzeit"/> field. 
		/// </summary>
		public System.Decimal? IstStueckzeit
		{
			get { return GetNullableDecimal(IstStueckzeitFieldID); }
			set { this[IstStueckzeitFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal IstStueckzeitValue
		{
			get { return GetDecimal(IstStueckzeitFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Status"/> field. 
		/// </summary>
		public System.Int16? Status
		{
			get { return GetNullableInt16(StatusFieldID); }
			set { this[StatusFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int16 StatusValue
		{
			get { return GetInt16(StatusFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="AenderungsIndex"/> field. 
		/// </summary>
		public System.Int16? AenderungsIndex
		{
			get { return GetNullableInt16(AenderungsIndexFieldID); }
			set { this[AenderungsIndexFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int16 AenderungsIndexValue
		{
			get { return GetInt16(AenderungsIndexFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Aenderungskennzeichen"/> field. 
		/// </summary>
		public System.String Aenderungskennzeichen
		{
			get { return GetNullableString(AenderungskennzeichenFieldID); }
			set { this[AenderungskennzeichenFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String AenderungskennzeichenValue
		{
			get { return GetString(AenderungskennzeichenFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="SollArbeitsplatzkostenRuesten"/> field. 
		/// </summary>
		public System.Decimal? SollArbeitsplatzkostenRuesten
		{
			get { return GetNullableDecimal(SollArbeitsplatzkostenRuestenFieldID); }
			set { this[SollArbeitsplatzkostenRuestenFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal SollArbeitsplatzkostenRuestenValue
		{
			get { return GetDecimal(SollArbeitsplatzkostenRuestenFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="SollArbeitsplatzkostenBetrieb"/> field. 
		/// </summary>
		public System.Decimal? SollArbeitsplatzkostenBetrieb
		{
			get { return GetNullableDecimal(SollArbeitsplatzkostenBetriebFieldID); }
			set { this[SollArbeitsplatzkostenBetriebFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal SollArbeitsplatzkostenBetriebValue
		{
			get { return GetDecimal(SollArbeitsplatzkostenBetriebFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="SollLohnkostenRuesten"/> field. 
		/// </summary>
		public System.Decimal? SollLohnkostenRuesten
		{
			get { return GetNullableDecimal(SollLohnkostenRuestenFieldID); }
			set { this[SollLohnkostenRuestenFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal SollLohnkostenRuestenValue
		{
			get { return GetDecimal(SollLohnkostenRuestenFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="SollLohnkostenBetrieb"/> field. 
		/// </summary>
		public System.Decimal? SollLohnkostenBetrieb
		{
			get { return GetNullableDecimal(SollLohnkostenBetriebFieldID); }
			set { this[SollLohnkostenBetriebFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal SollLohnkostenBetriebValue
		{
			get { return GetDecimal(SollLohnkostenBetriebFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="SollEinzelpreis"/> field. 
		/// </summary>
		public System.Decimal? SollEinzelpreis
		{
			get { return GetNullableDecimal(SollEinzelpreisFieldID); }
			set { this[SollEinzelpreisFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal SollEinzelpreisValue
		{
			get { return GetDecimal(SollEinzelpreisFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="WKz"/> field. 
		/// </summary>
		public System.String WKz
		{
			get { return GetNullableString(WKzFieldID); }
			set { this[WKzFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String WKzValue
		{
			get { return GetString(WKzFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Bestellmenge"/> field. 
		/// </summary>
		public System.Decimal? Bestellmenge
		{
			get { return GetNullableDecimal(BestellmengeFieldID); }
			set { this[BestellmengeFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal BestellmengeValue
		{
			get { return GetDecimal(BestellmengeFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="AusfuehrungsArt"/> field. 
		/// </summary>
		public System.String AusfuehrungsArt
		{
			get { return GetNullableString(AusfuehrungsArtFieldID); }
			set { this[AusfuehrungsArtFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String AusfuehrungsArtValue
		{
			get { return GetString(AusfuehrungsArtFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="IstEinlastungTermin"/> field. 
		/// </summary>
		public System.DateTime? IstEinlastungTermin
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

		/// <summary>
		/// Gets or sets the value of the <see cref="IstBestelltTermin"/> field. 
		/// </summary>
		public System.DateTime? IstBestelltTermin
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

		/// <summary>
		/// Gets or sets the value of the <see cref="IstGeliefertTermin"/> field. 
		/// </summary>
		public System.DateTime? IstGeliefertTermin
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

		/// <summary>
		/// Gets or sets the value of the <see cref="IstArbeitsplatzkostenRuesten"/> field. 
		/// </summary>
		public System.Decimal? IstArbeitsplatzkostenRuesten
		{
			get { return GetNullableDecimal(IstArbeitsplatzkostenRuestenFieldID); }
			set { this[IstArbeitsplatzkostenRuestenFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal IstArbeitsplatzkostenRuestenValue
		{
			get { return GetDecimal(IstArbeitsplatzkostenRuestenFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="IstArbeitsplatzkostenBetrieb"/> field. 
		/// </summary>
		public System.Decimal? IstArbeitsplatzkostenBetrieb
		{
			get { return GetNullableDecimal(IstArbeitsplatzkostenBetriebFieldID); }
			set { this[IstArbeitsplatzkostenBetriebFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal IstArbeitsplatzkostenBetriebValue
		{
			get { return GetDecimal(IstArbeitsplatzkostenBetriebFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="IstLohnkostenRuesten"/> field. 
		/// </summary>
		public System.Decimal? IstLohnkostenRuesten
		{
			get { return GetNullableDecimal(IstLohnkostenRuestenFieldID); }
			set { this[IstLohnkostenRuestenFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal IstLohnkostenRuestenValue
		{
			get { return GetDecimal(IstLohnkostenRuestenFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="IstLohnkostenBetrieb"/> field. 
		/// </summary>
		public System.Decimal? IstLohnkostenBetrieb
		{
			get { return GetNullableDecimal(IstLohnkostenBetriebFieldID); }
			set { this[IstLohnkostenBetriebFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal IstLohnkostenBetriebValue
		{
			get { return GetDecimal(IstLohnkostenBetriebFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="IstGesamtpreis"/> field. 
		/// </summary>
		public System.Decimal? IstGesamtpreis
		{
			get { return GetNullableDecimal(IstGesamtpreisFieldID); }
			set { this[IstGesamtpreisFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal IstGesamtpreisValue
		{
			get { return GetDecimal(IstGesamtpreisFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="PositionExtern"/> field. 
		/// </summary>
		public System.Int32? PositionExtern
		{
			// Int32 position number, distinct from the Int16 Position field and from the string
			// PositionExternAnzeige.
			get { return GetNullableInt32(PositionExternFieldID); }
			set { this[PositionExternFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int32 PositionExternValue
		{
			get { return GetInt32(PositionExternFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="PositionExternPraefix"/> field. 
		/// </summary>
		public System.String PositionExternPraefix
		{
			get { return GetNullableString(PositionExternPraefixFieldID); }
			set { this[PositionExternPraefixFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String PositionExternPraefixValue
		{
			get { return GetString(PositionExternPraefixFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="PositionExternSuffix"/> field. 
		/// </summary>
		public System.String PositionExternSuffix
		{
			get { return GetNullableString(PositionExternSuffixFieldID); }
			set { this[PositionExternSuffixFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String PositionExternSuffixValue
		{
			get { return GetString(PositionExternSuffixFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Lieferausgangsmenge"/> field. 
		/// </summary>
		public System.Decimal? Lieferausgangsmenge
		{
			get { return GetNullableDecimal(LieferausgangsmengeFieldID); }
			set { this[LieferausgangsmengeFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal LieferausgangsmengeValue
		{
			get { return GetDecimal(LieferausgangsmengeFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Transportzeittext"/> field. 
		/// </summary>
		public System.String Transportzeittext
		{
			get { return GetNullableString(TransportzeittextFieldID); }
			set { this[TransportzeittextFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String TransportzeittextValue
		{
			get { return GetString(TransportzeittextFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Transportzeit"/> field. 
		/// </summary>
		public System.Decimal? Transportzeit
		{
			get { return GetNullableDecimal(TransportzeitFieldID); }
			set { this[TransportzeitFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal TransportzeitValue
		{
			get { return GetDecimal(TransportzeitFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="AusfuehrungsArtAG"/> field. 
		/// </summary>
		public System.String AusfuehrungsArtAG
		{
			get { return GetNullableString(AusfuehrungsArtAGFieldID); }
			set { this[AusfuehrungsArtAGFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String AusfuehrungsArtAGValue
		{
			get { return GetString(AusfuehrungsArtAGFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="AuspraegungID"/> field. 
		/// </summary>
		public System.Int32? AuspraegungID
		{
			get { return GetNullableInt32(AuspraegungIDFieldID); }
			set { this[AuspraegungIDFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int32 AuspraegungIDValue
		{
			get { return GetInt32(AuspraegungIDFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="PlatzID"/> field. 
		/// </summary>
		public System.Int32? PlatzID
		{
			get { return GetNullableInt32(PlatzIDFieldID); }
			set { this[PlatzIDFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int32 PlatzIDValue
		{
			get { return GetInt32(PlatzIDFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="BelPosIDRessourcenliste"/> field. 
		/// </summary>
		public System.Int32? BelPosIDRessourcenliste
		{
			get { return GetNullableInt32(BelPosIDRessourcenlisteFieldID); }
			set { this[BelPosIDRessourcenlisteFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int32 BelPosIDRessourcenlisteValue
		{
			get { return GetInt32(BelPosIDRessourcenlisteFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Materialteileart"/> field. 
		/// </summary>
		public System.String Materialteileart
		{
			get { return GetNullableString(MaterialteileartFieldID); }
			set { this[MaterialteileartFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String MaterialteileartValue
		{
			get { return GetString(MaterialteileartFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Schwundart"/> field. 
		/// </summary>
		public System.String Schwundart
		{
			get { return GetNullableString(SchwundartFieldID); }
			set { this[SchwundartFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String SchwundartValue
		{
			get { return GetString(SchwundartFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Schwund"/> field. 
		/// </summary>
		public System.Decimal? Schwund
		{
			get { return GetNullableDecimal(SchwundFieldID); }
			set { this[SchwundFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal SchwundValue
		{
			get { return GetDecimal(SchwundFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="IstCadFixPos"/> field. 
		/// </summary>
		public System.Boolean IstCadFixPos
		{
			// Same Int16 flag scheme as IstEinmalmenge: non-zero reads true, and the setter writes
			// -1 or 0.
			get { return Convert.ToBoolean(GetInt16(IstCadFixPosFieldID)); }
			set
			{
				if (value)
				{
					this[IstCadFixPosFieldID] = (Int16)(-1);
				}
				else
				{
					this[IstCadFixPosFieldID] = (Int16)(0);
				}
			}
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Planzeit"/> field. 
		/// </summary>
		public System.Decimal? Planzeit
		{
			get { return GetNullableDecimal(PlanzeitFieldID); }
			set { this[PlanzeitFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal PlanzeitValue
		{
			get { return GetDecimal(PlanzeitFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Ueberlappungtyp"/> field. 
		/// </summary>
		public System.String Ueberlappungtyp
		{
			get { return GetNullableString(UeberlappungtypFieldID); }
			set { this[UeberlappungtypFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String UeberlappungtypValue
		{
			get { return GetString(UeberlappungtypFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Ueberlappungprozent"/> field. 
		/// </summary>
		public System.Decimal? Ueberlappungprozent
		{
			get { return GetNullableDecimal(UeberlappungprozentFieldID); }
			set { this[UeberlappungprozentFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal UeberlappungprozentValue
		{
			get { return GetDecimal(UeberlappungprozentFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Bedarfstermin"/> field. 
		/// </summary>
		public System.DateTime? Bedarfstermin
		{
			get { return GetNullableDateTime(BedarfsterminFieldID); }
			set { this[BedarfsterminFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.DateTime BedarfsterminValue
		{
			get { return GetDateTime(BedarfsterminFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Planzeittext"/> field. 
		/// </summary>
		public System.String Planzeittext
		{
			get { return GetNullableString(PlanzeittextFieldID); }
			set { this[PlanzeittextFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String PlanzeittextValue
		{
			get { return GetString(PlanzeittextFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="PositionCAD"/> field. 
		/// </summary>
		public System.String PositionCAD
		{
			get { return GetNullableString(PositionCADFieldID); }
			set { this[PositionCADFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String PositionCADValue
		{
			get { return GetString(PositionCADFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="BelPosIdAP"/> field. 
		/// </summary>
		public System.Int32? BelPosIdAP
		{
			get { return GetNullableInt32(BelPosIdAPFieldID); }
			set { this[BelPosIdAPFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int32 BelPosIdAPValue
		{
			get { return GetInt32(BelPosIdAPFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="RessourcenummerAP"/> field. 
		/// </summary>
		public System.String RessourcenummerAP
		{
			get { return GetNullableString(RessourcenummerAPFieldID); }
			set { this[RessourcenummerAPFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String RessourcenummerAPValue
		{
			get { return GetString(RessourcenummerAPFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Anzahl"/> field. 
		/// </summary>
		public System.Int32? Anzahl
		{
			get { return GetNullableInt32(AnzahlFieldID); }
			set { this[AnzahlFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int32 AnzahlValue
		{
			get { return GetInt32(AnzahlFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="FormelID"/> field. 
		/// </summary>
		public System.String FormelID
		{
			get { return GetNullableString(FormelIDFieldID); }
			set { this[FormelIDFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String FormelIDValue
		{
			get { return GetString(FormelIDFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="DIM1"/> field. 
		/// </summary>
		public System.Decimal? DIM1
		{
			get { return GetNullableDecimal(DIM1FieldID); }
			set { this[DIM1FieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal DIM1Value
		{
			get { return GetDecimal(DIM1FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="DIM2"/> field. 
		/// </summary>
		public System.Decimal? DIM2
		{
			get { return GetNullableDecimal(DIM2FieldID); }
			set { this[DIM2FieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal DIM2Value
		{
			get { return GetDecimal(DIM2FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="DIM3"/> field. 
		/// </summary>
		public System.Decimal? DIM3
		{
			get { return GetNullableDecimal(DIM3FieldID); }
			set { this[DIM3FieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal DIM3Value
		{
			get { return GetDecimal(DIM3FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Projektlager"/> field. 
		/// </summary>
		public System.Int32? Projektlager
		{
			get { return GetNullableInt32(ProjektlagerFieldID); }
			set { this[ProjektlagerFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int32 ProjektlagerValue
		{
			get { return GetInt32(ProjektlagerFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Fremdfertiger"/> field. 
		/// </summary>
		public System.String Fremdfertiger
		{
			get { return GetNullableString(FremdfertigerFieldID); }
			set { this[FremdfertigerFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String FremdfertigerValue
		{
			get { return GetString(FremdfertigerFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Leistungsgrad"/> field. 
		/// </summary>
		public System.Decimal? Leistungsgrad
		{
			get { return GetNullableDecimal(LeistungsgradFieldID); }
			set { this[LeistungsgradFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal LeistungsgradValue
		{
			get { return GetDecimal(LeistungsgradFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="BdeTerminalId"/> field. 
		/// </summary>
		public System.String BdeTerminalId
		{
			get { return GetNullableString(BdeTerminalIdFieldID); }
			set { this[BdeTerminalIdFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String BdeTerminalIdValue
		{
			get { return GetString(BdeTerminalIdFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="BdeMitarbeiter"/> field. 
		/// </summary>
		public System.String BdeMitarbeiter
		{
			get { return GetNullableString(BdeMitarbeiterFieldID); }
			set { this[BdeMitarbeiterFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String BdeMitarbeiterValue
		{
			get { return GetString(BdeMitarbeiterFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="PKonfigPosID"/> field. 
		/// </summary>
		public System.Int32? PKonfigPosID
		{
			get { return GetNullableInt32(PKonfigPosIDFieldID); }
			set { this[PKonfigPosIDFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int32 PKonfigPosIDValue
		{
			get { return GetInt32(PKonfigPosIDFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="RessourceTypAg"/> field. 
		/// </summary>
		public System.Int16? RessourceTypAg
		{
			// Unlike RessourceTyp, which is a string, this resource type is held as an Int16.
			get { return GetNullableInt16(RessourceTypAgFieldID); }
			set { this[RessourceTypAgFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int16 RessourceTypAgValue
		{
			get { return GetInt16(RessourceTypAgFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="RessourceNummerAg"/> field. 
		/// </summary>
		public System.String RessourceNummerAg
		{
			get { return GetNullableString(RessourceNummerAgFieldID); }
			set { this[RessourceNummerAgFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String RessourceNummerAgValue
		{
			get { return GetString(RessourceNummerAgFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="PositionExternAnzeige"/> field. 
		/// </summary>
		public System.String PositionExternAnzeige
		{
			get { return GetNullableString(PositionExternAnzeigeFieldID); }
			set { this[PositionExternAnzeigeFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String PositionExternAnzeigeValue
		{
			get { return GetString(PositionExternAnzeigeFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="KapazAnzahlMax"/> field. 
		/// </summary>
		public System.Int16 KapazAnzahlMax
		{
			// Unlike most numeric fields, this one has no nullable form and no separate Value
			// accessor.
			get { return GetInt16(KapazAnzahlMaxFieldID); }
			set { this[KapazAnzahlMaxFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="MindestmengeAG"/> field. 
		/// </summary>
		public System.Decimal MindestmengeAG
		{
			// Unlike most numeric fields, this one has no nullable form and no separate Value
			// accessor.
			get { return GetDecimal(MindestmengeAGFieldID); }
			set { this[MindestmengeAGFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Aktiv"/> field. 
		/// </summary>
		public System.Boolean Aktiv
		{
			// Same Int16 flag scheme as IstEinmalmenge: non-zero reads true, and the setter writes
			// -1 or 0.
			get { return Convert.ToBoolean(GetInt16(AktivFieldID)); }
			set
			{
				if (value)
				{
					this[AktivFieldID] = (Int16)(-1);
				}
				else
				{
					this[AktivFieldID] = (Int16)(0);
				}
			}
		}

		/// <summary>
		/// Gets or sets the value of the <see cref="Timestamp"/> field. 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Byte[] Timestamp
		{
			// Hidden from binding and from property grids. It is read and written as a raw byte
			// array like any other field.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Gets the static (non polymorph) type of the entry item instance.
		/// </summary>
		/// <value>The item type.</value>
		public override Type EntityType
		{
			// Returns the declared type rather than GetType(), so a derived instance still reports
			// this entity type.
			get { return typeof (PpsFaBelegePositionenItem); }
		}

		/// <summary>
		/// Creates a new instance of <see cref="PpsFaBelegePositionenItem"/> using the provided primary key.
		/// </summary>
		/// <param name="adapter">The entity adapter used for the insert statements.</param>
		/// <param name="belPosID">The value defining the <see cref="BelPosID"/> field.</param>
		/// <param name="belID">The value defining the <see cref="BelID"/> field.</param>
		/// <param name="mandant">The value defining the <see cref="Mandant"/> field.</param>
		public static PpsFaBelegePositionenItem Create(IEntityAdapter adapter, int belPosID, int belID, short mandant)
		{
			// Only builds the item in memory with its key and attaches the adapter; nothing is
			// written here. The adapter is kept on the item so a later save can use it.
			return new PpsFaBelegePositionenItem(belPosID, belID, mandant) {Adapter = adapter};
		}

		/// <summary>
		/// Fetches an existing <see cref="PpsFaBelegePositionenItem"/> instance using the provided primary key.
		/// </summary>
		/// <param name="adapter">The adapter containing the SQL statements to interact with the database.</param>
		/// <param name="belPosID">The value of the <see cref="BelPosID"/> field.</param>
		/// <param name="belID">The value of the <see cref="BelID"/> field.</param>
		/// <param name="mandant">The value of the <see cref="Mandant"/> field.</param>
		public static PpsFaBelegePositionenItem Fetch(IEntityAdapter adapter, int belPosID, int belID, short mandant)
		{
			// The short overload always reads without the uncommitted-snapshot option. Only the
			// five-argument overload can turn it on.
			return Fetch(adapter, belPosID, belID, mandant, false);
		}

		/// <summary>
		/// Fetches an existing <see cref="PpsFaBelegePositionenItem"/> instance using the provided primary key.
		/// </summary>
		/// <param name="adapter">The adapter containing the SQL statements to interact with the database.</param>
		/// <param name="belPosID">The value of the <see cref="BelPosID"/> field.</param>
		/// <param name="belID">The value of the <see cref="BelID"/> field.</param>
		/// <param name="mandant">The value of the <see cref="Mandant"/> field.</param>
		/// <param name="uncommittedSnapshot">Describes whether to use the "WITH(NOLOCK)" option.</param>
		public static PpsFaBelegePositionenItem Fetch(IEntityAdapter adapter, int belPosID, int belID, short mandant, bool uncommittedSnapshot)
		{
			// A fresh list per call, so no clauses or read mode carry over between fetches.
			QueryParameterList parameters = new QueryParameterList();
			// Set before the clauses are added so the whole key lookup runs with the chosen read
			// mode. True asks for the "WITH(NOLOCK)" option, which can return data that is not yet
			// committed.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// All three key parts are required to address one line. BelPosID alone is not the
			// whole key, since it is paired with BelID and Mandant.
			parameters.AddClauseParameter(BelPosIDFieldID, belPosID);
			parameters.AddClauseParameter(BelIDFieldID, belID);
			// The clause names are the FieldID constants. Renaming a constant changes the column
			// the query filters on.
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches all <see cref="PpsFaBelegePositionenItem"/> instances using provided query parameters.
		/// </summary>
		/// <param name="adapter">The adapter containing the SQL statements to interact with the database.</param>
		/// <param name="parameters">The list of clauses and order parameters tu use when fetching the records.</param>
		/// <seealso cref="QueryParameterList"/>
		/// <seealso cref="QueryParameter"/>
		public static PpsFaBelegePositionenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The generic call decides which rows map to this type. Any clause or ordering in
			// parameters is passed through unchanged.
			return adapter.Fetch<PpsFaBelegePositionenItem>(parameters);
		}

		/// <summary>
		/// Deletes an existing <see cref="PpsFaBelegePositionenItem"/> instance using the provided primary key.
		/// </summary>
		/// <param name="adapter">The adapter containing the SQL statements to interact with the database.</param>
		/// <param name="belPosID">The value of the <see cref="BelPosID"/> field.</param>
		/// <param name="belID">The value of the <see cref="BelID"/> field.</param>
		/// <param name="mandant">The value of the <see cref="Mandant"/> field.</param>
		public static bool Delete(IEntityAdapter adapter, int belPosID, int belID, short mandant)
		{
			// The temporary item carries only the three key fields and no adapter of its own. The
			// adapter passed in does the delete, matching on that key.
			PpsFaBelegePositionenItem tempItem = new PpsFaBelegePositionenItem(belPosID, belID, mandant);
			// Reports the outcome as a bool taken from the TryDelete result, so callers must check
			// the return value to know whether a row was removed.
			return adapter.TryDelete(tempItem).IsSucceeded;
		}

		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}
