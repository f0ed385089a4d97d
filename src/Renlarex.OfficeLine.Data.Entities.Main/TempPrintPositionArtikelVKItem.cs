namespace Renlarex.OfficeLine.Data.Entities.Main {
	using System;
	using System.ComponentModel;
	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data;

	/// <summary>
	/// Represents an entity item of type TempPrintPositionArtikelVKItem.
	/// </summary>
	/// <remarks>
	/// TempPrintPositionArtikelVKItem are used to handle single
	/// entity items returned by the TempPrintPositionArtikelVKSet.
	/// </remarks>
	[Serializable()]
	public class TempPrintPositionArtikelVKItem : EntityItem
	{
		#region Constructors

		///	<summary>
		/// Initializes a new instance of the TempPrintPositionArtikelVKItem class without assigning it to an adapter.
		///	</summary>
		public TempPrintPositionArtikelVKItem()
		{
		}

		///	<summary>
		/// Initializes a new instance of the TempPrintPositionArtikelVKItem class with the specified attributes.
		///	</summary>
		public TempPrintPositionArtikelVKItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// The four values set here are the ones Fetch, Delete and FindItem match on, so they
			// must be set together for a record to be found again.
			ConnID = connID;
			ID = iD;
			InfodruckId = infodruckId;
			InfodruckDatum = infodruckDatum;
		}

		/// <summary>
		/// Initializes a new instance of the TempPrintPositionArtikelVKItem class copied from the provided entity.
		///	</summary>
		public TempPrintPositionArtikelVKItem(TempPrintPositionArtikelVKItem source)
		{
			// Clone comes from the base class; this constructor adds nothing beyond it, so what is
			// copied, and whether the adapter comes along, is decided there.
			Clone(source);
		}

		#endregion

		#region Fields

		/// <summary>
		/// Defines the field name for the ConnID property.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";

		/// <summary>
		/// Defines the field name for the ID property.
		/// </summary>
		public const string IDFieldID = "ID";

		/// <summary>
		/// Defines the field name for the InfodruckId property.
		/// </summary>
		public const string InfodruckIdFieldID = "InfodruckId";

		/// <summary>
		/// Defines the field name for the InfodruckDatum property.
		/// </summary>
		public const string InfodruckDatumFieldID = "InfodruckDatum";

		/// <summary>
		/// Defines the field name for the BelPosID property.
		/// </summary>
		public const string BelPosIDFieldID = "BelPosID";

		/// <summary>
		/// Defines the field name for the VorPosID property.
		/// </summary>
		public const string VorPosIDFieldID = "VorPosID";

		/// <summary>
		/// Defines the field name for the Position property.
		/// </summary>
		public const string PositionFieldID = "Position";

		/// <summary>
		/// Defines the field name for the Artikelnummer property.
		/// </summary>
		public const string ArtikelnummerFieldID = "Artikelnummer";

		/// <summary>
		/// Defines the field name for the AuspraegungID property.
		/// </summary>
		public const string AuspraegungIDFieldID = "AuspraegungID";

		/// <summary>
		/// Defines the field name for the Bezeichnung1 property.
		/// </summary>
		public const string Bezeichnung1FieldID = "Bezeichnung1";

		/// <summary>
		/// Defines the field name for the Bezeichnung2 property.
		/// </summary>
		public const string Bezeichnung2FieldID = "Bezeichnung2";

		/// <summary>
		/// Defines the field name for the Lieferwoche property.
		/// </summary>
		public const string LieferwocheFieldID = "Lieferwoche";

		/// <summary>
		/// Defines the field name for the Menge property.
		/// </summary>
		public const string MengeFieldID = "Menge";

		/// <summary>
		/// Defines the field name for the Mengeneinheit property.
		/// </summary>
		public const string MengeneinheitFieldID = "Mengeneinheit";

		/// <summary>
		/// Defines the field name for the Einzelpreis property.
		/// </summary>
		public const string EinzelpreisFieldID = "Einzelpreis";

		/// <summary>
		/// Defines the field name for the Gesamtpreis property.
		/// </summary>
		public const string GesamtpreisFieldID = "Gesamtpreis";

		/// <summary>
		/// Defines the field name for the Steuercode property.
		/// </summary>
		public const string SteuercodeFieldID = "Steuercode";

		/// <summary>
		/// Defines the field name for the Rabatt property.
		/// </summary>
		public const string RabattFieldID = "Rabatt";

		/// <summary>
		/// Defines the field name for the Rabattbetrag property.
		/// </summary>
		public const string RabattbetragFieldID = "Rabattbetrag";

		/// <summary>
		/// Defines the field name for the Langtext property.
		/// </summary>
		public const string LangtextFieldID = "Langtext";

		/// <summary>
		/// Defines the field name for the LangtextRTF property.
		/// </summary>
		public const string LangtextRTFFieldID = "LangtextRTF";

		/// <summary>
		/// Defines the field name for the LangtextIstRichtext property.
		/// </summary>
		public const string LangtextIstRichtextFieldID = "LangtextIstRichtext";

		/// <summary>
		/// Defines the field name for the ZubehoerTextPos property.
		/// </summary>
		public const string ZubehoerTextPosFieldID = "ZubehoerTextPos";

		/// <summary>
		/// Defines the field name for the ZubehoerTextPosRTF property.
		/// </summary>
		public const string ZubehoerTextPosRTFFieldID = "ZubehoerTextPosRTF";

		/// <summary>
		/// Defines the field name for the ZubehoertextIstRichtext property.
		/// </summary>
		public const string ZubehoertextIstRichtextFieldID = "ZubehoertextIstRichtext";

		/// <summary>
		/// Defines the field name for the Dimensionstext property.
		/// </summary>
		public const string DimensionstextFieldID = "Dimensionstext";

		/// <summary>
		/// Defines the field name for the DimensionstextRTF property.
		/// </summary>
		public const string DimensionstextRTFFieldID = "DimensionstextRTF";

		/// <summary>
		/// Defines the field name for the DimensionstextIstRichtext property.
		/// </summary>
		public const string DimensionstextIstRichtextFieldID = "DimensionstextIstRichtext";

		/// <summary>
		/// Defines the field name for the Mengenberechnung property.
		/// </summary>
		public const string MengenberechnungFieldID = "Mengenberechnung";

		/// <summary>
		/// Defines the field name for the Mengeneinheiten property.
		/// </summary>
		public const string MengeneinheitenFieldID = "Mengeneinheiten";

		/// <summary>
		/// Defines the field name for the Preiseinheit property.
		/// </summary>
		public const string PreiseinheitFieldID = "Preiseinheit";

		/// <summary>
		/// Defines the field name for the Lagerort property.
		/// </summary>
		public const string LagerortFieldID = "Lagerort";

		/// <summary>
		/// Defines the field name for the PreiseinheitText property.
		/// </summary>
		public const string PreiseinheitTextFieldID = "PreiseinheitText";

		/// <summary>
		/// Defines the field name for the RabattText property.
		/// </summary>
		public const string RabattTextFieldID = "RabattText";

		/// <summary>
		/// Defines the field name for the ProzentText property.
		/// </summary>
		public const string ProzentTextFieldID = "ProzentText";

		/// <summary>
		/// Defines the field name for the BestelldatenText property.
		/// </summary>
		public const string BestelldatenTextFieldID = "BestelldatenText";

		/// <summary>
		/// Defines the field name for the Bestellnummer property.
		/// </summary>
		public const string BestellnummerFieldID = "Bestellnummer";

		/// <summary>
		/// Defines the field name for the Referenzbezeichnung1 property.
		/// </summary>
		public const string Referenzbezeichnung1FieldID = "Referenzbezeichnung1";

		/// <summary>
		/// Defines the field name for the Referenzbezeichnung2 property.
		/// </summary>
		public const string Referenzbezeichnung2FieldID = "Referenzbezeichnung2";

		/// <summary>
		/// Defines the field name for the EinzelpreisEuro property.
		/// </summary>
		public const string EinzelpreisEuroFieldID = "EinzelpreisEuro";

		/// <summary>
		/// Defines the field name for the GesamtpreisEuro property.
		/// </summary>
		public const string GesamtpreisEuroFieldID = "GesamtpreisEuro";

		/// <summary>
		/// Defines the field name for the RabattbetragEuro property.
		/// </summary>
		public const string RabattbetragEuroFieldID = "RabattbetragEuro";

		/// <summary>
		/// Defines the field name for the WkzEuro property.
		/// </summary>
		public const string WkzEuroFieldID = "WkzEuro";

		/// <summary>
		/// Defines the field name for the Termin property.
		/// </summary>
		public const string TerminFieldID = "Termin";

		/// <summary>
		/// Defines the field name for the Restmenge property.
		/// </summary>
		public const string RestmengeFieldID = "Restmenge";

		/// <summary>
		/// Defines the field name for the RestmengenText property.
		/// </summary>
		public const string RestmengenTextFieldID = "RestmengenText";

		/// <summary>
		/// Defines the field name for the GrundMenge property.
		/// </summary>
		public const string GrundMengeFieldID = "GrundMenge";

		/// <summary>
		/// Defines the field name for the GrundEinheit property.
		/// </summary>
		public const string GrundEinheitFieldID = "GrundEinheit";

		/// <summary>
		/// Defines the field name for the GrundPreis property.
		/// </summary>
		public const string GrundPreisFieldID = "GrundPreis";

		/// <summary>
		/// Defines the field name for the GrundpreisText property.
		/// </summary>
		public const string GrundpreisTextFieldID = "GrundpreisText";

		/// <summary>
		/// Defines the field name for the AnzahlAuspraegungen property.
		/// </summary>
		public const string AnzahlAuspraegungenFieldID = "AnzahlAuspraegungen";

		/// <summary>
		/// Defines the field name for the Merkmal1 property.
		/// </summary>
		public const string Merkmal1FieldID = "Merkmal1";

		/// <summary>
		/// Defines the field name for the Merkmal2 property.
		/// </summary>
		public const string Merkmal2FieldID = "Merkmal2";

		/// <summary>
		/// Defines the field name for the MengeNKS property.
		/// </summary>
		public const string MengeNKSFieldID = "MengeNKS";

		/// <summary>
		/// Defines the field name for the EinzelpreisNKS property.
		/// </summary>
		public const string EinzelpreisNKSFieldID = "EinzelpreisNKS";

		/// <summary>
		/// Defines the field name for the Mahnstufe property.
		/// </summary>
		public const string MahnstufeFieldID = "Mahnstufe";

		/// <summary>
		/// Defines the field name for the Gewicht property.
		/// </summary>
		public const string GewichtFieldID = "Gewicht";

		/// <summary>
		/// Defines the field name for the IstSkontierfaehigDruck property.
		/// </summary>
		public const string IstSkontierfaehigDruckFieldID = "IstSkontierfaehigDruck";

		/// <summary>
		/// Defines the field name for the Timestamp property.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Properties

		/// <summary>
		/// Gets or sets the value of the ConnID property.
		/// </summary>
		public int ConnID
		{
			get
			{
				// The four key values are plain value types; an unset or null field comes back
				// through GetInt32 instead of as null, so a caller cannot tell unset from a stored
				// value here.
				return GetInt32(ConnIDFieldID);
			}
			set
			{
				this[ConnIDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the value of the ID property.
		/// </summary>
		public short ID
		{
			get
			{
				return GetInt16(IDFieldID);
			}
			set
			{
				this[IDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the value of the InfodruckId property.
		/// </summary>
		public int InfodruckId
		{
			get
			{
				return GetInt32(InfodruckIdFieldID);
			}
			set
			{
				this[InfodruckIdFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the value of the InfodruckDatum property.
		/// </summary>
		public DateTime InfodruckDatum
		{
			get
			{
				// InfodruckDatum is part of the key, so a value that differs in any part of the
				// date or time from the stored one finds a different record or none.
				return GetDateTime(InfodruckDatumFieldID);
			}
			set
			{
				this[InfodruckDatumFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the value of the BelPosID property, or null if the value is null. 
		/// </summary>
		public int? BelPosID
		{
			get
			{
				// Nullable getters return null for a missing value; the matching BelPosIDValue
				// reads the same field through GetInt32 and so never returns null.
				return GetNullableInt32(BelPosIDFieldID);
			}
			set
			{
				this[BelPosIDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the BelPosID field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public int BelPosIDValue
		{
			// Use this only where a non-null integer is required; for an empty field it yields
			// whatever GetInt32 gives for null, not an error raised here.
			get
			{
				return GetInt32(BelPosIDFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the VorPosID property, or null if the value is null. 
		/// </summary>
		public int? VorPosID
		{
			get
			{
				return GetNullableInt32(VorPosIDFieldID);
			}
			set
			{
				this[VorPosIDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the VorPosID field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public int VorPosIDValue
		{
			get
			{
				return GetInt32(VorPosIDFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the Position property, or null if the value is null. 
		/// </summary>
		public string Position
		{
			get
			{
				return GetNullableString(PositionFieldID);
			}
			set
			{
				this[PositionFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the Position field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string PositionValue
		{
			get
			{
				return GetString(PositionFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the Artikelnummer property, or null if the value is null. 
		/// </summary>
		public string Artikelnummer
		{
			get
			{
				return GetNullableString(ArtikelnummerFieldID);
			}
			set
			{
				this[ArtikelnummerFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the Artikelnummer field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string ArtikelnummerValue
		{
			get
			{
				return GetString(ArtikelnummerFieldID);
			}
		}	
		/// <summary>
		/// Gets or sets the value of the AuspraegungID property, or null if the value is null. 
		/// </summary>
		public int? AuspraegungID
		{
			get
			{
				return GetNullableInt32(AuspraegungIDFieldID);
			}
			set
			{
				this[AuspraegungIDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the AuspraegungID field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public int AuspraegungIDValue
		{
			get
			{
				return GetInt32(AuspraegungIDFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the Bezeichnung1 property, or null if the value is null. 
		/// </summary>
		public string Bezeichnung1
		{
			get
			{
				return GetNullableString(Bezeichnung1FieldID);
			}
			set
			{
				this[Bezeichnung1FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the Bezeichnung1 field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string Bezeichnung1Value
		{
			get
			{
				return GetString(Bezeichnung1FieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the Bezeichnung2 property, or null if the value is null. 
		/// </summary>
		public string Bezeichnung2
		{
			get
			{
				return GetNullableString(Bezeichnung2FieldID);
			}
			set
			{
				this[Bezeichnung2FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the Bezeichnung2 field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string Bezeichnung2Value
		{
			get
			{
				return GetString(Bezeichnung2FieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the Lieferwoche property, or null if the value is null. 
		/// </summary>
		public string Lieferwoche
		{
			get
			{
				return GetNullableString(LieferwocheFieldID);
			}
			set
			{
				this[LieferwocheFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the Lieferwoche field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string LieferwocheValue
		{
			get
			{
				return GetString(LieferwocheFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the Menge property, or null if the value is null. 
		/// </summary>
		public decimal? Menge
		{
			get
			{
				// Menge, Einzelpreis, Gesamtpreis, Rabatt and Rabattbetrag are stored
				// independently; nothing in this record recalculates one from the others, so
				// whoever fills them must keep them consistent.
				return GetNullableDecimal(MengeFieldID);
			}
			set
			{
				this[MengeFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the Menge field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public decimal MengeValue
		{
			get
			{
				return GetDecimal(MengeFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the Mengeneinheit property, or null if the value is null. 
		/// </summary>
		public string Mengeneinheit
		{
			get
			{
				return GetNullableString(MengeneinheitFieldID);
			}
			set
			{
				this[MengeneinheitFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the Mengeneinheit field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string MengeneinheitValue
		{
			get
			{
				return GetString(MengeneinheitFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the Einzelpreis property, or null if the value is null. 
		/// </summary>
		public decimal? Einzelpreis
		{
			get
			{
				return GetNullableDecimal(EinzelpreisFieldID);
			}
			set
			{
				this[EinzelpreisFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the Einzelpreis field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public decimal EinzelpreisValue
		{
			get
			{
				return GetDecimal(EinzelpreisFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the Gesamtpreis property, or null if the value is null. 
		/// </summary>
		public decimal? Gesamtpreis
		{
			get
			{
				// Gesamtpreis is not derived from Menge and Einzelpreis in this class; setting one
				// leaves the other unchanged.
				return GetNullableDecimal(GesamtpreisFieldID);
			}
			set
			{
				this[GesamtpreisFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the Gesamtpreis field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public decimal GesamtpreisValue
		{
			get
			{
				return GetDecimal(GesamtpreisFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the Steuercode property, or null if the value is null. 
		/// </summary>
		public short? Steuercode
		{
			get
			{
				return GetNullableInt16(SteuercodeFieldID);
			}
			set
			{
				this[SteuercodeFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the Steuercode field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public short SteuercodeValue
		{
			get
			{
				return GetInt16(SteuercodeFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the Rabatt property, or null if the value is null. 
		/// </summary>
		public decimal? Rabatt
		{
			get
			{
				return GetNullableDecimal(RabattFieldID);
			}
			set
			{
				this[RabattFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the Rabatt field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public decimal RabattValue
		{
			get
			{
				return GetDecimal(RabattFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the Rabattbetrag property, or null if the value is null. 
		/// </summary>
		public decimal? Rabattbetrag
		{
			get
			{
				return GetNullableDecimal(RabattbetragFieldID);
			}
			set
			{
				this[RabattbetragFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the Rabattbetrag field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public decimal RabattbetragValue
		{
			get
			{
				return GetDecimal(RabattbetragFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the Langtext property, or null if the value is null. 
		/// </summary>
		public string Langtext
		{
			get
			{
				return GetNullableString(LangtextFieldID);
			}
			set
			{
				this[LangtextFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the Langtext field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string LangtextValue
		{
			get
			{
				return GetString(LangtextFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the LangtextRTF property, or null if the value is null. 
		/// </summary>
		public string LangtextRTF
		{
			get
			{
				return GetNullableString(LangtextRTFFieldID);
			}
			set
			{
				this[LangtextRTFFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the LangtextRTF field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string LangtextRTFValue
		{
			get
			{
				return GetString(LangtextRTFFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the LangtextIstRichtext property.
		/// </summary>
		public bool LangtextIstRichtext
		{
			get
			{
				// The flag is stored as a short; any nonzero value reads as true through
				// Convert.ToBoolean, and only 0 reads as false.
				return Convert.ToBoolean(GetInt16(LangtextIstRichtextFieldID));
			}
			set
			{
				// True is written as -1, not 1, so readers that compare against -1 see the same
				// value this setter stores; false is written as 0.
				if (value)
					this[LangtextIstRichtextFieldID] = (short)-1;
				else
					this[LangtextIstRichtextFieldID] = (short)0;
			}
		}

		/// <summary>
		/// Gets or sets the value of the ZubehoerTextPos property, or null if the value is null. 
		/// </summary>
		public string ZubehoerTextPos
		{
			get
			{
				return GetNullableString(ZubehoerTextPosFieldID);
			}
			set
			{
				this[ZubehoerTextPosFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the ZubehoerTextPos field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string ZubehoerTextPosValue
		{
			get
			{
				return GetString(ZubehoerTextPosFieldID);
			}
		}	
		/// <summary>
		/// Gets or sets the value of the ZubehoerTextPosRTF property, or null if the value is null. 
		/// </summary>
		public string ZubehoerTextPosRTF
		{
			get
			{
				return GetNullableString(ZubehoerTextPosRTFFieldID);
			}
			set
			{
				this[ZubehoerTextPosRTFFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the ZubehoerTextPosRTF field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string ZubehoerTextPosRTFValue
		{
			get
			{
				return GetString(ZubehoerTextPosRTFFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the ZubehoertextIstRichtext property.
		/// </summary>
		public bool ZubehoertextIstRichtext
		{
			get
			{
				// Same short-backed flag as LangtextIstRichtext: nonzero reads as true, and the
				// setter stores -1 or 0.
				return Convert.ToBoolean(GetInt16(ZubehoertextIstRichtextFieldID));
			}
			set
			{
				if (value)
					this[ZubehoertextIstRichtextFieldID] = (short)-1;
				else
					this[ZubehoertextIstRichtextFieldID] = (short)0;
			}
		}

		/// <summary>
		/// Gets or sets the value of the Dimensionstext property, or null if the value is null. 
		/// </summary>
		public string Dimensionstext
		{
			get
			{
				return GetNullableString(DimensionstextFieldID);
			}
			set
			{
				this[DimensionstextFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the Dimensionstext field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string DimensionstextValue
		{
			get
			{
				return GetString(DimensionstextFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the DimensionstextRTF property, or null if the value is null. 
		/// </summary>
		public string DimensionstextRTF
		{
			get
			{
				return GetNullableString(DimensionstextRTFFieldID);
			}
			set
			{
				this[DimensionstextRTFFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the DimensionstextRTF field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string DimensionstextRTFValue
		{
			get
			{
				return GetString(DimensionstextRTFFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the DimensionstextIstRichtext property.
		/// </summary>
		public bool DimensionstextIstRichtext
		{
			get
			{
				// Same short-backed flag: nonzero reads as true, and the setter stores -1 or 0.
				return Convert.ToBoolean(GetInt16(DimensionstextIstRichtextFieldID));
			}
			set
			{
				if (value)
					this[DimensionstextIstRichtextFieldID] = (short)-1;
				else
					this[DimensionstextIstRichtextFieldID] = (short)0;
			}
		}

		/// <summary>
		/// Gets or sets the value of the Mengenberechnung property, or null if the value is null. 
		/// </summary>
		public string Mengenberechnung
		{
			get
			{
				return GetNullableString(MengenberechnungFieldID);
			}
			set
			{
				this[MengenberechnungFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the Mengenberechnung field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string MengenberechnungValue
		{
			get
			{
				return GetString(MengenberechnungFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the Mengeneinheiten property, or null if the value is null. 
		/// </summary>
		public string Mengeneinheiten
		{
			get
			{
				return GetNullableString(MengeneinheitenFieldID);
			}
			set
			{
				this[MengeneinheitenFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the Mengeneinheiten field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string MengeneinheitenValue
		{
			get
			{
				return GetString(MengeneinheitenFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the Preiseinheit property, or null if the value is null. 
		/// </summary>
		public int? Preiseinheit
		{
			get
			{
				return GetNullableInt32(PreiseinheitFieldID);
			}
			set
			{
				this[PreiseinheitFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the Preiseinheit field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public int PreiseinheitValue
		{
			get
			{
				return GetInt32(PreiseinheitFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the Lagerort property, or null if the value is null. 
		/// </summary>
		public string Lagerort
		{
			get
			{
				return GetNullableString(LagerortFieldID);
			}
			set
			{
				this[LagerortFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the Lagerort field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string LagerortValue
		{
			get
			{
				return GetString(LagerortFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the PreiseinheitText property, or null if the value is null. 
		/// </summary>
		public string PreiseinheitText
		{
			get
			{
				return GetNullableString(PreiseinheitTextFieldID);
			}
			set
			{
				this[PreiseinheitTextFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the PreiseinheitText field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string PreiseinheitTextValue
		{
			get
			{
				return GetString(PreiseinheitTextFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the RabattText property, or null if the value is null. 
		/// </summary>
		public string RabattText
		{
			get
			{
				return GetNullableString(RabattTextFieldID);
			}
			set
			{
				this[RabattTextFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the RabattText field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string RabattTextValue
		{
			get
			{
				return GetString(RabattTextFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the ProzentText property, or null if the value is null. 
		/// </summary>
		public string ProzentText
		{
			get
			{
				return GetNullableString(ProzentTextFieldID);
			}
			set
			{
				this[ProzentTextFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the ProzentText field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string ProzentTextValue
		{
			get
			{
				return GetString(ProzentTextFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the BestelldatenText property, or null if the value is null. 
		/// </summary>
		public string BestelldatenText
		{
			get
			{
				return GetNullableString(BestelldatenTextFieldID);
			}
			set
			{
				this[BestelldatenTextFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the BestelldatenText field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string BestelldatenTextValue
		{
			get
			{
				return GetString(BestelldatenTextFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the Bestellnummer property, or null if the value is null. 
		/// </summary>
		public string Bestellnummer
		{
			get
			{
				return GetNullableString(BestellnummerFieldID);
			}
			set
			{
				this[BestellnummerFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the Bestellnummer field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string BestellnummerValue
		{
			get
			{
				return GetString(BestellnummerFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the Referenzbezeichnung1 property, or null if the value is null. 
		/// </summary>
		public string Referenzbezeichnung1
		{
			get
			{
				return GetNullableString(Referenzbezeichnung1FieldID);
			}
			set
			{
				this[Referenzbezeichnung1FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the Referenzbezeichnung1 field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string Referenzbezeichnung1Value
		{
			get
			{
				return GetString(Referenzbezeichnung1FieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the Referenzbezeichnung2 property, or null if the value is null. 
		/// </summary>
		public string Referenzbezeichnung2
		{
			get
			{
				return GetNullableString(Referenzbezeichnung2FieldID);
			}
			set
			{
				this[Referenzbezeichnung2FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the Referenzbezeichnung2 field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string Referenzbezeichnung2Value
		{
			get
			{
				return GetString(Referenzbezeichnung2FieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the EinzelpreisEuro property, or null if the value is null. 
		/// </summary>
		public decimal? EinzelpreisEuro
		{
			get
			{
				return GetNullableDecimal(EinzelpreisEuroFieldID);
			}
			set
			{
				this[EinzelpreisEuroFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the EinzelpreisEuro field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public decimal EinzelpreisEuroValue
		{
			get
			{
				return GetDecimal(EinzelpreisEuroFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the GesamtpreisEuro property, or null if the value is null. 
		/// </summary>
		public decimal? GesamtpreisEuro
		{
			get
			{
				return GetNullableDecimal(GesamtpreisEuroFieldID);
			}
			set
			{
				this[GesamtpreisEuroFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the GesamtpreisEuro field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public decimal GesamtpreisEuroValue
		{
			get
			{
				return GetDecimal(GesamtpreisEuroFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the RabattbetragEuro property, or null if the value is null. 
		/// </summary>
		public decimal? RabattbetragEuro
		{
			get
			{
				return GetNullableDecimal(RabattbetragEuroFieldID);
			}
			set
			{
				this[RabattbetragEuroFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the RabattbetragEuro field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public decimal RabattbetragEuroValue
		{
			get
			{
				return GetDecimal(RabattbetragEuroFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the WkzEuro property, or null if the value is null. 
		/// </summary>
		public string WkzEuro
		{
			get
			{
				return GetNullableString(WkzEuroFieldID);
			}
			set
			{
				this[WkzEuroFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the WkzEuro field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string WkzEuroValue
		{
			get
			{
				return GetString(WkzEuroFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the Termin property, or null if the value is null. 
		/// </summary>
		public string Termin
		{
			get
			{
				return GetNullableString(TerminFieldID);
			}
			set
			{
				this[TerminFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the Termin field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string TerminValue
		{
			get
			{
				return GetString(TerminFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the Restmenge property, or null if the value is null. 
		/// </summary>
		public decimal? Restmenge
		{
			get
			{
				return GetNullableDecimal(RestmengeFieldID);
			}
			set
			{
				this[RestmengeFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the Restmenge field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public decimal RestmengeValue
		{
			get
			{
				return GetDecimal(RestmengeFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the RestmengenText property, or null if the value is null. 
		/// </summary>
		public string RestmengenText
		{
			get
			{
				return GetNullableString(RestmengenTextFieldID);
			}
			set
			{
				this[RestmengenTextFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the RestmengenText field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string RestmengenTextValue
		{
			get
			{
				return GetString(RestmengenTextFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the GrundMenge property, or null if the value is null. 
		/// </summary>
		public short? GrundMenge
		{
			get
			{
				return GetNullableInt16(GrundMengeFieldID);
			}
			set
			{
				this[GrundMengeFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the GrundMenge field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public short GrundMengeValue
		{
			get
			{
				return GetInt16(GrundMengeFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the GrundEinheit property, or null if the value is null. 
		/// </summary>
		public string GrundEinheit
		{
			get
			{
				return GetNullableString(GrundEinheitFieldID);
			}
			set
			{
				this[GrundEinheitFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the GrundEinheit field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string GrundEinheitValue
		{
			get
			{
				return GetString(GrundEinheitFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the GrundPreis property, or null if the value is null. 
		/// </summary>
		public decimal? GrundPreis
		{
			get
			{
				return GetNullableDecimal(GrundPreisFieldID);
			}
			set
			{
				this[GrundPreisFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the GrundPreis field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public decimal GrundPreisValue
		{
			get
			{
				return GetDecimal(GrundPreisFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the GrundpreisText property, or null if the value is null. 
		/// </summary>
		public string GrundpreisText
		{
			get
			{
				return GetNullableString(GrundpreisTextFieldID);
			}
			set
			{
				this[GrundpreisTextFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the GrundpreisText field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string GrundpreisTextValue
		{
			get
			{
				return GetString(GrundpreisTextFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the AnzahlAuspraegungen property, or null if the value is null. 
		/// </summary>
		public short? AnzahlAuspraegungen
		{
			get
			{
				return GetNullableInt16(AnzahlAuspraegungenFieldID);
			}
			set
			{
				this[AnzahlAuspraegungenFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the AnzahlAuspraegungen field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public short AnzahlAuspraegungenValue
		{
			get
			{
				return GetInt16(AnzahlAuspraegungenFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the Merkmal1 property, or null if the value is null. 
		/// </summary>
		public string Merkmal1
		{
			get
			{
				return GetNullableString(Merkmal1FieldID);
			}
			set
			{
				this[Merkmal1FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the Merkmal1 field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string Merkmal1Value
		{
			get
			{
				return GetString(Merkmal1FieldID);
			}
		}	
		/// <summary>
		/// Gets or sets the value of the Merkmal2 property, or null if the value is null. 
		/// </summary>
		public string Merkmal2
		{
			get
			{
				return GetNullableString(Merkmal2FieldID);
			}
			set
			{
				this[Merkmal2FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the Merkmal2 field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string Merkmal2Value
		{
			get
			{
				return GetString(Merkmal2FieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the MengeNKS property, or null if the value is null. 
		/// </summary>
		public short? MengeNKS
		{
			get
			{
				return GetNullableInt16(MengeNKSFieldID);
			}
			set
			{
				this[MengeNKSFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the MengeNKS field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public short MengeNKSValue
		{
			get
			{
				return GetInt16(MengeNKSFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the EinzelpreisNKS property, or null if the value is null. 
		/// </summary>
		public short? EinzelpreisNKS
		{
			get
			{
				return GetNullableInt16(EinzelpreisNKSFieldID);
			}
			set
			{
				this[EinzelpreisNKSFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the EinzelpreisNKS field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public short EinzelpreisNKSValue
		{
			get
			{
				return GetInt16(EinzelpreisNKSFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the Mahnstufe property, or null if the value is null. 
		/// </summary>
		public short? Mahnstufe
		{
			get
			{
				return GetNullableInt16(MahnstufeFieldID);
			}
			set
			{
				this[MahnstufeFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the Mahnstufe field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public short MahnstufeValue
		{
			get
			{
				return GetInt16(MahnstufeFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the Gewicht property, or null if the value is null. 
		/// </summary>
		public string Gewicht
		{
			get
			{
				return GetNullableString(GewichtFieldID);
			}
			set
			{
				this[GewichtFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the non-nullable value of the Gewicht field.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string GewichtValue
		{
			get
			{
				return GetString(GewichtFieldID);
			}
		}	

		/// <summary>
		/// Gets or sets the value of the IstSkontierfaehigDruck property.
		/// </summary>
		public bool IstSkontierfaehigDruck
		{
			get
			{
				// Same short-backed flag: nonzero reads as true; the setter writes -1 for true and
				// 0 for false.
				return Convert.ToBoolean(GetInt16(IstSkontierfaehigDruckFieldID));
			}
			set
			{
				if (value)
					this[IstSkontierfaehigDruckFieldID] = (short)-1;
				else
					this[IstSkontierfaehigDruckFieldID] = (short)0;
			}
		}

		/// <summary>
		/// Gets or sets the value of the Timestamp property, or null if the value is null. 
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public byte[] Timestamp
		{
			get
			{
				// Timestamp is raw bytes read as they are; it is hidden from data binding and has
				// no non-nullable Value counterpart.
				return GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

		#endregion

		#region EntityItem overrides

		/// <summary>
		/// Gets the data type of the data row handled by this entity item.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				// Both this item and its set report this type, which tells the adapter which row
				// shape to use.
				return typeof(TempPrintPositionArtikelVKItem);
			}
		}

		#endregion

		#region Static methods

		/// <summary>
		/// Create a new entity of this type using the supplied adapter.
		/// </summary>
		public static TempPrintPositionArtikelVKItem Create(IEntityAdapter adapter,
			int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// The new entity is only created in memory and bound to the adapter; nothing is
			// written to the database by this method.
			TempPrintPositionArtikelVKItem entity = new TempPrintPositionArtikelVKItem(connID,
				iD, infodruckId, infodruckDatum);
			entity.Adapter = adapter;
			return (entity);
		}

		/// <summary>
		/// Fetch a single OfficeLine database entity item of the specified type.
		/// </summary>
		public static TempPrintPositionArtikelVKItem Fetch(IEntityAdapter adapter, int connID,
			short iD, int infodruckId, DateTime infodruckDatum)
		{
			return Fetch(adapter, connID, iD, infodruckId, infodruckDatum, false);
		}

		/// <summary>
		/// Fetch a single OfficeLine database entity item of the specified type, using
		/// the 'uncommittedSnapshot' setting if appropriate.
		/// </summary>
		public static TempPrintPositionArtikelVKItem Fetch(IEntityAdapter adapter, int connID,
			short iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			// The four key fields go into the clause in the same order as the constructor takes
			// them; the query only matches when all four agree with the stored row.
			parameters.AddClauseParameter(IDFieldID, iD);
			parameters.AddClauseParameter(InfodruckIdFieldID, infodruckId);
			parameters.AddClauseParameter(InfodruckDatumFieldID, infodruckDatum);
			return (Fetch(adapter, parameters));
		}

		/// <summary>
		/// Fetch a single OfficeLine database entity using the specified parameters.
		/// </summary>
		public static TempPrintPositionArtikelVKItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The cast assumes the adapter returns this exact type for the type argument; what
			// comes back when no row matches is left to the adapter.
			return ((TempPrintPositionArtikelVKItem)adapter.Fetch<TempPrintPositionArtikelVKItem>(parameters));
		}

		/// <summary>
		/// Delete a single entity from the database.
		/// </summary>
		public static bool Delete(
			IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// A bare entity holding only the four key values is enough to name the row to delete;
			// no other field is loaded or compared.
			TempPrintPositionArtikelVKItem temp = new TempPrintPositionArtikelVKItem(
				connID, iD, infodruckId, infodruckDatum);
			// The adapter's failure is turned into false instead of an exception, so a caller that
			// ignores the result does not learn whether a row was deleted.
			return (adapter.TryDelete(temp).IsSucceeded);
		}

		/// <summary>
		/// Update related parent data and instances based on the supplied child entity.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion
	}
}
