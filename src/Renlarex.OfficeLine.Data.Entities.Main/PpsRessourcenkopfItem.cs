using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents the entity <see cref="PpsRessourcenkopf"/> and all of its columns.
	/// </summary>
	[Serializable()]
	public class PpsRessourcenkopfItem : EntityItem
	{
		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsRessourcenkopfItem"/> class.
		/// </summary>
		public PpsRessourcenkopfItem()
			 : base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsRessourcenkopfItem"/> class.
		/// </summary>
		/// <param name="artikelnummer">The primary key value.</param>
		/// <param name="auspraegungID">The primary key value.</param>
		/// <param name="variante">The primary key value.</param>
		/// <param name="mandant">The primary key value.</param>
		public PpsRessourcenkopfItem(System.String artikelnummer, int auspraegungID, System.String variante, System.Int16 mandant)
		{
			// All four values form the key, so two headers with the same article but a different
			// AuspraegungID or Variante are separate rows.
			this.Artikelnummer = artikelnummer;
			this.AuspraegungID = auspraegungID;
			this.Variante = variante;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsRessourcenkopfItem"/> class.
		/// </summary>
		/// <remarks>Primarily used by <see cref="PpsRessourcenkopfItem.Clone()"/> to perform a deep copy.</remarks>
		public PpsRessourcenkopfItem(PpsRessourcenkopfItem source)
		{
			// Copies all fields including the four key parts, so the copy keeps the source's key.
			Clone(source);
		}

		#endregion

		#region Public Properties

		#region Artikelnummer

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenkopf"/> value, indicating the `Artikelnummer`.
		/// </summary>
		public System.String Artikelnummer
		{
			// Key part, read as a non-nullable string.
			get { return (System.String)GetString(ArtikelnummerFieldID); }
			set { this[ArtikelnummerFieldID] = value; }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `Artikelnummer`.
		/// </summary>
		public const string ArtikelnummerFieldID = "Artikelnummer";

		#endregion

		#region Variante

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenkopf"/> value, indicating the `Variante`.
		/// </summary>
		public System.String Variante
		{
			// Key part. It is a string, while VariantenID below is a separate nullable integer
			// column.
			get { return (System.String)GetString(VarianteFieldID); }
			set { this[VarianteFieldID] = value; }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `Variante`.
		/// </summary>
		public const string VarianteFieldID = "Variante";

		#endregion

		#region Mandant

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenkopf"/> value, indicating the `Mandant`.
		/// </summary>
		public System.Int16 Mandant
		{
			get { return (System.Int16)GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `Mandant`.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		#endregion

		#region Bezeichnung1

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenkopf"/> value, indicating the `Bezeichnung1`.
		/// </summary>
		public System.String Bezeichnung1
		{
			get { return (System.String)GetNullableString(Bezeichnung1FieldID); }
			set { this[Bezeichnung1FieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsRessourcenkopf"/> value, indicating the `Bezeichnung1`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.String Bezeichnung1Value
		{
			get { return (System.String)GetString(Bezeichnung1FieldID); }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `Bezeichnung1`.
		/// </summary>
		public const string Bezeichnung1FieldID = "Bezeichnung1";

		#endregion

		#region Bezeichnung2

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenkopf"/> value, indicating the `Bezeichnung2`.
		/// </summary>
		public System.String Bezeichnung2
		{
			get { return (System.String)GetNullableString(Bezeichnung2FieldID); }
			set { this[Bezeichnung2FieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsRessourcenkopf"/> value, indicating the `Bezeichnung2`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.String Bezeichnung2Value
		{
			get { return (System.String)GetString(Bezeichnung2FieldID); }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `Bezeichnung2`.
		/// </summary>
		public const string Bezeichnung2FieldID = "Bezeichnung2";

		#endregion

		#region Matchcode

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenkopf"/> value, indicating the `Matchcode`.
		/// </summary>
		public System.String Matchcode
		{
			get { return (System.String)GetNullableString(MatchcodeFieldID); }
			set { this[MatchcodeFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsRessourcenkopf"/> value, indicating the `Matchcode`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.String MatchcodeValue
		{
			get { return (System.String)GetString(MatchcodeFieldID); }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `Matchcode`.
		/// </summary>
		public const string MatchcodeFieldID = "Matchcode";

		#endregion

		#region Memo

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenkopf"/> value, indicating the `Memo`.
		/// </summary>
		public System.String Memo
		{
			get { return (System.String)GetNullableString(MemoFieldID); }
			set { this[MemoFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsRessourcenkopf"/> value, indicating the `Memo`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.String MemoValue
		{
			get { return (System.String)GetString(MemoFieldID); }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `Memo`.
		/// </summary>
		public const string MemoFieldID = "Memo";

		#endregion

		#region Zeichnungsnummer

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenkopf"/> value, indicating the `Zeichnungsnummer`.
		/// </summary>
		public System.String Zeichnungsnummer
		{
			get { return (System.String)GetNullableString(ZeichnungsnummerFieldID); }
			set { this[ZeichnungsnummerFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsRessourcenkopf"/> value, indicating the `Zeichnungsnummer`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.String ZeichnungsnummerValue
		{
			get { return (System.String)GetString(ZeichnungsnummerFieldID); }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `Zeichnungsnummer`.
		/// </summary>
		public const string ZeichnungsnummerFieldID = "Zeichnungsnummer";

		#endregion

		#region VonMenge

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenkopf"/> value, indicating the `VonMenge`.
		/// </summary>
		public Nullable<System.Decimal> VonMenge
		{
			// Lower bound of a quantity range. May be null; the class does not check it against
			// BisMenge.
			get { return (Nullable<System.Decimal>)GetNullableDecimal(VonMengeFieldID); }
			set { this[VonMengeFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsRessourcenkopf"/> value, indicating the `VonMenge`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.Decimal VonMengeValue
		{
			get { return (System.Decimal)GetDecimal(VonMengeFieldID); }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `VonMenge`.
		/// </summary>
		public const string VonMengeFieldID = "VonMenge";

		#endregion

		#region BisMenge

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenkopf"/> value, indicating the `BisMenge`.
		/// </summary>
		public Nullable<System.Decimal> BisMenge
		{
			// Upper bound of the quantity range. May be null and is not validated against VonMenge
			// here.
			get { return (Nullable<System.Decimal>)GetNullableDecimal(BisMengeFieldID); }
			set { this[BisMengeFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsRessourcenkopf"/> value, indicating the `BisMenge`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.Decimal BisMengeValue
		{
			get { return (System.Decimal)GetDecimal(BisMengeFieldID); }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `BisMenge`.
		/// </summary>
		public const string BisMengeFieldID = "BisMenge";

		#endregion

		#region VonDatum

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenkopf"/> value, indicating the `VonDatum`.
		/// </summary>
		public Nullable<System.DateTime> VonDatum
		{
			// Start of a date range. May be null; no ordering against BisDatum is checked here.
			get { return (Nullable<System.DateTime>)GetNullableDateTime(VonDatumFieldID); }
			set { this[VonDatumFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsRessourcenkopf"/> value, indicating the `VonDatum`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.DateTime VonDatumValue
		{
			get { return (System.DateTime)GetDateTime(VonDatumFieldID); }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `VonDatum`.
		/// </summary>
		public const string VonDatumFieldID = "VonDatum";

		#endregion

		#region BisDatum

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenkopf"/> value, indicating the `BisDatum`.
		/// </summary>
		public Nullable<System.DateTime> BisDatum
		{
			get { return (Nullable<System.DateTime>)GetNullableDateTime(BisDatumFieldID); }
			set { this[BisDatumFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsRessourcenkopf"/> value, indicating the `BisDatum`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.DateTime BisDatumValue
		{
			get { return (System.DateTime)GetDateTime(BisDatumFieldID); }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `BisDatum`.
		/// </summary>
		public const string BisDatumFieldID = "BisDatum";

		#endregion

		#region IstOffen

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenkopf"/> value, indicating the `IstOffen`.
		/// </summary>
		public bool IstOffen
		{
			// Any non-zero stored value reads as true.
			get { return System.Convert.ToBoolean(GetInt16(IstOffenFieldID)); }
			// Stored as Int16: -1 for true, 0 for false.
			set { if (value) { this[IstOffenFieldID] = (System.Int16)(-1); } else { this[IstOffenFieldID] = (System.Int16)0; } }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `IstOffen`.
		/// </summary>
		public const string IstOffenFieldID = "IstOffen";

		#endregion

		#region Klassenummer

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenkopf"/> value, indicating the `Klassenummer`.
		/// </summary>
		public System.String Klassenummer
		{
			get { return (System.String)GetNullableString(KlassenummerFieldID); }
			set { this[KlassenummerFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsRessourcenkopf"/> value, indicating the `Klassenummer`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.String KlassenummerValue
		{
			get { return (System.String)GetString(KlassenummerFieldID); }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `Klassenummer`.
		/// </summary>
		public const string KlassenummerFieldID = "Klassenummer";

		#endregion

		#region IstFremdfertigung

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenkopf"/> value, indicating the `IstFremdfertigung`.
		/// </summary>
		public bool IstFremdfertigung
		{
			// Any non-zero stored value reads as true.
			get { return System.Convert.ToBoolean(GetInt16(IstFremdfertigungFieldID)); }
			// Stored as Int16: -1 for true, 0 for false, like the other flags of these entities.
			set { if (value) { this[IstFremdfertigungFieldID] = (System.Int16)(-1); } else { this[IstFremdfertigungFieldID] = (System.Int16)0; } }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `IstFremdfertigung`.
		/// </summary>
		public const string IstFremdfertigungFieldID = "IstFremdfertigung";

		#endregion

		#region KundenKto

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenkopf"/> value, indicating the `KundenKto`.
		/// </summary>
		public System.String KundenKto
		{
			get { return (System.String)GetNullableString(KundenKtoFieldID); }
			set { this[KundenKtoFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsRessourcenkopf"/> value, indicating the `KundenKto`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.String KundenKtoValue
		{
			get { return (System.String)GetString(KundenKtoFieldID); }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `KundenKto`.
		/// </summary>
		public const string KundenKtoFieldID = "KundenKto";

		#endregion

		#region VariantenID

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenkopf"/> value, indicating the `VariantenID`.
		/// </summary>
		public Nullable<System.Int32> VariantenID
		{
			get { return (Nullable<System.Int32>)GetNullableInt32(VariantenIDFieldID); }
			set { this[VariantenIDFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsRessourcenkopf"/> value, indicating the `VariantenID`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.Int32 VariantenIDValue
		{
			get { return (System.Int32)GetInt32(VariantenIDFieldID); }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `VariantenID`.
		/// </summary>
		public const string VariantenIDFieldID = "VariantenID";

		#endregion

		#region IstDefault

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenkopf"/> value, indicating the `IstDefault`.
		/// </summary>
		public Nullable<System.Int16> IstDefault
		{
			// Despite its name this is a nullable Int16, not a bool; it has no -1/0 mapping and
			// null is kept distinct.
			get { return (Nullable<System.Int16>)GetNullableInt16(IstDefaultFieldID); }
			set { this[IstDefaultFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsRessourcenkopf"/> value, indicating the `IstDefault`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.Int16 IstDefaultValue
		{
			get { return (System.Int16)GetInt16(IstDefaultFieldID); }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `IstDefault`.
		/// </summary>
		public const string IstDefaultFieldID = "IstDefault";

		#endregion

		#region Preisfindung

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenkopf"/> value, indicating the `Preisfindung`.
		/// </summary>
		public System.String Preisfindung
		{
			get { return (System.String)GetNullableString(PreisfindungFieldID); }
			set { this[PreisfindungFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsRessourcenkopf"/> value, indicating the `Preisfindung`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.String PreisfindungValue
		{
			get { return (System.String)GetString(PreisfindungFieldID); }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `Preisfindung`.
		/// </summary>
		public const string PreisfindungFieldID = "Preisfindung";

		#endregion

		#region Variantengruppe

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenkopf"/> value, indicating the `Variantengruppe`.
		/// </summary>
		public System.String Variantengruppe
		{
			get { return (System.String)GetNullableString(VariantengruppeFieldID); }
			set { this[VariantengruppeFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsRessourcenkopf"/> value, indicating the `Variantengruppe`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.String VariantengruppeValue
		{
			get { return (System.String)GetString(VariantengruppeFieldID); }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `Variantengruppe`.
		/// </summary>
		public const string VariantengruppeFieldID = "Variantengruppe";

		#endregion

		#region Menge

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenkopf"/> value, indicating the `Menge`.
		/// </summary>
		public Nullable<System.Decimal> Menge
		{
			get { return (Nullable<System.Decimal>)GetNullableDecimal(MengeFieldID); }
			set { this[MengeFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsRessourcenkopf"/> value, indicating the `Menge`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.Decimal MengeValue
		{
			get { return (System.Decimal)GetDecimal(MengeFieldID); }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `Menge`.
		/// </summary>
		public const string MengeFieldID = "Menge";

		#endregion

		#region VKPreis

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenkopf"/> value, indicating the `VKPreis`.
		/// </summary>
		public Nullable<System.Decimal> VKPreis
		{
			get { return (Nullable<System.Decimal>)GetNullableDecimal(VKPreisFieldID); }
			set { this[VKPreisFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsRessourcenkopf"/> value, indicating the `VKPreis`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.Decimal VKPreisValue
		{
			get { return (System.Decimal)GetDecimal(VKPreisFieldID); }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `VKPreis`.
		/// </summary>
		public const string VKPreisFieldID = "VKPreis";

		#endregion

		#region Fertigdatum

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenkopf"/> value, indicating the `Fertigdatum`.
		/// </summary>
		public Nullable<System.DateTime> Fertigdatum
		{
			get { return (Nullable<System.DateTime>)GetNullableDateTime(FertigdatumFieldID); }
			set { this[FertigdatumFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsRessourcenkopf"/> value, indicating the `Fertigdatum`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.DateTime FertigdatumValue
		{
			get { return (System.DateTime)GetDateTime(FertigdatumFieldID); }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `Fertigdatum`.
		/// </summary>
		public const string FertigdatumFieldID = "Fertigdatum";

		#endregion

		#region LieferBelID

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenkopf"/> value, indicating the `LieferBelID`.
		/// </summary>
		public Nullable<System.Int32> LieferBelID
		{
			get { return (Nullable<System.Int32>)GetNullableInt32(LieferBelIDFieldID); }
			set { this[LieferBelIDFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsRessourcenkopf"/> value, indicating the `LieferBelID`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.Int32 LieferBelIDValue
		{
			get { return (System.Int32)GetInt32(LieferBelIDFieldID); }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `LieferBelID`.
		/// </summary>
		public const string LieferBelIDFieldID = "LieferBelID";

		#endregion

		#region Status

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenkopf"/> value, indicating the `Status`.
		/// </summary>
		public System.String Status
		{
			get { return (System.String)GetNullableString(StatusFieldID); }
			set { this[StatusFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsRessourcenkopf"/> value, indicating the `Status`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.String StatusValue
		{
			get { return (System.String)GetString(StatusFieldID); }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `Status`.
		/// </summary>
		public const string StatusFieldID = "Status";

		#endregion

		#region StatIndex

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenkopf"/> value, indicating the `StatIndex`.
		/// </summary>
		public Nullable<System.Int16> StatIndex
		{
			get { return (Nullable<System.Int16>)GetNullableInt16(StatIndexFieldID); }
			set { this[StatIndexFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsRessourcenkopf"/> value, indicating the `StatIndex`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.Int16 StatIndexValue
		{
			get { return (System.Int16)GetInt16(StatIndexFieldID); }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `StatIndex`.
		/// </summary>
		public const string StatIndexFieldID = "StatIndex";

		#endregion

		#region AuspraegungID

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenkopf"/> value, indicating the `AuspraegungID`.
		/// </summary>
		public System.Int32 AuspraegungID
		{
			// Key part, Int32. It is non-nullable because every key column must have a value.
			get { return (System.Int32)GetInt32(AuspraegungIDFieldID); }
			set { this[AuspraegungIDFieldID] = value; }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `AuspraegungID`.
		/// </summary>
		public const string AuspraegungIDFieldID = "AuspraegungID";

		#endregion

		#region DimText

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenkopf"/> value, indicating the `DimText`.
		/// </summary>
		public System.String DimText
		{
			get { return (System.String)GetNullableString(DimTextFieldID); }
			set { this[DimTextFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsRessourcenkopf"/> value, indicating the `DimText`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.String DimTextValue
		{
			get { return (System.String)GetString(DimTextFieldID); }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `DimText`.
		/// </summary>
		public const string DimTextFieldID = "DimText";

		#endregion

		#region Produktionszeit

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenkopf"/> value, indicating the `Produktionszeit`.
		/// </summary>
		public Nullable<System.Int16> Produktionszeit
		{
			// Nullable Int16; UmrechnungsfaktorPZ is a separate column that this class does not
			// apply to it.
			get { return (Nullable<System.Int16>)GetNullableInt16(ProduktionszeitFieldID); }
			set { this[ProduktionszeitFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsRessourcenkopf"/> value, indicating the `Produktionszeit`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.Int16 ProduktionszeitValue
		{
			get { return (System.Int16)GetInt16(ProduktionszeitFieldID); }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `Produktionszeit`.
		/// </summary>
		public const string ProduktionszeitFieldID = "Produktionszeit";

		#endregion

		#region UmrechnungsfaktorPZ

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenkopf"/> value, indicating the `UmrechnungsfaktorPZ`.
		/// </summary>
		public Nullable<System.Decimal> UmrechnungsfaktorPZ
		{
			get { return (Nullable<System.Decimal>)GetNullableDecimal(UmrechnungsfaktorPZFieldID); }
			set { this[UmrechnungsfaktorPZFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsRessourcenkopf"/> value, indicating the `UmrechnungsfaktorPZ`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.Decimal UmrechnungsfaktorPZValue
		{
			get { return (System.Decimal)GetDecimal(UmrechnungsfaktorPZFieldID); }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `UmrechnungsfaktorPZ`.
		/// </summary>
		public const string UmrechnungsfaktorPZFieldID = "UmrechnungsfaktorPZ";

		#endregion

		#region Sprache

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenkopf"/> value, indicating the `Sprache`.
		/// </summary>
		public System.String Sprache
		{
			get { return (System.String)GetNullableString(SpracheFieldID); }
			set { this[SpracheFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsRessourcenkopf"/> value, indicating the `Sprache`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.String SpracheValue
		{
			get { return (System.String)GetString(SpracheFieldID); }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `Sprache`.
		/// </summary>
		public const string SpracheFieldID = "Sprache";

		#endregion

		#region Timestamp

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenkopf"/> value, indicating the `Timestamp`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.Byte[] Timestamp
		{
			get { return (System.Byte[])GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `Timestamp`.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion
		#endregion

		#region Meta Data

		/// <summary>
		/// Gets the type of the underlying <see cref="IEntity"/> class.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(PpsRessourcenkopfItem); }
		}

		#endregion

		#region Entity Methods

		/// <summary>
		/// Creates a new instance of the <see cref="PpsRessourcenkopfItem"/> class and populates it with the specified values.
		/// </summary>
		/// <param name="adapter">An instance of the current database adapter.</param>
		/// <param name="artikelnummer">The row's primary key.</param>
		/// <param name="auspraegungID">The row's primary key.</param>
		/// <param name="variante">The row's primary key.</param>
		/// <param name="mandant">The row's primary key.</param>
		/// <returns>If successful, an <see cref="PpsRessourcenkopfItem"/> object; otherwise a null reference (<c>Nothing</c> in Visual Basic.NET).</returns>
		public static PpsRessourcenkopfItem Create(IEntityAdapter adapter, string artikelnummer, int auspraegungID, string variante, System.Int16 mandant)
		{
			// Builds the item in memory with its four-part key and adapter; nothing is saved here.
			return new PpsRessourcenkopfItem(artikelnummer, auspraegungID, variante, mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Queries the database for a row of the <see cref="PpsRessourcenkopf"/> entity with the specified primary key.
		/// </summary>
		/// <param name="adapter">An instance of the current database adapter.</param>
		/// <param name="artikelnummer">The row's primary key.</param>
		/// <param name="auspraegungID">The row's primary key.</param>
		/// <param name="variante">The row's primary key.</param>
		/// <param name="mandant">The row's primary key.</param>
		/// <returns>If successful and the item is found, a populated <see cref="PpsRessourcenkopfItem"/> object; otherwise a null reference (<c>Nothing</c> in Visual Basic.NET).</returns>
		public static PpsRessourcenkopfItem Fetch(IEntityAdapter adapter, string artikelnummer, int auspraegungID, string variante, System.Int16 mandant)
		{
			// Same as the six-argument overload with uncommittedSnapshot false.
			return Fetch(adapter, artikelnummer, auspraegungID, variante, mandant, false);
		}

		/// <summary>
		/// Queries the database for a row of the <see cref="PpsRessourcenkopf"/> entity with the specified primary key.
		/// </summary>
		/// <param name="adapter">An instance of the current database adapter.</param>
		/// <param name="artikelnummer">The row's primary key.</param>
		/// <param name="auspraegungID">The row's primary key.</param>
		/// <param name="variante">The row's primary key.</param>
		/// <param name="mandant">The row's primary key.</param>
		/// <param name="uncommittedSnapshot">if set to <c>true</c> the underlying isolation level attribute of the SQL query is set to <c>Snapshot</c> (this parameter is not supported by all database engines).</param>
		/// <returns>If successful and the item is found, a populated <see cref="PpsRessourcenkopfItem"/> object; otherwise a null reference (<c>Nothing</c> in Visual Basic.NET).</returns>
		public static PpsRessourcenkopfItem Fetch(IEntityAdapter adapter, System.String artikelnummer, System.Int32 auspraegungID, System.String variante, System.Int16 mandant, bool uncommittedSnapshot)
		{
			// All four key columns go into the where clause. A null artikelnummer or variante is
			// passed through as given.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ArtikelnummerFieldID, artikelnummer);
			parameters.AddClauseParameter(AuspraegungIDFieldID, auspraegungID);
			parameters.AddClauseParameter(VarianteFieldID, variante);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Runs a query against the database and returns an <see cref="PpsRessourcenkopfItem"/> class, with the specified where clause.
		/// </summary>
		/// <param name="adapter">An instance of the current database adapter.</param>
		/// <param name="parameters">A collection of parameters which contains predicates for filtering the data.</param>
		/// <returns>If successful and the item is found, a populated <see cref="PpsRessourcenkopfItem"/> object; otherwise a null reference (<c>Nothing</c> in Visual Basic.NET).</returns>
		public static PpsRessourcenkopfItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Returns what the adapter yields; per the contract above this is null when no row
			// matches.
			return adapter.Fetch<PpsRessourcenkopfItem>(parameters);
		}

		/// <summary>
		/// Deletes the database row with the specified primary key.
		/// </summary>
		/// <param name="adapter">An instance of the current database adapter.</param>
		/// <param name="artikelnummer">The row's primary key.</param>
		/// <param name="auspraegungID">The row's primary key.</param>
		/// <param name="variante">The row's primary key.</param>
		/// <param name="mandant">The row's primary key.</param>
		/// <returns>
		///   <c>true</c> if the delete operation was successful; otherwise <c>false</c>.
		/// </returns>
		public static bool Delete(IEntityAdapter adapter, string artikelnummer, int auspraegungID, string variante, System.Int16 mandant)
		{
			// Only the four key fields are set; they identify the row for TryDelete.
			PpsRessourcenkopfItem item = new PpsRessourcenkopfItem(artikelnummer, auspraegungID, variante, mandant);
			var status = adapter.TryDelete(item);
			// A failed delete is reported as false from the returned status.
			return status.IsSucceeded;
		}

		/// <summary>
		/// This method is called whenever a child entity has been saved, such as the creation of a foreign key relationship,
		/// which enables parent entities to record necessary information regarding the child without forcing a complete reload of the entity.
		/// </summary>
		/// <param name="childEntity">The child entity.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// No dependencies
		}
		#endregion
	}
}
