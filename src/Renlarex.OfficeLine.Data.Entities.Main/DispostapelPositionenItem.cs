#pragma warning disable 1591
#pragma warning disable 1587


namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;
	using System.Diagnostics.CodeAnalysis;
	using System.Resources;
	using System.Text;
	using Renlarex.Core;
	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data;
	
	/// <summary>
	/// The <c>DispostapelPositionenItem</c> type represents an entity item (row) of the <c>DispostapelPositionen</c> database table.
	/// </summary>
	[Serializable()]
	public class DispostapelPositionenItem : EntityItem
	{
		#region Constants
		
		/// <summary>
		/// The ID for the <c>Mandant</c> field.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// The ID for the <c>ID</c> field.
		/// </summary>
		public const string IDFieldID = "ID";

		/// <summary>
		/// The ID for the <c>Stapelkennung</c> field.
		/// </summary>
		public const string StapelkennungFieldID = "Stapelkennung";

		/// <summary>
		/// The ID for the <c>Lieferant</c> field.
		/// </summary>
		public const string LieferantFieldID = "Lieferant";

		/// <summary>
		/// The ID for the <c>WKz</c> field.
		/// </summary>
		public const string WKzFieldID = "WKz";

		/// <summary>
		/// The ID for the <c>Bestellwoche</c> field.
		/// </summary>
		public const string BestellwocheFieldID = "Bestellwoche";

		/// <summary>
		/// The ID for the <c>Bestelltermin</c> field.
		/// </summary>
		public const string BestellterminFieldID = "Bestelltermin";

		/// <summary>
		/// The ID for the <c>Ursprungsart</c> field.
		/// </summary>
		public const string UrsprungsartFieldID = "Ursprungsart";

		/// <summary>
		/// The ID for the <c>Wiederbeschaffungszeit</c> field.
		/// </summary>
		public const string WiederbeschaffungszeitFieldID = "Wiederbeschaffungszeit";

		/// <summary>
		/// The ID for the <c>Artikelnummer</c> field.
		/// </summary>
		public const string ArtikelnummerFieldID = "Artikelnummer";

		/// <summary>
		/// The ID for the <c>AuspraegungID</c> field.
		/// </summary>
		public const string AuspraegungIDFieldID = "AuspraegungID";

		/// <summary>
		/// The ID for the <c>Bezeichnung1</c> field.
		/// </summary>
		public const string Bezeichnung1FieldID = "Bezeichnung1";

		/// <summary>
		/// The ID for the <c>Bezeichnung2</c> field.
		/// </summary>
		public const string Bezeichnung2FieldID = "Bezeichnung2";

		/// <summary>
		/// The ID for the <c>Lieferwoche</c> field.
		/// </summary>
		public const string LieferwocheFieldID = "Lieferwoche";

		/// <summary>
		/// The ID for the <c>Liefertermin</c> field.
		/// </summary>
		public const string LieferterminFieldID = "Liefertermin";

		/// <summary>
		/// The ID for the <c>Steuercode</c> field.
		/// </summary>
		public const string SteuercodeFieldID = "Steuercode";

		/// <summary>
		/// The ID for the <c>Steuerklasse</c> field.
		/// </summary>
		public const string SteuerklasseFieldID = "Steuerklasse";

		/// <summary>
		/// The ID for the <c>Erloescode</c> field.
		/// </summary>
		public const string ErloescodeFieldID = "Erloescode";

		/// <summary>
		/// The ID for the <c>Einzelpreis</c> field.
		/// </summary>
		public const string EinzelpreisFieldID = "Einzelpreis";

		/// <summary>
		/// The ID for the <c>EinzelpreisNks</c> field.
		/// </summary>
		public const string EinzelpreisNksFieldID = "EinzelpreisNks";

		/// <summary>
		/// The ID for the <c>Rabatt</c> field.
		/// </summary>
		public const string RabattFieldID = "Rabatt";

		/// <summary>
		/// The ID for the <c>Rabattbetrag</c> field.
		/// </summary>
		public const string RabattbetragFieldID = "Rabattbetrag";

		/// <summary>
		/// The ID for the <c>Gesamtpreis</c> field.
		/// </summary>
		public const string GesamtpreisFieldID = "Gesamtpreis";

		/// <summary>
		/// The ID for the <c>GesamtpreisIntern</c> field.
		/// </summary>
		public const string GesamtpreisInternFieldID = "GesamtpreisIntern";

		/// <summary>
		/// The ID for the <c>GesamtpreisInternEW</c> field.
		/// </summary>
		public const string GesamtpreisInternEWFieldID = "GesamtpreisInternEW";

		/// <summary>
		/// The ID for the <c>Menge</c> field.
		/// </summary>
		public const string MengeFieldID = "Menge";

		/// <summary>
		/// The ID for the <c>MengeBedarf</c> field.
		/// </summary>
		public const string MengeBedarfFieldID = "MengeBedarf";

		/// <summary>
		/// The ID for the <c>MengeBasis</c> field.
		/// </summary>
		public const string MengeBasisFieldID = "MengeBasis";

		/// <summary>
		/// The ID for the <c>MengeBasisBedarf</c> field.
		/// </summary>
		public const string MengeBasisBedarfFieldID = "MengeBasisBedarf";

		/// <summary>
		/// The ID for the <c>MengeBasisEinheit</c> field.
		/// </summary>
		public const string MengeBasisEinheitFieldID = "MengeBasisEinheit";

		/// <summary>
		/// The ID for the <c>MengeBasisNKS</c> field.
		/// </summary>
		public const string MengeBasisNKSFieldID = "MengeBasisNKS";

		/// <summary>
		/// The ID for the <c>MengeEKEinheit</c> field.
		/// </summary>
		public const string MengeEKEinheitFieldID = "MengeEKEinheit";

		/// <summary>
		/// The ID for the <c>MengeEKUmrechnung</c> field.
		/// </summary>
		public const string MengeEKUmrechnungFieldID = "MengeEKUmrechnung";

		/// <summary>
		/// The ID for the <c>MengeEKBerechnung</c> field.
		/// </summary>
		public const string MengeEKBerechnungFieldID = "MengeEKBerechnung";

		/// <summary>
		/// The ID for the <c>MengeEKDimensionen</c> field.
		/// </summary>
		public const string MengeEKDimensionenFieldID = "MengeEKDimensionen";

		/// <summary>
		/// The ID for the <c>MengeEKNKS</c> field.
		/// </summary>
		public const string MengeEKNKSFieldID = "MengeEKNKS";

		/// <summary>
		/// The ID for the <c>MengeEKGebinde</c> field.
		/// </summary>
		public const string MengeEKGebindeFieldID = "MengeEKGebinde";

		/// <summary>
		/// The ID for the <c>MengeEKMindest</c> field.
		/// </summary>
		public const string MengeEKMindestFieldID = "MengeEKMindest";

		/// <summary>
		/// The ID for the <c>Dimensionstext</c> field.
		/// </summary>
		public const string DimensionstextFieldID = "Dimensionstext";

		/// <summary>
		/// The ID for the <c>Langtext</c> field.
		/// </summary>
		public const string LangtextFieldID = "Langtext";

		/// <summary>
		/// The ID for the <c>Preiseinheit</c> field.
		/// </summary>
		public const string PreiseinheitFieldID = "Preiseinheit";

		/// <summary>
		/// The ID for the <c>Bestellnummer</c> field.
		/// </summary>
		public const string BestellnummerFieldID = "Bestellnummer";

		/// <summary>
		/// The ID for the <c>Referenzbezeichnung1</c> field.
		/// </summary>
		public const string Referenzbezeichnung1FieldID = "Referenzbezeichnung1";

		/// <summary>
		/// The ID for the <c>Referenzbezeichnung2</c> field.
		/// </summary>
		public const string Referenzbezeichnung2FieldID = "Referenzbezeichnung2";

		/// <summary>
		/// The ID for the <c>ErloescodeLieferant</c> field.
		/// </summary>
		public const string ErloescodeLieferantFieldID = "ErloescodeLieferant";

		/// <summary>
		/// The ID for the <c>Sprache</c> field.
		/// </summary>
		public const string SpracheFieldID = "Sprache";

		/// <summary>
		/// The ID for the <c>EULand</c> field.
		/// </summary>
		public const string EULandFieldID = "EULand";

		/// <summary>
		/// The ID for the <c>EUUStID</c> field.
		/// </summary>
		public const string EUUStIDFieldID = "EUUStID";

		/// <summary>
		/// The ID for the <c>Besteuerung</c> field.
		/// </summary>
		public const string BesteuerungFieldID = "Besteuerung";

		/// <summary>
		/// The ID for the <c>Kostenstelle</c> field.
		/// </summary>
		public const string KostenstelleFieldID = "Kostenstelle";

		/// <summary>
		/// The ID for the <c>Kostentraeger</c> field.
		/// </summary>
		public const string KostentraegerFieldID = "Kostentraeger";

		/// <summary>
		/// The ID for the <c>Preiskennzeichen</c> field.
		/// </summary>
		public const string PreiskennzeichenFieldID = "Preiskennzeichen";

		/// <summary>
		/// The ID for the <c>Fremdfertiger</c> field.
		/// </summary>
		public const string FremdfertigerFieldID = "Fremdfertiger";

		/// <summary>
		/// The ID for the <c>RahmenvertragsID</c> field.
		/// </summary>
		public const string RahmenvertragsIDFieldID = "RahmenvertragsID";

		/// <summary>
		/// The ID for the <c>Rahmenvertragstext</c> field.
		/// </summary>
		public const string RahmenvertragstextFieldID = "Rahmenvertragstext";

		/// <summary>
		/// The ID for the <c>RavPosId</c> field.
		/// </summary>
		public const string RavPosIdFieldID = "RavPosId";

		/// <summary>
		/// The ID for the <c>Projektnummer</c> field.
		/// </summary>
		public const string ProjektnummerFieldID = "Projektnummer";

		/// <summary>
		/// The ID for the <c>Timestamp</c> field.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion (constants)
		#region Constructors/Destructors
		
		/// <summary>
		/// Initializes a new instance of the <c>DispostapelPositionenItem</c> class.
		/// </summary>
		public DispostapelPositionenItem()
		{
		}
		
		/// <summary>
		/// Initializes a new instance of the <c>DispostapelPositionenItem</c> class.
		/// </summary>
		/// <param name="iD">The value for the ID field of the new item.</param>
		/// <param name="mandant">The value for the Mandant field of the new item.</param>
		public DispostapelPositionenItem(int iD, short mandant)
		{
			// The constructor writes its values through the field indexer, so ID and Mandant are
			// stored like any other field; this is the key pair that Fetch, Delete and FindItem
			// match on.
			this.ID = iD;
			this.Mandant = mandant;
		}
		
		/// <summary>
		/// Initializes a new instance of the <c>DispostapelPositionenItem</c> class.
		/// </summary>
		/// <param name="source">The source item to be cloned.</param>
		public DispostapelPositionenItem(DispostapelPositionenItem source)
		{
			// Clone copies every field value from the source, including its ID and Mandant. The
			// next step resets only the ID, so the copy keeps the source's Mandant and the
			// source's other field values.
			base.Clone(source);
			
			// The new item will be treated as being new instead of a cloned item.
			this.ID = 0;
		}

		
		#endregion (constructors/destructors)
		#region Properties
		/// <summary>
		/// Gets or sets the value for the <c>Mandant</c> field.
		/// </summary>
		public short Mandant
		{
			// Mandant is the company key. It is non-nullable here, so GetInt16 must yield a value
			// even for an unset field; each query in this file filters on it together with ID.
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value for the <c>ID</c> field.
		/// </summary>
		public int ID
		{
			// ID and Mandant together identify one row. The cloning constructor sets ID to 0 so
			// the copy is not taken for the row it came from.
			get { return this.GetInt32(IDFieldID); }
			set { this[IDFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value for the <c>Stapelkennung</c> field.
		/// </summary>
		public string Stapelkennung
		{
			// This nullable getter passes a missing text through as null. StapelkennungValue reads
			// the same field through GetString for callers that need a non-null string.
			get { return this.GetNullableString(StapelkennungFieldID); }
			set { this[StapelkennungFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>Stapelkennung</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string StapelkennungValue
		{
			// This getter reads the same field as Stapelkennung, but through GetString, so callers
			// get the library's default text instead of null. Binding code should use this one.
			get { return this.GetString(StapelkennungFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>Lieferant</c> field.
		/// </summary>
		public string Lieferant
		{
			get { return this.GetNullableString(LieferantFieldID); }
			set { this[LieferantFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>Lieferant</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string LieferantValue
		{
			get { return this.GetString(LieferantFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>WKz</c> field.
		/// </summary>
		public string WKz
		{
			get { return this.GetNullableString(WKzFieldID); }
			set { this[WKzFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>WKz</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string WKzValue
		{
			get { return this.GetString(WKzFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>Bestellwoche</c> field.
		/// </summary>
		public int? Bestellwoche
		{
			// This getter keeps null when no order week is set. BestellwocheValue reads the same
			// field as a plain int and gives the library's default instead of null.
			get { return this.GetNullableInt32(BestellwocheFieldID); }
			set { this[BestellwocheFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>Bestellwoche</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int BestellwocheValue
		{
			// This getter cannot tell an unset week from the default value. Use Bestellwoche when
			// "not set" matters.
			get { return this.GetInt32(BestellwocheFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>Bestelltermin</c> field.
		/// </summary>
		public DateTime? Bestelltermin
		{
			// This getter keeps null for an unset order date. BestellterminValue gives the
			// library's default DateTime instead.
			get { return this.GetNullableDateTime(BestellterminFieldID); }
			set { this[BestellterminFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>Bestelltermin</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime BestellterminValue
		{
			// An unset date comes back as the library's default DateTime, not null. Check
			// Bestelltermin before comparing or sorting on this value.
			get { return this.GetDateTime(BestellterminFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>Ursprungsart</c> field.
		/// </summary>
		public short? Ursprungsart
		{
			get { return this.GetNullableInt16(UrsprungsartFieldID); }
			set { this[UrsprungsartFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>Ursprungsart</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short UrsprungsartValue
		{
			get { return this.GetInt16(UrsprungsartFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>Wiederbeschaffungszeit</c> field.
		/// </summary>
		public short? Wiederbeschaffungszeit
		{
			get { return this.GetNullableInt16(WiederbeschaffungszeitFieldID); }
			set { this[WiederbeschaffungszeitFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>Wiederbeschaffungszeit</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short WiederbeschaffungszeitValue
		{
			get { return this.GetInt16(WiederbeschaffungszeitFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>Artikelnummer</c> field.
		/// </summary>
		public string Artikelnummer
		{
			get { return this.GetNullableString(ArtikelnummerFieldID); }
			set { this[ArtikelnummerFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>Artikelnummer</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string ArtikelnummerValue
		{
			get { return this.GetString(ArtikelnummerFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>AuspraegungID</c> field.
		/// </summary>
		public int? AuspraegungID
		{
			get { return this.GetNullableInt32(AuspraegungIDFieldID); }
			set { this[AuspraegungIDFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>AuspraegungID</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int AuspraegungIDValue
		{
			get { return this.GetInt32(AuspraegungIDFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>Bezeichnung1</c> field.
		/// </summary>
		public string Bezeichnung1
		{
			get { return this.GetNullableString(Bezeichnung1FieldID); }
			set { this[Bezeichnung1FieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>Bezeichnung1</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string Bezeichnung1Value
		{
			get { return this.GetString(Bezeichnung1FieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>Bezeichnung2</c> field.
		/// </summary>
		public string Bezeichnung2
		{
			get { return this.GetNullableString(Bezeichnung2FieldID); }
			set { this[Bezeichnung2FieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>Bezeichnung2</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string Bezeichnung2Value
		{
			get { return this.GetString(Bezeichnung2FieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>Lieferwoche</c> field.
		/// </summary>
		public int? Lieferwoche
		{
			get { return this.GetNullableInt32(LieferwocheFieldID); }
			set { this[LieferwocheFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>Lieferwoche</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int LieferwocheValue
		{
			get { return this.GetInt32(LieferwocheFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>Liefertermin</c> field.
		/// </summary>
		public DateTime? Liefertermin
		{
			// This getter keeps null for an unset delivery date. LieferterminValue hides the null
			// behind the library's default DateTime.
			get { return this.GetNullableDateTime(LieferterminFieldID); }
			set { this[LieferterminFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>Liefertermin</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime LieferterminValue
		{
			get { return this.GetDateTime(LieferterminFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>Steuercode</c> field.
		/// </summary>
		public short? Steuercode
		{
			get { return this.GetNullableInt16(SteuercodeFieldID); }
			set { this[SteuercodeFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>Steuercode</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short SteuercodeValue
		{
			get { return this.GetInt16(SteuercodeFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>Steuerklasse</c> field.
		/// </summary>
		public short? Steuerklasse
		{
			get { return this.GetNullableInt16(SteuerklasseFieldID); }
			set { this[SteuerklasseFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>Steuerklasse</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short SteuerklasseValue
		{
			get { return this.GetInt16(SteuerklasseFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>Erloescode</c> field.
		/// </summary>
		public short? Erloescode
		{
			get { return this.GetNullableInt16(ErloescodeFieldID); }
			set { this[ErloescodeFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>Erloescode</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short ErloescodeValue
		{
			get { return this.GetInt16(ErloescodeFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>Einzelpreis</c> field.
		/// </summary>
		public decimal? Einzelpreis
		{
			// Prices and discounts are decimals, so stored amounts keep their exact value.
			// EinzelpreisNks is a separate short field; this getter does not apply it.
			get { return this.GetNullableDecimal(EinzelpreisFieldID); }
			set { this[EinzelpreisFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>Einzelpreis</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal EinzelpreisValue
		{
			// An unset unit price comes back as the default decimal, so it cannot be told apart
			// from a stored 0. Use Einzelpreis when that matters.
			get { return this.GetDecimal(EinzelpreisFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>EinzelpreisNks</c> field.
		/// </summary>
		public short? EinzelpreisNks
		{
			get { return this.GetNullableInt16(EinzelpreisNksFieldID); }
			set { this[EinzelpreisNksFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>EinzelpreisNks</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short EinzelpreisNksValue
		{
			get { return this.GetInt16(EinzelpreisNksFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>Rabatt</c> field.
		/// </summary>
		public decimal? Rabatt
		{
			get { return this.GetNullableDecimal(RabattFieldID); }
			set { this[RabattFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>Rabatt</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal RabattValue
		{
			get { return this.GetDecimal(RabattFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>Rabattbetrag</c> field.
		/// </summary>
		public decimal? Rabattbetrag
		{
			get { return this.GetNullableDecimal(RabattbetragFieldID); }
			set { this[RabattbetragFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>Rabattbetrag</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal RabattbetragValue
		{
			get { return this.GetDecimal(RabattbetragFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>Gesamtpreis</c> field.
		/// </summary>
		public decimal? Gesamtpreis
		{
			get { return this.GetNullableDecimal(GesamtpreisFieldID); }
			set { this[GesamtpreisFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>Gesamtpreis</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal GesamtpreisValue
		{
			get { return this.GetDecimal(GesamtpreisFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>GesamtpreisIntern</c> field.
		/// </summary>
		public decimal? GesamtpreisIntern
		{
			get { return this.GetNullableDecimal(GesamtpreisInternFieldID); }
			set { this[GesamtpreisInternFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>GesamtpreisIntern</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal GesamtpreisInternValue
		{
			get { return this.GetDecimal(GesamtpreisInternFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>GesamtpreisInternEW</c> field.
		/// </summary>
		public decimal? GesamtpreisInternEW
		{
			get { return this.GetNullableDecimal(GesamtpreisInternEWFieldID); }
			set { this[GesamtpreisInternEWFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>GesamtpreisInternEW</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal GesamtpreisInternEWValue
		{
			get { return this.GetDecimal(GesamtpreisInternEWFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>Menge</c> field.
		/// </summary>
		public decimal? Menge
		{
			// The quantity fields (Menge, MengeBedarf, MengeBasis, MengeBasisBedarf) are separate
			// columns. No code in this class keeps them consistent with each other or with
			// MengeEKUmrechnung, so callers that change one must set the others themselves.
			get { return this.GetNullableDecimal(MengeFieldID); }
			set { this[MengeFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>Menge</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal MengeValue
		{
			get { return this.GetDecimal(MengeFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>MengeBedarf</c> field.
		/// </summary>
		public decimal? MengeBedarf
		{
			get { return this.GetNullableDecimal(MengeBedarfFieldID); }
			set { this[MengeBedarfFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>MengeBedarf</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal MengeBedarfValue
		{
			get { return this.GetDecimal(MengeBedarfFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>MengeBasis</c> field.
		/// </summary>
		public decimal? MengeBasis
		{
			get { return this.GetNullableDecimal(MengeBasisFieldID); }
			set { this[MengeBasisFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>MengeBasis</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal MengeBasisValue
		{
			get { return this.GetDecimal(MengeBasisFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>MengeBasisBedarf</c> field.
		/// </summary>
		public decimal? MengeBasisBedarf
		{
			get { return this.GetNullableDecimal(MengeBasisBedarfFieldID); }
			set { this[MengeBasisBedarfFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>MengeBasisBedarf</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal MengeBasisBedarfValue
		{
			get { return this.GetDecimal(MengeBasisBedarfFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>MengeBasisEinheit</c> field.
		/// </summary>
		public string MengeBasisEinheit
		{
			get { return this.GetNullableString(MengeBasisEinheitFieldID); }
			set { this[MengeBasisEinheitFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>MengeBasisEinheit</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string MengeBasisEinheitValue
		{
			get { return this.GetString(MengeBasisEinheitFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>MengeBasisNKS</c> field.
		/// </summary>
		public short? MengeBasisNKS
		{
			get { return this.GetNullableInt16(MengeBasisNKSFieldID); }
			set { this[MengeBasisNKSFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>MengeBasisNKS</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short MengeBasisNKSValue
		{
			get { return this.GetInt16(MengeBasisNKSFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>MengeEKEinheit</c> field.
		/// </summary>
		public string MengeEKEinheit
		{
			get { return this.GetNullableString(MengeEKEinheitFieldID); }
			set { this[MengeEKEinheitFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>MengeEKEinheit</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string MengeEKEinheitValue
		{
			get { return this.GetString(MengeEKEinheitFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>MengeEKUmrechnung</c> field.
		/// </summary>
		public decimal? MengeEKUmrechnung
		{
			// This getter only returns the stored unit conversion value; nothing in this class
			// applies it to any quantity.
			get { return this.GetNullableDecimal(MengeEKUmrechnungFieldID); }
			set { this[MengeEKUmrechnungFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>MengeEKUmrechnung</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal MengeEKUmrechnungValue
		{
			get { return this.GetDecimal(MengeEKUmrechnungFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>MengeEKBerechnung</c> field.
		/// </summary>
		public string MengeEKBerechnung
		{
			get { return this.GetNullableString(MengeEKBerechnungFieldID); }
			set { this[MengeEKBerechnungFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>MengeEKBerechnung</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string MengeEKBerechnungValue
		{
			get { return this.GetString(MengeEKBerechnungFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>MengeEKDimensionen</c> field.
		/// </summary>
		public string MengeEKDimensionen
		{
			get { return this.GetNullableString(MengeEKDimensionenFieldID); }
			set { this[MengeEKDimensionenFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>MengeEKDimensionen</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string MengeEKDimensionenValue
		{
			get { return this.GetString(MengeEKDimensionenFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>MengeEKNKS</c> field.
		/// </summary>
		public short? MengeEKNKS
		{
			get { return this.GetNullableInt16(MengeEKNKSFieldID); }
			set { this[MengeEKNKSFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>MengeEKNKS</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short MengeEKNKSValue
		{
			get { return this.GetInt16(MengeEKNKSFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>MengeEKGebinde</c> field.
		/// </summary>
		public decimal? MengeEKGebinde
		{
			get { return this.GetNullableDecimal(MengeEKGebindeFieldID); }
			set { this[MengeEKGebindeFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>MengeEKGebinde</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal MengeEKGebindeValue
		{
			get { return this.GetDecimal(MengeEKGebindeFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>MengeEKMindest</c> field.
		/// </summary>
		public decimal? MengeEKMindest
		{
			get { return this.GetNullableDecimal(MengeEKMindestFieldID); }
			set { this[MengeEKMindestFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>MengeEKMindest</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal MengeEKMindestValue
		{
			get { return this.GetDecimal(MengeEKMindestFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>Dimensionstext</c> field.
		/// </summary>
		public string Dimensionstext
		{
			get { return this.GetNullableString(DimensionstextFieldID); }
			set { this[DimensionstextFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>Dimensionstext</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string DimensionstextValue
		{
			get { return this.GetString(DimensionstextFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>Langtext</c> field.
		/// </summary>
		public string Langtext
		{
			get { return this.GetNullableString(LangtextFieldID); }
			set { this[LangtextFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>Langtext</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string LangtextValue
		{
			get { return this.GetString(LangtextFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>Preiseinheit</c> field.
		/// </summary>
		public int? Preiseinheit
		{
			// Preiseinheit is an int, unlike the decimal price fields. It is stored as given; this
			// class does not combine it with Einzelpreis.
			get { return this.GetNullableInt32(PreiseinheitFieldID); }
			set { this[PreiseinheitFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>Preiseinheit</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int PreiseinheitValue
		{
			get { return this.GetInt32(PreiseinheitFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>Bestellnummer</c> field.
		/// </summary>
		public string Bestellnummer
		{
			get { return this.GetNullableString(BestellnummerFieldID); }
			set { this[BestellnummerFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>Bestellnummer</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string BestellnummerValue
		{
			get { return this.GetString(BestellnummerFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>Referenzbezeichnung1</c> field.
		/// </summary>
		public string Referenzbezeichnung1
		{
			get { return this.GetNullableString(Referenzbezeichnung1FieldID); }
			set { this[Referenzbezeichnung1FieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>Referenzbezeichnung1</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string Referenzbezeichnung1Value
		{
			get { return this.GetString(Referenzbezeichnung1FieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>Referenzbezeichnung2</c> field.
		/// </summary>
		public string Referenzbezeichnung2
		{
			get { return this.GetNullableString(Referenzbezeichnung2FieldID); }
			set { this[Referenzbezeichnung2FieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>Referenzbezeichnung2</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string Referenzbezeichnung2Value
		{
			get { return this.GetString(Referenzbezeichnung2FieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>ErloescodeLieferant</c> field.
		/// </summary>
		public short? ErloescodeLieferant
		{
			get { return this.GetNullableInt16(ErloescodeLieferantFieldID); }
			set { this[ErloescodeLieferantFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>ErloescodeLieferant</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short ErloescodeLieferantValue
		{
			get { return this.GetInt16(ErloescodeLieferantFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>Sprache</c> field.
		/// </summary>
		public string Sprache
		{
			get { return this.GetNullableString(SpracheFieldID); }
			set { this[SpracheFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>Sprache</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string SpracheValue
		{
			get { return this.GetString(SpracheFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>EULand</c> field.
		/// </summary>
		public string EULand
		{
			get { return this.GetNullableString(EULandFieldID); }
			set { this[EULandFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>EULand</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string EULandValue
		{
			get { return this.GetString(EULandFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>EUUStID</c> field.
		/// </summary>
		public string EUUStID
		{
			get { return this.GetNullableString(EUUStIDFieldID); }
			set { this[EUUStIDFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>EUUStID</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string EUUStIDValue
		{
			get { return this.GetString(EUUStIDFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>Besteuerung</c> field.
		/// </summary>
		public short? Besteuerung
		{
			get { return this.GetNullableInt16(BesteuerungFieldID); }
			set { this[BesteuerungFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>Besteuerung</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short BesteuerungValue
		{
			get { return this.GetInt16(BesteuerungFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>Kostenstelle</c> field.
		/// </summary>
		public string Kostenstelle
		{
			get { return this.GetNullableString(KostenstelleFieldID); }
			set { this[KostenstelleFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>Kostenstelle</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string KostenstelleValue
		{
			get { return this.GetString(KostenstelleFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>Kostentraeger</c> field.
		/// </summary>
		public string Kostentraeger
		{
			get { return this.GetNullableString(KostentraegerFieldID); }
			set { this[KostentraegerFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>Kostentraeger</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string KostentraegerValue
		{
			get { return this.GetString(KostentraegerFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>Preiskennzeichen</c> field.
		/// </summary>
		public bool Preiskennzeichen
		{
			// The field is a short in the database but is exposed as a bool. Convert.ToBoolean
			// treats any non-zero value as true, so a stored 1 or -1 both read as true, and an
			// unset field reads as false through GetInt16.
			get { return Convert.ToBoolean(this.GetInt16(PreiskennzeichenFieldID)); }
			set
			{
				// The setter only ever writes -1 for true and 0 for false. Code that queries this
				// column directly must therefore expect -1, not 1, for rows written here.
				if ( value )
				{
					this[PreiskennzeichenFieldID] = (short)-1;
				}
				else
				{
					this[PreiskennzeichenFieldID] = (short)0;
				}
			}
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>Fremdfertiger</c> field.
		/// </summary>
		public string Fremdfertiger
		{
			get { return this.GetNullableString(FremdfertigerFieldID); }
			set { this[FremdfertigerFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>Fremdfertiger</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string FremdfertigerValue
		{
			get { return this.GetString(FremdfertigerFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>RahmenvertragsID</c> field.
		/// </summary>
		public int? RahmenvertragsID
		{
			get { return this.GetNullableInt32(RahmenvertragsIDFieldID); }
			set { this[RahmenvertragsIDFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>RahmenvertragsID</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int RahmenvertragsIDValue
		{
			get { return this.GetInt32(RahmenvertragsIDFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>Rahmenvertragstext</c> field.
		/// </summary>
		public string Rahmenvertragstext
		{
			get { return this.GetNullableString(RahmenvertragstextFieldID); }
			set { this[RahmenvertragstextFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>Rahmenvertragstext</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string RahmenvertragstextValue
		{
			get { return this.GetString(RahmenvertragstextFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>RavPosId</c> field.
		/// </summary>
		public int? RavPosId
		{
			get { return this.GetNullableInt32(RavPosIdFieldID); }
			set { this[RavPosIdFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>RavPosId</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int RavPosIdValue
		{
			get { return this.GetInt32(RavPosIdFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>Projektnummer</c> field.
		/// </summary>
		public string Projektnummer
		{
			get { return this.GetNullableString(ProjektnummerFieldID); }
			set { this[ProjektnummerFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the value for the <c>Projektnummer</c> field.
		/// </summary>
		/// <remarks>
		/// The returned value will not be null for reference fields because a query will automatically 
		/// return the default empty string for text fields. This makes data binding text field 
		/// values easier.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string ProjektnummerValue
		{
			get { return this.GetString(ProjektnummerFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value for the <c>Timestamp</c> field.
		/// </summary>
		/// <remarks>
		/// This property is maintained by OfficeLine.
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			// The timestamp is returned as the raw byte array and is hidden from binding. It is
			// written back through the indexer unchanged, so callers should pass the array they
			// loaded rather than build one.
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		#endregion (properties)
		#region Overrides 
		
		/// <summary>
		/// Gets the <see cref="T:Type"/> of the wrapping entity.
		/// </summary>
		public override Type EntityType 
		{
			// This returns the concrete item type used when fetching. A subclass that does not
			// override it is still reported as DispostapelPositionenItem.
			get { return typeof(DispostapelPositionenItem); }
		}
		#endregion (overrides)
		#region Creating/Deleting/Fetching
		
		/// <summary>
		/// Creates a new <see cref="DispostapelPositionenItem"/> together with the given <paramref name="ID"/>
		/// and  <paramref name="Mandant"/>.
		/// </summary>
		/// <param name="adapter">The adapter object to use for retrieval.</param>
		/// <param name="iD">The ID of the new <see cref="DispostapelPositionenItem"/>.</param>
		/// <param name="mandant">The Mandant of the new <see cref="DispostapelPositionenItem"/>.</param>
		/// <returns>The new instance.</returns>
		public static DispostapelPositionenItem Create(IEntityAdapter adapter, int iD, short mandant)
		{
			// The object initializer attaches the adapter after the constructor has set ID and
			// Mandant. The item is only built in memory; nothing is written to the database here.
			return new DispostapelPositionenItem(iD, mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Loads a <see cref="DispostapelPositionenItem"/> with the given <paramref name="ID"/>
		/// and  <paramref name="Mandant"/>.
		/// </summary>
		/// <remarks>
		/// An exception is thrown if the given <see cref="DispostapelPositionenItem"/> cannot be found in the database.
		/// </remarks>
		/// <param name="adapter">The adapter object to use for retrieval.</param>
		/// <param name="iD">The ID of the <see cref="DispostapelPositionenItem"/> to load.</param>

		/// <param name="mandant">The Mandant of the <see cref="DispostapelPositionenItem"/> to load.</param>
		/// <returns>The instance of the <see cref="DispostapelPositionenItem"/>.</returns>
		public static DispostapelPositionenItem Fetch(IEntityAdapter adapter, int iD, short mandant)
		{
			// This overload reads committed data only, because uncommittedSnapshot is passed as
			// false.
			return Fetch(adapter, iD, mandant, false);
		}
		
		/// <summary>
		/// Loads a <see cref="DispostapelPositionenItem"/> with the given <paramref name="ID"/>
		/// and  <paramref name="Mandant"/>.
		/// </summary>
		/// <remarks>
		/// An exception is thrown if the given <see cref="DispostapelPositionenItem"/> cannot be found in the database.
		/// Note that not committed data will also be returned if parameter <paramref name="uncommittedSnapshot"/> is set to true
		/// while an active transaction is running.
		/// </remarks>
		/// <param name="adapter">The adapter object to use for retrieval.</param>
		/// <param name="iD">The ID of the <see cref="DispostapelPositionenItem"/> to load.</param>

		/// <param name="mandant">The Mandant of the <see cref="DispostapelPositionenItem"/> to load.</param>
		/// <param name="uncommittedSnapshot">Indicates whether not only committed but also uncommitted data should be returned.</param>
		/// <returns>The instance of the <see cref="DispostapelPositionenItem"/>.</returns>
		public static DispostapelPositionenItem Fetch(IEntityAdapter adapter, int iD, short mandant, bool uncommittedSnapshot)
		{
			// The item is looked up by both key fields. Leaving out Mandant would match rows with
			// the same ID in other companies.
			QueryParameterList parameters = new QueryParameterList();
			// The snapshot flag goes on the parameter list, so it applies only to this one query.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(IDFieldID, iD);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Loads a <see cref="DispostapelPositionenItem"/> with the given query parameters.
		/// </summary>
		/// <remarks>
		/// An exception is thrown if the given <see cref="DispostapelPositionenItem"/> cannot be found in the database.
		/// </remarks>
		/// <param name="adapter">The adapter object to use for retrieval.</param>
		/// <param name="parameters">The parameter list to be used.</param>
		/// <returns>The instance of the <see cref="DispostapelPositionenItem"/>.</returns>
		public static DispostapelPositionenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Whether a missing row throws depends on the adapter's Fetch; the remarks above state
			// that it throws.
			return adapter.Fetch<DispostapelPositionenItem>(parameters);
		}
		
		/// <summary>
		/// Deletes a <see cref="DispostapelPositionenItem"/> with the given <paramref name="ID"/>
		/// and  <paramref name="Mandant"/>.
		/// </summary>
		/// <remarks>
		/// This method doesn't throw exceptions if the given entity cannot be found in the database.
		/// </remarks>
		/// <param name="adapter">The adapter object to use for retrieval.</param>
		/// <param name="iD">The ID of the <see cref="DispostapelPositionenItem"/> to delete.</param>

		/// <param name="mandant">The Mandant of the <see cref="DispostapelPositionenItem"/> to delete.</param>
		/// <returns><c>true</c> if the entity could be deleted; otherwise <c>false</c>.</returns>
		public static bool Delete(IEntityAdapter adapter, int iD, short mandant)
		{
			// Only the key fields are set on this throwaway item. Delete needs nothing but the
			// key, so no read is done first.
			DispostapelPositionenItem item = new DispostapelPositionenItem(iD, mandant);
			// TryDelete reports the outcome rather than throwing, so a row that does not exist
			// gives false instead of an exception.
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion (creating/deleting/fetching)
		#region Hooks

		/// <summary>
		/// Updates the constrained data.
		/// </summary>
		/// <param name="childEntity">The child entity item that is currently being updated.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion (hooks)
	}
}
#pragma warning restore 1591
