namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.Data;
	using System.Data.Common;

	using Renlarex.OfficeLine.Data;

	/// <summary>
	/// Represents one row in the 'Main.Kontokorrent' table.
	/// </summary>
	[Serializable]
	public class KontokorrentItem : EntityItem
	{
		// **********************************************************************
		// * FIELD ID DEFINITIONS
		// **********************************************************************
	
		/// <summary>
		/// The 'Kto' field.
		/// </summary>
		public const string KtoFieldID = "Kto";
		/// <summary>
		/// The 'KtoArt' field.
		/// </summary>
		public const string KtoArtFieldID = "KtoArt";
		/// <summary>
		/// The 'Mandant' field.
		/// </summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// The 'KtoTyp' field.
		/// </summary>
		public const string KtoTypFieldID = "KtoTyp";
		/// <summary>
		/// The 'Matchcode' field.
		/// </summary>
		public const string MatchcodeFieldID = "Matchcode";
		/// <summary>
		/// The 'Adresse' field.
		/// </summary>
		public const string AdresseFieldID = "Adresse";
		/// <summary>
		/// The 'StandardAdresse' field.
		/// </summary>
		public const string StandardAdresseFieldID = "StandardAdresse";
		/// <summary>
		/// The 'WKz' field.
		/// </summary>
		public const string WKzFieldID = "WKz";
		/// <summary>
		/// The 'Sammelkto' field.
		/// </summary>
		public const string SammelktoFieldID = "Sammelkto";
		/// <summary>
		/// The 'Bebuchbarkeit' field.
		/// </summary>
		public const string BebuchbarkeitFieldID = "Bebuchbarkeit";
		/// <summary>
		/// The 'Besteuerung' field.
		/// </summary>
		public const string BesteuerungFieldID = "Besteuerung";
		/// <summary>
		/// The 'EULand' field.
		/// </summary>
		public const string EULandFieldID = "EULand";
		/// <summary>
		/// The 'EUUStID' field.
		/// </summary>
		public const string EUUStIDFieldID = "EUUStID";
		/// <summary>
		/// The 'EUDreiecksgeschaeft' field.
		/// </summary>
		public const string EUDreiecksgeschaeftFieldID = "EUDreiecksgeschaeft";
		/// <summary>
		/// The 'Zahlungskond' field.
		/// </summary>
		public const string ZahlungskondFieldID = "Zahlungskond";
		/// <summary>
		/// The 'Inkassoart' field.
		/// </summary>
		public const string InkassoartFieldID = "Inkassoart";
		/// <summary>
		/// The 'Nettobedingung' field.
		/// </summary>
		public const string NettobedingungFieldID = "Nettobedingung";
		/// <summary>
		/// The 'Skontobedingung1' field.
		/// </summary>
		public const string Skontobedingung1FieldID = "Skontobedingung1";
		/// <summary>
		/// The 'Skontobedingung2' field.
		/// </summary>
		public const string Skontobedingung2FieldID = "Skontobedingung2";
		/// <summary>
		/// The 'Skontoprozent1' field.
		/// </summary>
		public const string Skontoprozent1FieldID = "Skontoprozent1";
		/// <summary>
		/// The 'Skontoprozent2' field.
		/// </summary>
		public const string Skontoprozent2FieldID = "Skontoprozent2";
		/// <summary>
		/// The 'Kreditlimit' field.
		/// </summary>
		public const string KreditlimitFieldID = "Kreditlimit";
		/// <summary>
		/// The 'Gruppe' field.
		/// </summary>
		public const string GruppeFieldID = "Gruppe";
		/// <summary>
		/// The 'Vertreter' field.
		/// </summary>
		public const string VertreterFieldID = "Vertreter";
		/// <summary>
		/// The 'Mahnwesen' field.
		/// </summary>
		public const string MahnwesenFieldID = "Mahnwesen";
		/// <summary>
		/// The 'Zahlungsverkehr' field.
		/// </summary>
		public const string ZahlungsverkehrFieldID = "Zahlungsverkehr";
		/// <summary>
		/// The 'Zahlungsavis' field.
		/// </summary>
		public const string ZahlungsavisFieldID = "Zahlungsavis";
		/// <summary>
		/// The 'LetzteMahnung' field.
		/// </summary>
		public const string LetzteMahnungFieldID = "LetzteMahnung";
		/// <summary>
		/// The 'Zahlungsmoral' field.
		/// </summary>
		public const string ZahlungsmoralFieldID = "Zahlungsmoral";
		/// <summary>
		/// The 'Liefermoral' field.
		/// </summary>
		public const string LiefermoralFieldID = "Liefermoral";
		/// <summary>
		/// The 'GegenKto' field.
		/// </summary>
		public const string GegenKtoFieldID = "GegenKto";
		/// <summary>
		/// The 'Kostenstelle' field.
		/// </summary>
		public const string KostenstelleFieldID = "Kostenstelle";
		/// <summary>
		/// The 'Kostentraeger' field.
		/// </summary>
		public const string KostentraegerFieldID = "Kostentraeger";
		/// <summary>
		/// The 'Tour' field.
		/// </summary>
		public const string TourFieldID = "Tour";
		/// <summary>
		/// The 'Rechnungsempfaenger' field.
		/// </summary>
		public const string RechnungsempfaengerFieldID = "Rechnungsempfaenger";
		/// <summary>
		/// The 'Rechnungskreis' field.
		/// </summary>
		public const string RechnungskreisFieldID = "Rechnungskreis";
		/// <summary>
		/// The 'LetzterUmsatz' field.
		/// </summary>
		public const string LetzterUmsatzFieldID = "LetzterUmsatz";
		/// <summary>
		/// The 'Formularvariante' field.
		/// </summary>
		public const string FormularvarianteFieldID = "Formularvariante";
		/// <summary>
		/// The 'IstGesperrt' field.
		/// </summary>
		public const string IstGesperrtFieldID = "IstGesperrt";
		/// <summary>
		/// The 'Auswertungskennzeichen' field.
		/// </summary>
		public const string AuswertungskennzeichenFieldID = "Auswertungskennzeichen";
		/// <summary>
		/// The 'Preisliste' field.
		/// </summary>
		public const string PreislisteFieldID = "Preisliste";
		/// <summary>
		/// The 'Rabattliste' field.
		/// </summary>
		public const string RabattlisteFieldID = "Rabattliste";
		/// <summary>
		/// The 'Erloescode' field.
		/// </summary>
		public const string ErloescodeFieldID = "Erloescode";
		/// <summary>
		/// The 'Provisionsfaehig' field.
		/// </summary>
		public const string ProvisionsfaehigFieldID = "Provisionsfaehig";
		/// <summary>
		/// The 'Preiskennzeichen' field.
		/// </summary>
		public const string PreiskennzeichenFieldID = "Preiskennzeichen";
		/// <summary>
		/// The 'Rabattsatz' field.
		/// </summary>
		public const string RabattsatzFieldID = "Rabattsatz";
		/// <summary>
		/// The 'Referenznummer' field.
		/// </summary>
		public const string ReferenznummerFieldID = "Referenznummer";
		/// <summary>
		/// The 'Versand' field.
		/// </summary>
		public const string VersandFieldID = "Versand";
		/// <summary>
		/// The 'Lieferbedingung' field.
		/// </summary>
		public const string LieferbedingungFieldID = "Lieferbedingung";
		/// <summary>
		/// The 'Verkehrszweig' field.
		/// </summary>
		public const string VerkehrszweigFieldID = "Verkehrszweig";
		/// <summary>
		/// The 'Geschaeftsart' field.
		/// </summary>
		public const string GeschaeftsartFieldID = "Geschaeftsart";
		/// <summary>
		/// The 'Rabattgruppe' field.
		/// </summary>
		public const string RabattgruppeFieldID = "Rabattgruppe";
		/// <summary>
		/// The 'ABCKlasse' field.
		/// </summary>
		public const string ABCKlasseFieldID = "ABCKlasse";
		/// <summary>
		/// The 'Teillieferungen' field.
		/// </summary>
		public const string TeillieferungenFieldID = "Teillieferungen";
		/// <summary>
		/// The 'DataNormLiefKuerzel' field.
		/// </summary>
		public const string DataNormLiefKuerzelFieldID = "DataNormLiefKuerzel";
		/// <summary>
		/// The 'Aktiv' field.
		/// </summary>
		public const string AktivFieldID = "Aktiv";
		/// <summary>
		/// The 'KundenSteuerNr' field.
		/// </summary>
		public const string KundenSteuerNrFieldID = "KundenSteuerNr";
		/// <summary>
		/// The 'ZessionarID' field.
		/// </summary>
		public const string ZessionarIDFieldID = "ZessionarID";
		/// <summary>
		/// The 'TransferSchemaID' field.
		/// </summary>
		public const string TransferSchemaIDFieldID = "TransferSchemaID";
		/// <summary>
		/// The 'AwvMeldungTeilnahme' field.
		/// </summary>
		public const string AwvMeldungTeilnahmeFieldID = "AwvMeldungTeilnahme";
		/// <summary>
		/// The 'AwvMeldeformularOeffnen' field.
		/// </summary>
		public const string AwvMeldeformularOeffnenFieldID = "AwvMeldeformularOeffnen";
		/// <summary>
		/// The 'AwvBelegart' field.
		/// </summary>
		public const string AwvBelegartFieldID = "AwvBelegart";
		/// <summary>
		/// The 'AwvKennzahl' field.
		/// </summary>
		public const string AwvKennzahlFieldID = "AwvKennzahl";
		/// <summary>
		/// The 'AwvKapitelnummer' field.
		/// </summary>
		public const string AwvKapitelnummerFieldID = "AwvKapitelnummer";
		/// <summary>
		/// The 'AwvWarenbezeichnung' field.
		/// </summary>
		public const string AwvWarenbezeichnungFieldID = "AwvWarenbezeichnung";
		/// <summary>
		/// The 'AwvLand' field.
		/// </summary>
		public const string AwvLandFieldID = "AwvLand";
		/// <summary>
		/// The 'WSKdNr' field.
		/// </summary>
		public const string WSKdNrFieldID = "WSKdNr";
		/// <summary>
		/// The 'WSGuid' field.
		/// </summary>
		public const string WSGuidFieldID = "WSGuid";
		/// <summary>
		/// The 'WSIstNeukunde' field.
		/// </summary>
		public const string WSIstNeukundeFieldID = "WSIstNeukunde";
		/// <summary>
		/// The 'WSIstGeaendert' field.
		/// </summary>
		public const string WSIstGeaendertFieldID = "WSIstGeaendert";
		/// <summary>
		/// The 'WSName' field.
		/// </summary>
		public const string WSNameFieldID = "WSName";
		/// <summary>
		/// The 'WSEmail' field.
		/// </summary>
		public const string WSEmailFieldID = "WSEmail";
		/// <summary>
		/// The 'EigeneUStId' field.
		/// </summary>
		public const string EigeneUStIdFieldID = "EigeneUStId";
		/// <summary>
		/// The 'AngefragteUStId' field.
		/// </summary>
		public const string AngefragteUStIdFieldID = "AngefragteUStId";
		/// <summary>
		/// The 'PruefName' field.
		/// </summary>
		public const string PruefNameFieldID = "PruefName";
		/// <summary>
		/// The 'PruefStrasse' field.
		/// </summary>
		public const string PruefStrasseFieldID = "PruefStrasse";
		/// <summary>
		/// The 'PruefPlz' field.
		/// </summary>
		public const string PruefPlzFieldID = "PruefPlz";
		/// <summary>
		/// The 'PruefOrt' field.
		/// </summary>
		public const string PruefOrtFieldID = "PruefOrt";
		/// <summary>
		/// The 'AntwortDatum' field.
		/// </summary>
		public const string AntwortDatumFieldID = "AntwortDatum";
		/// <summary>
		/// The 'AntwortCode' field.
		/// </summary>
		public const string AntwortCodeFieldID = "AntwortCode";
		/// <summary>
		/// The 'AntwortUStId' field.
		/// </summary>
		public const string AntwortUStIdFieldID = "AntwortUStId";
		/// <summary>
		/// The 'AntwortName' field.
		/// </summary>
		public const string AntwortNameFieldID = "AntwortName";
		/// <summary>
		/// The 'AntwortStrasse' field.
		/// </summary>
		public const string AntwortStrasseFieldID = "AntwortStrasse";
		/// <summary>
		/// The 'AntwortPlz' field.
		/// </summary>
		public const string AntwortPlzFieldID = "AntwortPlz";
		/// <summary>
		/// The 'AntwortOrt' field.
		/// </summary>
		public const string AntwortOrtFieldID = "AntwortOrt";
		/// <summary>
		/// The 'Bestaetigung' field.
		/// </summary>
		public const string BestaetigungFieldID = "Bestaetigung";
		/// <summary>
		/// The 'ZUGFeRD' field.
		/// </summary>
		public const string ZUGFeRDFieldID = "ZUGFeRD";
		/// <summary>
		/// The 'Timestamp' field.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
	
		// **********************************************************************
		// * CONSTRUCTORS
		// **********************************************************************
	
		/// <summary>
		/// Initializes a new instance of the <see cref="KontokorrentItem"/> class.
		/// </summary>
		public KontokorrentItem()
			: base()
		{

		}
		
		/// <summary>
		/// Initializes a new instance of the <see cref="KontokorrentItem"/> class.
		/// </summary>
		/// <param name="kto">The value in the corresponding field.</param>
		/// <param name="mandant">The value in the corresponding field.</param>
		public KontokorrentItem(string kto, System.Int16 mandant)
			: this()
		{
			// Only the two key fields are set here. Every other field stays unset until assigned
			// or loaded.
			this.Kto = kto;
			this.Mandant = mandant;
		}
		
		/// <summary>
		/// Initializes a new instance of the <see cref="KontokorrentItem"/> class, copying the data 
		/// from another instance.
		/// </summary>
		public KontokorrentItem(KontokorrentItem source)
		{
			// Copies all data from source through Clone instead of chaining to the default
			// constructor.
			this.Clone(source);
		}
		
		// **********************************************************************
		// * PROPERTIES (Columns)
		// **********************************************************************
	
		/// <summary>
		/// The strongly typed value accessor for the 'Kto' field.
		/// </summary>
		public string Kto 
		{ 
			// Part of the composite key together with Mandant. It is used by Fetch, Delete and the
			// child lookups.
			get { return this.GetString(KtoFieldID); }
			set { this[KtoFieldID] = value; } 
		}
		
		/// <summary>
		/// The strongly typed value accessor for the 'KtoArt' field.
		/// </summary>
		public string KtoArt 
		{ 
			get { return this.GetNullableString(KtoArtFieldID); }
			set { this[KtoArtFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'KtoArt', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string KtoArtValue
		{
			// Read-only view for binding. Writes go through KtoArt, which keeps null distinct from
			// an empty string.
			get { return this.GetString(KtoArtFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Mandant' field.
		/// </summary>
		public System.Int16 Mandant 
		{ 
			// Part of the composite key together with Kto. It is non-nullable, so it has no Value
			// wrapper.
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; } 
		}
		
		/// <summary>
		/// The strongly typed value accessor for the 'KtoTyp' field.
		/// </summary>
		public System.Nullable<System.Int16> KtoTyp 
		{ 
			get { return this.GetNullableInt16(KtoTypFieldID); }
			set { this[KtoTypFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'KtoTyp', 
		/// which returns a default value when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public System.Int16 KtoTypValue
		{
			// Read-only binding view. A null KtoTyp and a stored 0 both read as 0 here, so use
			// KtoTyp when that difference matters.
			get { return this.GetInt16(KtoTypFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Matchcode' field.
		/// </summary>
		public string Matchcode 
		{ 
			get { return this.GetString(MatchcodeFieldID); }
			set { this[MatchcodeFieldID] = value; } 
		}
		
		/// <summary>
		/// The strongly typed value accessor for the 'Adresse' field.
		/// </summary>
		public System.Nullable<System.Int32> Adresse 
		{ 
			get { return this.GetNullableInt32(AdresseFieldID); }
			set { this[AdresseFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'Adresse', 
		/// which returns a default value when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public System.Int32 AdresseValue
		{
			// Null and 0 cannot be told apart through this view.
			get { return this.GetInt32(AdresseFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'StandardAdresse' field.
		/// </summary>
		public System.Nullable<System.Int32> StandardAdresse 
		{ 
			get { return this.GetNullableInt32(StandardAdresseFieldID); }
			set { this[StandardAdresseFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'StandardAdresse', 
		/// which returns a default value when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public System.Int32 StandardAdresseValue
		{
			get { return this.GetInt32(StandardAdresseFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'WKz' field.
		/// </summary>
		public string WKz 
		{ 
			get { return this.GetString(WKzFieldID); }
			set { this[WKzFieldID] = value; } 
		}
		
		/// <summary>
		/// The strongly typed value accessor for the 'Sammelkto' field.
		/// </summary>
		public System.Int16 Sammelkto 
		{ 
			// Non-nullable Int16 accessor, unlike the optional columns that offer a Value wrapper.
			get { return this.GetInt16(SammelktoFieldID); }
			set { this[SammelktoFieldID] = value; } 
		}
		
		/// <summary>
		/// The strongly typed value accessor for the 'Bebuchbarkeit' field.
		/// </summary>
		public System.Nullable<System.Int32> Bebuchbarkeit 
		{ 
			get { return this.GetNullableInt32(BebuchbarkeitFieldID); }
			set { this[BebuchbarkeitFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'Bebuchbarkeit', 
		/// which returns a default value when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public System.Int32 BebuchbarkeitValue
		{
			get { return this.GetInt32(BebuchbarkeitFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Besteuerung' field.
		/// </summary>
		public System.Int16 Besteuerung 
		{ 
			get { return this.GetInt16(BesteuerungFieldID); }
			set { this[BesteuerungFieldID] = value; } 
		}
		
		/// <summary>
		/// The strongly typed value accessor for the 'EULand' field.
		/// </summary>
		public string EULand 
		{ 
			get { return this.GetNullableString(EULandFieldID); }
			set { this[EULandFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'EULand', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string EULandValue
		{
			get { return this.GetString(EULandFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'EUUStID' field.
		/// </summary>
		public string EUUStID 
		{ 
			get { return this.GetNullableString(EUUStIDFieldID); }
			set { this[EUUStIDFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'EUUStID', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string EUUStIDValue
		{
			get { return this.GetString(EUUStIDFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'EUDreiecksgeschaeft' field.
		/// </summary>
		public bool EUDreiecksgeschaeft 
		{ 
			// Convert.ToBoolean maps 0 to false and every other Int16 to true.
			get { return System.Convert.ToBoolean(this.GetInt16(EUDreiecksgeschaeftFieldID)); }
			// True is stored as -1 and false as 0. The getter treats any nonzero value as true, so
			// a stored 1 also reads as true, but this setter never writes 1.
			set { if (value) this[EUDreiecksgeschaeftFieldID] = (System.Int16)(-1); else this[EUDreiecksgeschaeftFieldID] = (System.Int16)0; } 
		}
		
		/// <summary>
		/// The strongly typed value accessor for the 'Zahlungskond' field.
		/// </summary>
		public string Zahlungskond 
		{ 
			get { return this.GetNullableString(ZahlungskondFieldID); }
			set { this[ZahlungskondFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'Zahlungskond', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string ZahlungskondValue
		{
			get { return this.GetString(ZahlungskondFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Inkassoart' field.
		/// </summary>
		public string Inkassoart 
		{ 
			get { return this.GetNullableString(InkassoartFieldID); }
			set { this[InkassoartFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'Inkassoart', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string InkassoartValue
		{
			get { return this.GetString(InkassoartFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Nettobedingung' field.
		/// </summary>
		public string Nettobedingung 
		{ 
			get { return this.GetNullableString(NettobedingungFieldID); }
			set { this[NettobedingungFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'Nettobedingung', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string NettobedingungValue
		{
			get { return this.GetString(NettobedingungFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Skontobedingung1' field.
		/// </summary>
		public string Skontobedingung1 
		{ 
			get { return this.GetNullableString(Skontobedingung1FieldID); }
			set { this[Skontobedingung1FieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'Skontobedingung1', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string Skontobedingung1Value
		{
			get { return this.GetString(Skontobedingung1FieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Skontobedingung2' field.
		/// </summary>
		public string Skontobedingung2 
		{ 
			get { return this.GetNullableString(Skontobedingung2FieldID); }
			set { this[Skontobedingung2FieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'Skontobedingung2', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string Skontobedingung2Value
		{
			get { return this.GetString(Skontobedingung2FieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Skontoprozent1' field.
		/// </summary>
		public System.Nullable<System.Decimal> Skontoprozent1 
		{ 
			get { return this.GetNullableDecimal(Skontoprozent1FieldID); }
			set { this[Skontoprozent1FieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'Skontoprozent1', 
		/// which returns a default value when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public System.Decimal Skontoprozent1Value
		{
			// A null discount percentage reads as 0 here.
			get { return this.GetDecimal(Skontoprozent1FieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Skontoprozent2' field.
		/// </summary>
		public System.Nullable<System.Decimal> Skontoprozent2 
		{ 
			get { return this.GetNullableDecimal(Skontoprozent2FieldID); }
			set { this[Skontoprozent2FieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'Skontoprozent2', 
		/// which returns a default value when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public System.Decimal Skontoprozent2Value
		{
			get { return this.GetDecimal(Skontoprozent2FieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Kreditlimit' field.
		/// </summary>
		public System.Nullable<System.Decimal> Kreditlimit 
		{ 
			get { return this.GetNullableDecimal(KreditlimitFieldID); }
			set { this[KreditlimitFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'Kreditlimit', 
		/// which returns a default value when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public System.Decimal KreditlimitValue
		{
			// A missing credit limit reads as 0 here. Check Kreditlimit for null before treating 0
			// as a real limit.
			get { return this.GetDecimal(KreditlimitFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Gruppe' field.
		/// </summary>
		public string Gruppe 
		{ 
			get { return this.GetNullableString(GruppeFieldID); }
			set { this[GruppeFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'Gruppe', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string GruppeValue
		{
			get { return this.GetString(GruppeFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Vertreter' field.
		/// </summary>
		public string Vertreter 
		{ 
			get { return this.GetNullableString(VertreterFieldID); }
			set { this[VertreterFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'Vertreter', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string VertreterValue
		{
			get { return this.GetString(VertreterFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Mahnwesen' field.
		/// </summary>
		public System.Nullable<System.Int16> Mahnwesen 
		{ 
			get { return this.GetNullableInt16(MahnwesenFieldID); }
			set { this[MahnwesenFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'Mahnwesen', 
		/// which returns a default value when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public System.Int16 MahnwesenValue
		{
			get { return this.GetInt16(MahnwesenFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Zahlungsverkehr' field.
		/// </summary>
		public System.Nullable<System.Int16> Zahlungsverkehr 
		{ 
			get { return this.GetNullableInt16(ZahlungsverkehrFieldID); }
			set { this[ZahlungsverkehrFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'Zahlungsverkehr', 
		/// which returns a default value when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public System.Int16 ZahlungsverkehrValue
		{
			get { return this.GetInt16(ZahlungsverkehrFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Zahlungsavis' field.
		/// </summary>
		public System.Int16 Zahlungsavis 
		{ 
			get { return this.GetInt16(ZahlungsavisFieldID); }
			set { this[ZahlungsavisFieldID] = value; } 
		}
		
		/// <summary>
		/// The strongly typed value accessor for the 'LetzteMahnung' field.
		/// </summary>
		public System.Nullable<System.DateTime> LetzteMahnung 
		{ 
			get { return this.GetNullableDateTime(LetzteMahnungFieldID); }
			set { this[LetzteMahnungFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'LetzteMahnung', 
		/// which returns a default value when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public System.DateTime LetzteMahnungValue
		{
			// A null date reads as the default DateTime here.
			get { return this.GetDateTime(LetzteMahnungFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Zahlungsmoral' field.
		/// </summary>
		public string Zahlungsmoral 
		{ 
			get { return this.GetNullableString(ZahlungsmoralFieldID); }
			set { this[ZahlungsmoralFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'Zahlungsmoral', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string ZahlungsmoralValue
		{
			get { return this.GetString(ZahlungsmoralFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Liefermoral' field.
		/// </summary>
		public string Liefermoral 
		{ 
			get { return this.GetNullableString(LiefermoralFieldID); }
			set { this[LiefermoralFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'Liefermoral', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string LiefermoralValue
		{
			get { return this.GetString(LiefermoralFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'GegenKto' field.
		/// </summary>
		public string GegenKto 
		{ 
			get { return this.GetNullableString(GegenKtoFieldID); }
			set { this[GegenKtoFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'GegenKto', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string GegenKtoValue
		{
			get { return this.GetString(GegenKtoFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Kostenstelle' field.
		/// </summary>
		public string Kostenstelle 
		{ 
			get { return this.GetNullableString(KostenstelleFieldID); }
			set { this[KostenstelleFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'Kostenstelle', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string KostenstelleValue
		{
			get { return this.GetString(KostenstelleFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Kostentraeger' field.
		/// </summary>
		public string Kostentraeger 
		{ 
			get { return this.GetNullableString(KostentraegerFieldID); }
			set { this[KostentraegerFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'Kostentraeger', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string KostentraegerValue
		{
			get { return this.GetString(KostentraegerFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Tour' field.
		/// </summary>
		public string Tour 
		{ 
			get { return this.GetNullableString(TourFieldID); }
			set { this[TourFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'Tour', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string TourValue
		{
			get { return this.GetString(TourFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Rechnungsempfaenger' field.
		/// </summary>
		public string Rechnungsempfaenger 
		{ 
			get { return this.GetNullableString(RechnungsempfaengerFieldID); }
			set { this[RechnungsempfaengerFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'Rechnungsempfaenger', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string RechnungsempfaengerValue
		{
			get { return this.GetString(RechnungsempfaengerFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Rechnungskreis' field.
		/// </summary>
		public string Rechnungskreis 
		{ 
			get { return this.GetNullableString(RechnungskreisFieldID); }
			set { this[RechnungskreisFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'Rechnungskreis', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string RechnungskreisValue
		{
			get { return this.GetString(RechnungskreisFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'LetzterUmsatz' field.
		/// </summary>
		public System.Nullable<System.DateTime> LetzterUmsatz 
		{ 
			get { return this.GetNullableDateTime(LetzterUmsatzFieldID); }
			set { this[LetzterUmsatzFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'LetzterUmsatz', 
		/// which returns a default value when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public System.DateTime LetzterUmsatzValue
		{
			// A null date reads as the default DateTime here.
			get { return this.GetDateTime(LetzterUmsatzFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Formularvariante' field.
		/// </summary>
		public string Formularvariante 
		{ 
			get { return this.GetNullableString(FormularvarianteFieldID); }
			set { this[FormularvarianteFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'Formularvariante', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string FormularvarianteValue
		{
			get { return this.GetString(FormularvarianteFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'IstGesperrt' field.
		/// </summary>
		public bool IstGesperrt 
		{ 
			get { return System.Convert.ToBoolean(this.GetInt16(IstGesperrtFieldID)); }
			// Stores -1 for true and 0 for false, like the other flag fields. Any nonzero stored
			// value reads back as true.
			set { if (value) this[IstGesperrtFieldID] = (System.Int16)(-1); else this[IstGesperrtFieldID] = (System.Int16)0; } 
		}
		
		/// <summary>
		/// The strongly typed value accessor for the 'Auswertungskennzeichen' field.
		/// </summary>
		public string Auswertungskennzeichen 
		{ 
			get { return this.GetNullableString(AuswertungskennzeichenFieldID); }
			set { this[AuswertungskennzeichenFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'Auswertungskennzeichen', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string AuswertungskennzeichenValue
		{
			get { return this.GetString(AuswertungskennzeichenFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Preisliste' field.
		/// </summary>
		public System.Nullable<System.Int32> Preisliste 
		{ 
			get { return this.GetNullableInt32(PreislisteFieldID); }
			set { this[PreislisteFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'Preisliste', 
		/// which returns a default value when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public System.Int32 PreislisteValue
		{
			get { return this.GetInt32(PreislisteFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Rabattliste' field.
		/// </summary>
		public System.Nullable<System.Int32> Rabattliste 
		{ 
			get { return this.GetNullableInt32(RabattlisteFieldID); }
			set { this[RabattlisteFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'Rabattliste', 
		/// which returns a default value when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public System.Int32 RabattlisteValue
		{
			get { return this.GetInt32(RabattlisteFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Erloescode' field.
		/// </summary>
		public System.Nullable<System.Int16> Erloescode 
		{ 
			get { return this.GetNullableInt16(ErloescodeFieldID); }
			set { this[ErloescodeFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'Erloescode', 
		/// which returns a default value when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public System.Int16 ErloescodeValue
		{
			get { return this.GetInt16(ErloescodeFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Provisionsfaehig' field.
		/// </summary>
		public bool Provisionsfaehig 
		{ 
			get { return System.Convert.ToBoolean(this.GetInt16(ProvisionsfaehigFieldID)); }
			// Stores -1 for true and 0 for false. Keep this encoding consistent across all flag
			// columns.
			set { if (value) this[ProvisionsfaehigFieldID] = (System.Int16)(-1); else this[ProvisionsfaehigFieldID] = (System.Int16)0; } 
		}
		
		/// <summary>
		/// The strongly typed value accessor for the 'Preiskennzeichen' field.
		/// </summary>
		public bool Preiskennzeichen 
		{ 
			get { return System.Convert.ToBoolean(this.GetInt16(PreiskennzeichenFieldID)); }
			// Stores -1 for true and 0 for false.
			set { if (value) this[PreiskennzeichenFieldID] = (System.Int16)(-1); else this[PreiskennzeichenFieldID] = (System.Int16)0; } 
		}
		
		/// <summary>
		/// The strongly typed value accessor for the 'Rabattsatz' field.
		/// </summary>
		public System.Nullable<System.Decimal> Rabattsatz 
		{ 
			get { return this.GetNullableDecimal(RabattsatzFieldID); }
			set { this[RabattsatzFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'Rabattsatz', 
		/// which returns a default value when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public System.Decimal RabattsatzValue
		{
			get { return this.GetDecimal(RabattsatzFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Referenznummer' field.
		/// </summary>
		public string Referenznummer 
		{ 
			get { return this.GetNullableString(ReferenznummerFieldID); }
			set { this[ReferenznummerFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'Referenznummer', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string ReferenznummerValue
		{
			get { return this.GetString(ReferenznummerFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Versand' field.
		/// </summary>
		public string Versand 
		{ 
			get { return this.GetNullableString(VersandFieldID); }
			set { this[VersandFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'Versand', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string VersandValue
		{
			get { return this.GetString(VersandFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Lieferbedingung' field.
		/// </summary>
		public string Lieferbedingung 
		{ 
			get { return this.GetNullableString(LieferbedingungFieldID); }
			set { this[LieferbedingungFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'Lieferbedingung', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string LieferbedingungValue
		{
			get { return this.GetString(LieferbedingungFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Verkehrszweig' field.
		/// </summary>
		public string Verkehrszweig 
		{ 
			get { return this.GetNullableString(VerkehrszweigFieldID); }
			set { this[VerkehrszweigFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'Verkehrszweig', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string VerkehrszweigValue
		{
			get { return this.GetString(VerkehrszweigFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Geschaeftsart' field.
		/// </summary>
		public string Geschaeftsart 
		{ 
			get { return this.GetNullableString(GeschaeftsartFieldID); }
			set { this[GeschaeftsartFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'Geschaeftsart', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string GeschaeftsartValue
		{
			get { return this.GetString(GeschaeftsartFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Rabattgruppe' field.
		/// </summary>
		public string Rabattgruppe 
		{ 
			get { return this.GetNullableString(RabattgruppeFieldID); }
			set { this[RabattgruppeFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'Rabattgruppe', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string RabattgruppeValue
		{
			get { return this.GetString(RabattgruppeFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'ABCKlasse' field.
		/// </summary>
		public string ABCKlasse 
		{ 
			get { return this.GetNullableString(ABCKlasseFieldID); }
			set { this[ABCKlasseFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'ABCKlasse', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string ABCKlasseValue
		{
			get { return this.GetString(ABCKlasseFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Teillieferungen' field.
		/// </summary>
		public System.Int16 Teillieferungen 
		{ 
			get { return this.GetInt16(TeillieferungenFieldID); }
			set { this[TeillieferungenFieldID] = value; } 
		}
		
		/// <summary>
		/// The strongly typed value accessor for the 'DataNormLiefKuerzel' field.
		/// </summary>
		public string DataNormLiefKuerzel 
		{ 
			get { return this.GetNullableString(DataNormLiefKuerzelFieldID); }
			set { this[DataNormLiefKuerzelFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'DataNormLiefKuerzel', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string DataNormLiefKuerzelValue
		{
			get { return this.GetString(DataNormLiefKuerzelFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Aktiv' field.
		/// </summary>
		public bool Aktiv 
		{ 
			get { return System.Convert.ToBoolean(this.GetInt16(AktivFieldID)); }
			// Stores -1 for true and 0 for false. Reading uses nonzero-is-true.
			set { if (value) this[AktivFieldID] = (System.Int16)(-1); else this[AktivFieldID] = (System.Int16)0; } 
		}
		
		/// <summary>
		/// The strongly typed value accessor for the 'KundenSteuerNr' field.
		/// </summary>
		public string KundenSteuerNr 
		{ 
			get { return this.GetNullableString(KundenSteuerNrFieldID); }
			set { this[KundenSteuerNrFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'KundenSteuerNr', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string KundenSteuerNrValue
		{
			get { return this.GetString(KundenSteuerNrFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'ZessionarID' field.
		/// </summary>
		public System.Nullable<System.Int32> ZessionarID 
		{ 
			get { return this.GetNullableInt32(ZessionarIDFieldID); }
			set { this[ZessionarIDFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'ZessionarID', 
		/// which returns a default value when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public System.Int32 ZessionarIDValue
		{
			get { return this.GetInt32(ZessionarIDFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'TransferSchemaID' field.
		/// </summary>
		public System.Nullable<System.Int32> TransferSchemaID 
		{ 
			get { return this.GetNullableInt32(TransferSchemaIDFieldID); }
			set { this[TransferSchemaIDFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'TransferSchemaID', 
		/// which returns a default value when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public System.Int32 TransferSchemaIDValue
		{
			get { return this.GetInt32(TransferSchemaIDFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'AwvMeldungTeilnahme' field.
		/// </summary>
		public bool AwvMeldungTeilnahme 
		{ 
			get { return System.Convert.ToBoolean(this.GetInt16(AwvMeldungTeilnahmeFieldID)); }
			// Stores -1 for true and 0 for false.
			set { if (value) this[AwvMeldungTeilnahmeFieldID] = (System.Int16)(-1); else this[AwvMeldungTeilnahmeFieldID] = (System.Int16)0; } 
		}
		
		/// <summary>
		/// The strongly typed value accessor for the 'AwvMeldeformularOeffnen' field.
		/// </summary>
		public bool AwvMeldeformularOeffnen 
		{ 
			get { return System.Convert.ToBoolean(this.GetInt16(AwvMeldeformularOeffnenFieldID)); }
			// Stores -1 for true and 0 for false.
			set { if (value) this[AwvMeldeformularOeffnenFieldID] = (System.Int16)(-1); else this[AwvMeldeformularOeffnenFieldID] = (System.Int16)0; } 
		}
		
		/// <summary>
		/// The strongly typed value accessor for the 'AwvBelegart' field.
		/// </summary>
		public System.Nullable<System.Int16> AwvBelegart 
		{ 
			get { return this.GetNullableInt16(AwvBelegartFieldID); }
			set { this[AwvBelegartFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'AwvBelegart', 
		/// which returns a default value when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public System.Int16 AwvBelegartValue
		{
			get { return this.GetInt16(AwvBelegartFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'AwvKennzahl' field.
		/// </summary>
		public string AwvKennzahl 
		{ 
			get { return this.GetNullableString(AwvKennzahlFieldID); }
			set { this[AwvKennzahlFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'AwvKennzahl', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string AwvKennzahlValue
		{
			get { return this.GetString(AwvKennzahlFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'AwvKapitelnummer' field.
		/// </summary>
		public System.Nullable<System.Int16> AwvKapitelnummer 
		{ 
			get { return this.GetNullableInt16(AwvKapitelnummerFieldID); }
			set { this[AwvKapitelnummerFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'AwvKapitelnummer', 
		/// which returns a default value when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public System.Int16 AwvKapitelnummerValue
		{
			get { return this.GetInt16(AwvKapitelnummerFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'AwvWarenbezeichnung' field.
		/// </summary>
		public string AwvWarenbezeichnung 
		{ 
			get { return this.GetNullableString(AwvWarenbezeichnungFieldID); }
			set { this[AwvWarenbezeichnungFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'AwvWarenbezeichnung', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string AwvWarenbezeichnungValue
		{
			get { return this.GetString(AwvWarenbezeichnungFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'AwvLand' field.
		/// </summary>
		public string AwvLand 
		{ 
			get { return this.GetNullableString(AwvLandFieldID); }
			set { this[AwvLandFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'AwvLand', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string AwvLandValue
		{
			get { return this.GetString(AwvLandFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'WSKdNr' field.
		/// </summary>
		public string WSKdNr 
		{ 
			get { return this.GetNullableString(WSKdNrFieldID); }
			set { this[WSKdNrFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'WSKdNr', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string WSKdNrValue
		{
			get { return this.GetString(WSKdNrFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'WSGuid' field.
		/// </summary>
		public string WSGuid 
		{ 
			get { return this.GetNullableString(WSGuidFieldID); }
			set { this[WSGuidFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'WSGuid', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string WSGuidValue
		{
			get { return this.GetString(WSGuidFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'WSIstNeukunde' field.
		/// </summary>
		public bool WSIstNeukunde 
		{ 
			get { return System.Convert.ToBoolean(this.GetInt16(WSIstNeukundeFieldID)); }
			// Stores -1 for true and 0 for false.
			set { if (value) this[WSIstNeukundeFieldID] = (System.Int16)(-1); else this[WSIstNeukundeFieldID] = (System.Int16)0; } 
		}
		
		/// <summary>
		/// The strongly typed value accessor for the 'WSIstGeaendert' field.
		/// </summary>
		public bool WSIstGeaendert 
		{ 
			get { return System.Convert.ToBoolean(this.GetInt16(WSIstGeaendertFieldID)); }
			// Stores -1 for true and 0 for false.
			set { if (value) this[WSIstGeaendertFieldID] = (System.Int16)(-1); else this[WSIstGeaendertFieldID] = (System.Int16)0; } 
		}
		
		/// <summary>
		/// The strongly typed value accessor for the 'WSName' field.
		/// </summary>
		public string WSName 
		{ 
			get { return this.GetNullableString(WSNameFieldID); }
			set { this[WSNameFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'WSName', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string WSNameValue
		{
			get { return this.GetString(WSNameFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'WSEmail' field.
		/// </summary>
		public string WSEmail 
		{ 
			get { return this.GetNullableString(WSEmailFieldID); }
			set { this[WSEmailFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'WSEmail', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string WSEmailValue
		{
			get { return this.GetString(WSEmailFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'EigeneUStId' field.
		/// </summary>
		public string EigeneUStId 
		{ 
			get { return this.GetNullableString(EigeneUStIdFieldID); }
			set { this[EigeneUStIdFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'EigeneUStId', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string EigeneUStIdValue
		{
			get { return this.GetString(EigeneUStIdFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'AngefragteUStId' field.
		/// </summary>
		public string AngefragteUStId 
		{ 
			get { return this.GetNullableString(AngefragteUStIdFieldID); }
			set { this[AngefragteUStIdFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'AngefragteUStId', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string AngefragteUStIdValue
		{
			get { return this.GetString(AngefragteUStIdFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'PruefName' field.
		/// </summary>
		public string PruefName 
		{ 
			get { return this.GetNullableString(PruefNameFieldID); }
			set { this[PruefNameFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'PruefName', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string PruefNameValue
		{
			get { return this.GetString(PruefNameFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'PruefStrasse' field.
		/// </summary>
		public string PruefStrasse 
		{ 
			get { return this.GetNullableString(PruefStrasseFieldID); }
			set { this[PruefStrasseFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'PruefStrasse', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string PruefStrasseValue
		{
			get { return this.GetString(PruefStrasseFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'PruefPlz' field.
		/// </summary>
		public string PruefPlz 
		{ 
			get { return this.GetNullableString(PruefPlzFieldID); }
			set { this[PruefPlzFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'PruefPlz', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string PruefPlzValue
		{
			get { return this.GetString(PruefPlzFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'PruefOrt' field.
		/// </summary>
		public string PruefOrt 
		{ 
			get { return this.GetNullableString(PruefOrtFieldID); }
			set { this[PruefOrtFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'PruefOrt', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string PruefOrtValue
		{
			get { return this.GetString(PruefOrtFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'AntwortDatum' field.
		/// </summary>
		public System.Nullable<System.DateTime> AntwortDatum 
		{ 
			get { return this.GetNullableDateTime(AntwortDatumFieldID); }
			set { this[AntwortDatumFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'AntwortDatum', 
		/// which returns a default value when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public System.DateTime AntwortDatumValue
		{
			// A null date reads as the default DateTime here.
			get { return this.GetDateTime(AntwortDatumFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'AntwortCode' field.
		/// </summary>
		public System.Nullable<System.Int32> AntwortCode 
		{ 
			get { return this.GetNullableInt32(AntwortCodeFieldID); }
			set { this[AntwortCodeFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'AntwortCode', 
		/// which returns a default value when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public System.Int32 AntwortCodeValue
		{
			get { return this.GetInt32(AntwortCodeFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'AntwortUStId' field.
		/// </summary>
		public string AntwortUStId 
		{ 
			get { return this.GetNullableString(AntwortUStIdFieldID); }
			set { this[AntwortUStIdFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'AntwortUStId', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string AntwortUStIdValue
		{
			get { return this.GetString(AntwortUStIdFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'AntwortName' field.
		/// </summary>
		public string AntwortName 
		{ 
			get { return this.GetNullableString(AntwortNameFieldID); }
			set { this[AntwortNameFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'AntwortName', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string AntwortNameValue
		{
			get { return this.GetString(AntwortNameFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'AntwortStrasse' field.
		/// </summary>
		public string AntwortStrasse 
		{ 
			get { return this.GetNullableString(AntwortStrasseFieldID); }
			set { this[AntwortStrasseFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'AntwortStrasse', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string AntwortStrasseValue
		{
			get { return this.GetString(AntwortStrasseFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'AntwortPlz' field.
		/// </summary>
		public string AntwortPlz 
		{ 
			get { return this.GetNullableString(AntwortPlzFieldID); }
			set { this[AntwortPlzFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'AntwortPlz', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string AntwortPlzValue
		{
			get { return this.GetString(AntwortPlzFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'AntwortOrt' field.
		/// </summary>
		public string AntwortOrt 
		{ 
			get { return this.GetNullableString(AntwortOrtFieldID); }
			set { this[AntwortOrtFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'AntwortOrt', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string AntwortOrtValue
		{
			get { return this.GetString(AntwortOrtFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'Bestaetigung' field.
		/// </summary>
		public string Bestaetigung 
		{ 
			get { return this.GetNullableString(BestaetigungFieldID); }
			set { this[BestaetigungFieldID] = value; } 
		}
		
		/// <summary>
		/// For date-bound entity lists, provides a wrapper around 'Bestaetigung', 
		/// which returns an empty string when the property is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string BestaetigungValue
		{
			get { return this.GetString(BestaetigungFieldID); }
		}


		/// <summary>
		/// The strongly typed value accessor for the 'ZUGFeRD' field.
		/// </summary>
		public bool ZUGFeRD 
		{ 
			get { return System.Convert.ToBoolean(this.GetInt16(ZUGFeRDFieldID)); }
			// Stores -1 for true and 0 for false.
			set { if (value) this[ZUGFeRDFieldID] = (System.Int16)(-1); else this[ZUGFeRDFieldID] = (System.Int16)0; } 
		}
		
		/// <summary>
		/// The strongly typed value accessor for the 'Timestamp' field.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			// Returned as raw bytes. The value is hidden from data binding and the property
			// browser.
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}


		// **********************************************************************
		// * PROPERTIES (Other)
		// **********************************************************************
		
		/// <summary>
		/// Gets the <see cref="System.Type"/> of the <see cref="Entity"/> that this entity represents.
		/// </summary>
		public override Type EntityType
		{
			// Reports this concrete type so the adapter can map the item to its table.
			get { return typeof(KontokorrentItem); }
		}
		
		/// <summary>
		/// A lazy-load accessor for a 1-to-N (one-to-many) child <see cref="ArtikelKundenItem"/> entities. 
		/// </summary>
		[TypeContained(typeof(ArtikelKundenItem))]
		public ArtikelKundenSet RelatedArtikelKunden
		{
			get 
			{ 
				// The loaded set is cached in the container under this string key. The key must
				// match the one passed to AddChild below, or every read would query again and add
				// a duplicate child.
				ArtikelKundenSet relatedEntities = (ArtikelKundenSet)this.Container.GetChild("RelatedArtikelKunden");
				
				// Loads only on first access. Later reads return the same cached set, including
				// any unsaved changes made to it.
				if (relatedEntities == null)
				{
					relatedEntities = this.GetRelatedArtikelKunden();
					// Parent is set before the set is registered, so the child items can resolve
					// their owning account when constrained data is applied.
					relatedEntities.Parent = this;
					this.Container.AddChild("RelatedArtikelKunden", relatedEntities);
				}
				
				return relatedEntities; 
			}
		}
	
		/// <summary>
		/// A lazy-load accessor for a 1-to-N (one-to-many) child <see cref="ArtikelLieferantItem"/> entities. 
		/// </summary>
		[TypeContained(typeof(ArtikelLieferantItem))]
		public ArtikelLieferantSet RelatedArtikelLieferant
		{
			get 
			{ 
				// The cache key must match the AddChild call below, for the same reason as in
				// RelatedArtikelKunden.
				ArtikelLieferantSet relatedEntities = (ArtikelLieferantSet)this.Container.GetChild("RelatedArtikelLieferant");
				
				// Loads only on first access. Later reads reuse the cached set.
				if (relatedEntities == null)
				{
					relatedEntities = this.GetRelatedArtikelLieferant();
					// Parent is set before registration so children can pick up this account's
					// key.
					relatedEntities.Parent = this;
					this.Container.AddChild("RelatedArtikelLieferant", relatedEntities);
				}
				
				return relatedEntities; 
			}
		}
	
		// **********************************************************************
		// * PUBLIC STATIC FACTORY METHODS
		// **********************************************************************

		/// <summary>
		/// Creates a new instance of the <see cref="KontokorrentItem"/> class
		/// and immediately associates it with an IEntityAdapter.
		/// </summary>
		public static KontokorrentItem Create(IEntityAdapter adapter, string kto, System.Int16 mandant)
		{
			// Only the key fields are set and nothing is read from the database. The item is bound
			// to the adapter so it can be saved later.
			KontokorrentItem item = new KontokorrentItem(kto, mandant);
			item.Adapter = adapter;
			return item;
		}
		
		/// <summary>
		/// Creates a new instance of the <see cref="KontokorrentItem"/> class
		/// and fetches the row with the specified data.
		/// </summary>
		public static KontokorrentItem Fetch(IEntityAdapter adapter, string kto, System.Int16 mandant)
		{
			// Defaults to a normal read, without the uncommitted snapshot.
			return Fetch(adapter, kto, mandant, false);
		}
		
		/// <summary>
		/// Creates a new instance of the <see cref="KontokorrentItem"/> class
		/// and fetches the row with the specified data.
		/// </summary>
		public static KontokorrentItem Fetch(IEntityAdapter adapter, string kto, System.Int16 mandant, bool uncommittedSnapshot)
		{
			// The account is identified by both Kto and Mandant. Dropping either clause could
			// match rows from another account or another Mandant.
			QueryParameterList parameters = new QueryParameterList();
			// When true, the read is taken from an uncommitted snapshot rather than committed data
			// only.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			parameters.AddClauseParameter(KtoFieldID, kto);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Creates a new instance of the <see cref="KontokorrentItem"/> class
		/// and fetches the first row returned by the specified query.
		/// </summary>
		public static KontokorrentItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Returns the first row that the query matches.
			return adapter.Fetch<KontokorrentItem>(parameters);
		}

		/// <summary>
		/// Deletes the row with the specified keys from the database. 
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, string kto, System.Int16 mandant)
		{
			// Builds a key-only item, so other field values play no part in the delete.
			KontokorrentItem item = new KontokorrentItem(kto, mandant);
			// Only the key fields are set on this temporary item, which is all the delete needs to
			// identify the row. A failed delete is reported as false rather than thrown.
			return adapter.TryDelete(item).IsSucceeded;
		}

	#region LAZY LOADING MEMBERS
	
		/// <summary>
		/// Returns a collection containing all the child <see cref="ArtikelKundenItem"/> entities 
		/// with a foreign key value that points to this entity record.
		/// </summary>
		public ArtikelKundenSet GetRelatedArtikelKunden()
		{
			// A new account has no stored row, so no children can exist yet. An empty set is
			// returned without querying, which also avoids using an adapter that may not be set.
			if (this.State == EntityDataState.New)
				return new ArtikelKundenSet();
			
			// Children are matched on the composite key of account number and Mandant. The
			// trailing false keeps the read off the uncommitted snapshot.
			return ArtikelKundenSet.FetchByKontokorrent(this.Adapter, this.Kto, this.Mandant, false);
		}
	
		/// <summary>
		/// Returns a collection containing all the child <see cref="ArtikelLieferantItem"/> entities 
		/// with a foreign key value that points to this entity record.
		/// </summary>
		public ArtikelLieferantSet GetRelatedArtikelLieferant()
		{
			// A new account returns an empty set without querying.
			if (this.State == EntityDataState.New)
				return new ArtikelLieferantSet();
			
			// The query uses the same composite key, Kto plus Mandant, read without an uncommitted
			// snapshot.
			return ArtikelLieferantSet.FetchByKontokorrent(this.Adapter, this.Kto, this.Mandant, false);
		}
	
	#endregion
		
	/// <summary>
	/// Updates constrained fields in a child entity with default data resolved from the parent.
	/// </summary>
	protected override void UpdateConstrainedData(IEntityItem childEntity)
	{
		
		// Copies this account's key into the child's foreign key fields so a new or moved child
		// points at this row. Customer articles take the account number as Kunde and supplier
		// articles as Lieferant, and both take Mandant. Any other child type is left unchanged.
		if (childEntity is ArtikelKundenItem) 
		{
			((ArtikelKundenItem)childEntity).Kunde = this.Kto;
			((ArtikelKundenItem)childEntity).Mandant = this.Mandant;
		}
		else if (childEntity is ArtikelLieferantItem) 
		{
			((ArtikelLieferantItem)childEntity).Lieferant = this.Kto;
			((ArtikelLieferantItem)childEntity).Mandant = this.Mandant;
		}
	}
	
	}
}
