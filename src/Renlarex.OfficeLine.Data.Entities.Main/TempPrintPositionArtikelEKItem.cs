using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents an item that is mapped to the 'TempPrintPositionArtikelEK' data.
	/// </summary>
	[Serializable]
	public class TempPrintPositionArtikelEKItem : EntityItem
	{

		#region Field IDs
		/// <summary>The field ID of <see cref="ConnID" />.</summary>
		public const string ConnIDFieldID = "ConnID";
		/// <summary>The field ID of <see cref="ID" />.</summary>
		public const string IDFieldID = "ID";
		/// <summary>The field ID of <see cref="InfodruckId" />.</summary>
		public const string InfodruckIdFieldID = "InfodruckId";
		/// <summary>The field ID of <see cref="InfodruckDatum" />.</summary>
		public const string InfodruckDatumFieldID = "InfodruckDatum";
		/// <summary>The field ID of <see cref="BelPosID" />.</summary>
		public const string BelPosIDFieldID = "BelPosID";
		/// <summary>The field ID of <see cref="VorPosID" />.</summary>
		public const string VorPosIDFieldID = "VorPosID";
		/// <summary>The field ID of <see cref="Position" />.</summary>
		public const string PositionFieldID = "Position";
		/// <summary>The field ID of <see cref="Artikelnummer" />.</summary>
		public const string ArtikelnummerFieldID = "Artikelnummer";
		/// <summary>The field ID of <see cref="AuspraegungID" />.</summary>
		public const string AuspraegungIDFieldID = "AuspraegungID";
		/// <summary>The field ID of <see cref="Bezeichnung1" />.</summary>
		public const string Bezeichnung1FieldID = "Bezeichnung1";
		/// <summary>The field ID of <see cref="Bezeichnung2" />.</summary>
		public const string Bezeichnung2FieldID = "Bezeichnung2";
		/// <summary>The field ID of <see cref="Lieferwoche" />.</summary>
		public const string LieferwocheFieldID = "Lieferwoche";
		/// <summary>The field ID of <see cref="Menge" />.</summary>
		public const string MengeFieldID = "Menge";
		/// <summary>The field ID of <see cref="Mengeneinheit" />.</summary>
		public const string MengeneinheitFieldID = "Mengeneinheit";
		/// <summary>The field ID of <see cref="Einzelpreis" />.</summary>
		public const string EinzelpreisFieldID = "Einzelpreis";
		/// <summary>The field ID of <see cref="Gesamtpreis" />.</summary>
		public const string GesamtpreisFieldID = "Gesamtpreis";
		/// <summary>The field ID of <see cref="Steuercode" />.</summary>
		public const string SteuercodeFieldID = "Steuercode";
		/// <summary>The field ID of <see cref="Rabatt" />.</summary>
		public const string RabattFieldID = "Rabatt";
		/// <summary>The field ID of <see cref="Rabattbetrag" />.</summary>
		public const string RabattbetragFieldID = "Rabattbetrag";
		/// <summary>The field ID of <see cref="Langtext" />.</summary>
		public const string LangtextFieldID = "Langtext";
		/// <summary>The field ID of <see cref="LangtextRTF" />.</summary>
		public const string LangtextRTFFieldID = "LangtextRTF";
		/// <summary>The field ID of <see cref="LangtextIstRichtext" />.</summary>
		public const string LangtextIstRichtextFieldID = "LangtextIstRichtext";
		/// <summary>The field ID of <see cref="ZubehoerTextPos" />.</summary>
		public const string ZubehoerTextPosFieldID = "ZubehoerTextPos";
		/// <summary>The field ID of <see cref="ZubehoerTextPosRTF" />.</summary>
		public const string ZubehoerTextPosRTFFieldID = "ZubehoerTextPosRTF";
		/// <summary>The field ID of <see cref="ZubehoertextIstRichtext" />.</summary>
		public const string ZubehoertextIstRichtextFieldID = "ZubehoertextIstRichtext";
		/// <summary>The field ID of <see cref="Dimensionstext" />.</summary>
		public const string DimensionstextFieldID = "Dimensionstext";
		/// <summary>The field ID of <see cref="DimensionstextRTF" />.</summary>
		public const string DimensionstextRTFFieldID = "DimensionstextRTF";
		/// <summary>The field ID of <see cref="DimensionstextIstRichtext" />.</summary>
		public const string DimensionstextIstRichtextFieldID = "DimensionstextIstRichtext";
		/// <summary>The field ID of <see cref="Mengenberechnung" />.</summary>
		public const string MengenberechnungFieldID = "Mengenberechnung";
		/// <summary>The field ID of <see cref="Mengeneinheiten" />.</summary>
		public const string MengeneinheitenFieldID = "Mengeneinheiten";
		/// <summary>The field ID of <see cref="Preiseinheit" />.</summary>
		public const string PreiseinheitFieldID = "Preiseinheit";
		/// <summary>The field ID of <see cref="Lagerort" />.</summary>
		public const string LagerortFieldID = "Lagerort";
		/// <summary>The field ID of <see cref="PreiseinheitText" />.</summary>
		public const string PreiseinheitTextFieldID = "PreiseinheitText";
		/// <summary>The field ID of <see cref="RabattText" />.</summary>
		public const string RabattTextFieldID = "RabattText";
		/// <summary>The field ID of <see cref="ProzentText" />.</summary>
		public const string ProzentTextFieldID = "ProzentText";
		/// <summary>The field ID of <see cref="BestelldatenText" />.</summary>
		public const string BestelldatenTextFieldID = "BestelldatenText";
		/// <summary>The field ID of <see cref="Bestellnummer" />.</summary>
		public const string BestellnummerFieldID = "Bestellnummer";
		/// <summary>The field ID of <see cref="Referenzbezeichnung1" />.</summary>
		public const string Referenzbezeichnung1FieldID = "Referenzbezeichnung1";
		/// <summary>The field ID of <see cref="Referenzbezeichnung2" />.</summary>
		public const string Referenzbezeichnung2FieldID = "Referenzbezeichnung2";
		/// <summary>The field ID of <see cref="EinzelpreisEuro" />.</summary>
		public const string EinzelpreisEuroFieldID = "EinzelpreisEuro";
		/// <summary>The field ID of <see cref="GesamtpreisEuro" />.</summary>
		public const string GesamtpreisEuroFieldID = "GesamtpreisEuro";
		/// <summary>The field ID of <see cref="RabattbetragEuro" />.</summary>
		public const string RabattbetragEuroFieldID = "RabattbetragEuro";
		/// <summary>The field ID of <see cref="WkzEuro" />.</summary>
		public const string WkzEuroFieldID = "WkzEuro";
		/// <summary>The field ID of <see cref="Termin" />.</summary>
		public const string TerminFieldID = "Termin";
		/// <summary>The field ID of <see cref="Restmenge" />.</summary>
		public const string RestmengeFieldID = "Restmenge";
		/// <summary>The field ID of <see cref="RestmengenText" />.</summary>
		public const string RestmengenTextFieldID = "RestmengenText";
		/// <summary>The field ID of <see cref="GrundMenge" />.</summary>
		public const string GrundMengeFieldID = "GrundMenge";
		/// <summary>The field ID of <see cref="GrundEinheit" />.</summary>
		public const string GrundEinheitFieldID = "GrundEinheit";
		/// <summary>The field ID of <see cref="GrundPreis" />.</summary>
		public const string GrundPreisFieldID = "GrundPreis";
		/// <summary>The field ID of <see cref="GrundpreisText" />.</summary>
		public const string GrundpreisTextFieldID = "GrundpreisText";
		/// <summary>The field ID of <see cref="AnzahlAuspraegungen" />.</summary>
		public const string AnzahlAuspraegungenFieldID = "AnzahlAuspraegungen";
		/// <summary>The field ID of <see cref="Merkmal1" />.</summary>
		public const string Merkmal1FieldID = "Merkmal1";
		/// <summary>The field ID of <see cref="Merkmal2" />.</summary>
		public const string Merkmal2FieldID = "Merkmal2";
		/// <summary>The field ID of <see cref="MengeNKS" />.</summary>
		public const string MengeNKSFieldID = "MengeNKS";
		/// <summary>The field ID of <see cref="EinzelpreisNKS" />.</summary>
		public const string EinzelpreisNKSFieldID = "EinzelpreisNKS";
		/// <summary>The field ID of <see cref="Mahnstufe" />.</summary>
		public const string MahnstufeFieldID = "Mahnstufe";
		/// <summary>The field ID of <see cref="Gewicht" />.</summary>
		public const string GewichtFieldID = "Gewicht";
		/// <summary>The field ID of <see cref="IstSkontierfaehigDruck" />.</summary>
		public const string IstSkontierfaehigDruckFieldID = "IstSkontierfaehigDruck";
		/// <summary>The field ID of <see cref="Timestamp" />.</summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion


		#region Constructors
		/// <summary>
		/// Initializes a new instance of the <see cref="TempPrintPositionArtikelEKItem"/> class.
		/// </summary>		
		public TempPrintPositionArtikelEKItem()
			: base()
		{

		}
		
		/// <summary>
		/// Initializes a new instance of the <see cref="TempPrintPositionArtikelEKItem"/> class.
		/// </summary>		
		/// <param name="connID">ConnID</param>
		/// <param name="iD">ID</param>
		/// <param name="infodruckId">InfodruckId</param>
		/// <param name="infodruckDatum">InfodruckDatum</param>
		public TempPrintPositionArtikelEKItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
			: base()
		{
			// All four parts of the composite key are set here, and no other field is set. This
			// item can be used as a key-only entity, for example to delete a row.
			this.ConnID = connID;
			this.ID = iD;
			this.InfodruckId = infodruckId;
			this.InfodruckDatum = infodruckDatum;
		}
		
		/// <summary>
		/// Create a new instance of the <see cref="TempPrintPositionArtikelEKItem"/> using the Adapter.
		/// </summary>
		/// <param name="adapter">The entity adapter used for database indepency.</param>
		/// <param name="connID">ConnID</param>
		/// <param name="iD">ID</param>
		/// <param name="infodruckId">InfodruckId</param>
		/// <param name="infodruckDatum">InfodruckDatum</param>
		/// <returns>The new <see cref="TempPrintPositionArtikelEKItem"/> bound to the adapter.</returns>
		public static TempPrintPositionArtikelEKItem Create(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Unlike the plain constructors, Create binds the new item to the adapter. Code that
			// later saves the entity through its own Adapter needs this binding.
			TempPrintPositionArtikelEKItem entity = new TempPrintPositionArtikelEKItem(connID, iD, infodruckId, infodruckDatum);
			// Nothing is written to the data source at this point. The item only remembers which
			// adapter to use.
			entity.Adapter = adapter;
			 
			return entity;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="TempPrintPositionArtikelEKItem"/> class by cloning another <see cref="TempPrintPositionArtikelEKItem"/> instance.
		/// </summary>		
		/// <param name="source">
		/// An <see cref="TempPrintPositionArtikelEKItem"/> that provides the configuration data for this TempPrintPositionArtikelEKItem.
		/// </param>
		public TempPrintPositionArtikelEKItem(TempPrintPositionArtikelEKItem source)
			: base()
		{
			// All field values come from the source through the base Clone. The new item does not
			// have to be bound to the same adapter as the source.
			base.Clone(source);
		}

		#endregion


		#region Properties

		/// <summary>
		/// Gets or sets <see cref="ConnID" /> of the item. 
		/// </summary>
		public int ConnID
		{
			// ConnID is the first of the four key fields. Changing it on a loaded item changes
			// which row the item refers to.
			get { return this.GetInt32(TempPrintPositionArtikelEKItem.ConnIDFieldID); }
			set { this[TempPrintPositionArtikelEKItem.ConnIDFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets <see cref="ID" /> of the item. 
		/// </summary>
		public short ID
		{
			// The key part ID is a short, so values above 32767 cannot be stored. Callers must
			// cast when passing larger integer types.
			get { return this.GetInt16(TempPrintPositionArtikelEKItem.IDFieldID); }
			set { this[TempPrintPositionArtikelEKItem.IDFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets <see cref="InfodruckId" /> of the item. 
		/// </summary>
		public int InfodruckId
		{
			// InfodruckId is the third key field. It is used together with InfodruckDatum to
			// identify a print run.
			get { return this.GetInt32(TempPrintPositionArtikelEKItem.InfodruckIdFieldID); }
			set { this[TempPrintPositionArtikelEKItem.InfodruckIdFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets <see cref="InfodruckDatum" /> of the item. 
		/// </summary>
		public DateTime InfodruckDatum
		{
			// InfodruckDatum is part of the key, so the stored time part must match exactly when
			// fetching, finding or deleting.
			get { return this.GetDateTime(TempPrintPositionArtikelEKItem.InfodruckDatumFieldID); }
			set { this[TempPrintPositionArtikelEKItem.InfodruckDatumFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets <see cref="BelPosID" /> of the item. 
		/// </summary>
		public Nullable<int> BelPosID
		{
			// The nullable getter is the one that tells an empty field apart from a stored number.
			// Use it before relying on BelPosIDValue.
			get { return this.GetNullableInt32(TempPrintPositionArtikelEKItem.BelPosIDFieldID); }
			set { this[TempPrintPositionArtikelEKItem.BelPosIDFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="BelPosID" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int BelPosIDValue { get { return this.GetInt32(TempPrintPositionArtikelEKItem.BelPosIDFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="VorPosID" /> of the item. 
		/// </summary>
		public Nullable<int> VorPosID
		{
			// VorPosID follows the same pattern: read the nullable form first when the field may
			// be empty.
			get { return this.GetNullableInt32(TempPrintPositionArtikelEKItem.VorPosIDFieldID); }
			set { this[TempPrintPositionArtikelEKItem.VorPosIDFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="VorPosID" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int VorPosIDValue { get { return this.GetInt32(TempPrintPositionArtikelEKItem.VorPosIDFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="Position" /> of the item. 
		/// </summary>
		public string Position
		{
			// Text fields have two readers. This one uses GetNullableString; PositionValue uses
			// GetString.
			get { return this.GetNullableString(TempPrintPositionArtikelEKItem.PositionFieldID); }
			set { this[TempPrintPositionArtikelEKItem.PositionFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="Position" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string PositionValue { get { return this.GetString(TempPrintPositionArtikelEKItem.PositionFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="Artikelnummer" /> of the item. 
		/// </summary>
		public string Artikelnummer
		{
			get { return this.GetNullableString(TempPrintPositionArtikelEKItem.ArtikelnummerFieldID); }
			set { this[TempPrintPositionArtikelEKItem.ArtikelnummerFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="Artikelnummer" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string ArtikelnummerValue { get { return this.GetString(TempPrintPositionArtikelEKItem.ArtikelnummerFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="AuspraegungID" /> of the item. 
		/// </summary>
		public Nullable<int> AuspraegungID
		{
			// AuspraegungID may be empty, for example on a row that has no variant. Check HasValue
			// before using AuspraegungIDValue.
			get { return this.GetNullableInt32(TempPrintPositionArtikelEKItem.AuspraegungIDFieldID); }
			set { this[TempPrintPositionArtikelEKItem.AuspraegungIDFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="AuspraegungID" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int AuspraegungIDValue { get { return this.GetInt32(TempPrintPositionArtikelEKItem.AuspraegungIDFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="Bezeichnung1" /> of the item. 
		/// </summary>
		public string Bezeichnung1
		{
			get { return this.GetNullableString(TempPrintPositionArtikelEKItem.Bezeichnung1FieldID); }
			set { this[TempPrintPositionArtikelEKItem.Bezeichnung1FieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="Bezeichnung1" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string Bezeichnung1Value { get { return this.GetString(TempPrintPositionArtikelEKItem.Bezeichnung1FieldID); } }

		/// <summary>
		/// Gets or sets <see cref="Bezeichnung2" /> of the item. 
		/// </summary>
		public string Bezeichnung2
		{
			get { return this.GetNullableString(TempPrintPositionArtikelEKItem.Bezeichnung2FieldID); }
			set { this[TempPrintPositionArtikelEKItem.Bezeichnung2FieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="Bezeichnung2" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string Bezeichnung2Value { get { return this.GetString(TempPrintPositionArtikelEKItem.Bezeichnung2FieldID); } }

		/// <summary>
		/// Gets or sets <see cref="Lieferwoche" /> of the item. 
		/// </summary>
		public string Lieferwoche
		{
			get { return this.GetNullableString(TempPrintPositionArtikelEKItem.LieferwocheFieldID); }
			set { this[TempPrintPositionArtikelEKItem.LieferwocheFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="Lieferwoche" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string LieferwocheValue { get { return this.GetString(TempPrintPositionArtikelEKItem.LieferwocheFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="Menge" /> of the item. 
		/// </summary>
		public Nullable<decimal> Menge
		{
			// Menge is a decimal. Keep this type when copying the value, because converting to
			// double can change the printed quantity.
			get { return this.GetNullableDecimal(TempPrintPositionArtikelEKItem.MengeFieldID); }
			set { this[TempPrintPositionArtikelEKItem.MengeFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="Menge" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal MengeValue { get { return this.GetDecimal(TempPrintPositionArtikelEKItem.MengeFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="Mengeneinheit" /> of the item. 
		/// </summary>
		public string Mengeneinheit
		{
			get { return this.GetNullableString(TempPrintPositionArtikelEKItem.MengeneinheitFieldID); }
			set { this[TempPrintPositionArtikelEKItem.MengeneinheitFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="Mengeneinheit" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string MengeneinheitValue { get { return this.GetString(TempPrintPositionArtikelEKItem.MengeneinheitFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="Einzelpreis" /> of the item. 
		/// </summary>
		public Nullable<decimal> Einzelpreis
		{
			get { return this.GetNullableDecimal(TempPrintPositionArtikelEKItem.EinzelpreisFieldID); }
			set { this[TempPrintPositionArtikelEKItem.EinzelpreisFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="Einzelpreis" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal EinzelpreisValue { get { return this.GetDecimal(TempPrintPositionArtikelEKItem.EinzelpreisFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="Gesamtpreis" /> of the item. 
		/// </summary>
		public Nullable<decimal> Gesamtpreis
		{
			// Gesamtpreis is stored exactly as it is set, with no calculation from Menge and
			// Einzelpreis. The filler of the row must keep the two consistent.
			get { return this.GetNullableDecimal(TempPrintPositionArtikelEKItem.GesamtpreisFieldID); }
			set { this[TempPrintPositionArtikelEKItem.GesamtpreisFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="Gesamtpreis" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal GesamtpreisValue { get { return this.GetDecimal(TempPrintPositionArtikelEKItem.GesamtpreisFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="Steuercode" /> of the item. 
		/// </summary>
		public Nullable<short> Steuercode
		{
			// Steuercode is a short, so it stays within the range of Int16.
			get { return this.GetNullableInt16(TempPrintPositionArtikelEKItem.SteuercodeFieldID); }
			set { this[TempPrintPositionArtikelEKItem.SteuercodeFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="Steuercode" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short SteuercodeValue { get { return this.GetInt16(TempPrintPositionArtikelEKItem.SteuercodeFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="Rabatt" /> of the item. 
		/// </summary>
		public Nullable<decimal> Rabatt
		{
			// Rabatt and Rabattbetrag are stored separately, and neither one is derived from the
			// other in this class.
			get { return this.GetNullableDecimal(TempPrintPositionArtikelEKItem.RabattFieldID); }
			set { this[TempPrintPositionArtikelEKItem.RabattFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="Rabatt" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal RabattValue { get { return this.GetDecimal(TempPrintPositionArtikelEKItem.RabattFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="Rabattbetrag" /> of the item. 
		/// </summary>
		public Nullable<decimal> Rabattbetrag
		{
			get { return this.GetNullableDecimal(TempPrintPositionArtikelEKItem.RabattbetragFieldID); }
			set { this[TempPrintPositionArtikelEKItem.RabattbetragFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="Rabattbetrag" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal RabattbetragValue { get { return this.GetDecimal(TempPrintPositionArtikelEKItem.RabattbetragFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="Langtext" /> of the item. 
		/// </summary>
		public string Langtext
		{
			get { return this.GetNullableString(TempPrintPositionArtikelEKItem.LangtextFieldID); }
			set { this[TempPrintPositionArtikelEKItem.LangtextFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="Langtext" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string LangtextValue { get { return this.GetString(TempPrintPositionArtikelEKItem.LangtextFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="LangtextRTF" /> of the item. 
		/// </summary>
		public string LangtextRTF
		{
			get { return this.GetNullableString(TempPrintPositionArtikelEKItem.LangtextRTFFieldID); }
			set { this[TempPrintPositionArtikelEKItem.LangtextRTFFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="LangtextRTF" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string LangtextRTFValue { get { return this.GetString(TempPrintPositionArtikelEKItem.LangtextRTFFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="LangtextIstRichtext" /> of the item. 
		/// </summary>
		public bool LangtextIstRichtext
		{
			// The flag is stored as a short. Any nonzero value reads as true through
			// Convert.ToBoolean, so both -1 and 1 read as true.
			get { return System.Convert.ToBoolean(this.GetInt16(TempPrintPositionArtikelEKItem.LangtextIstRichtextFieldID)); }
			// The setter writes -1 for true and 0 for false. Code that reads the column directly
			// must treat -1 as true, not just 1.
			set { if (value == true) { this[TempPrintPositionArtikelEKItem.LangtextIstRichtextFieldID] = (short)-1; } else { this[TempPrintPositionArtikelEKItem.LangtextIstRichtextFieldID] = (short)0; } }
		}

		/// <summary>
		/// Gets or sets <see cref="ZubehoerTextPos" /> of the item. 
		/// </summary>
		public string ZubehoerTextPos
		{
			// ZubehoerTextPos is the plain text. The RTF form and the flag below are separate
			// fields and are not kept in step by this class.
			get { return this.GetNullableString(TempPrintPositionArtikelEKItem.ZubehoerTextPosFieldID); }
			set { this[TempPrintPositionArtikelEKItem.ZubehoerTextPosFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="ZubehoerTextPos" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string ZubehoerTextPosValue { get { return this.GetString(TempPrintPositionArtikelEKItem.ZubehoerTextPosFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="ZubehoerTextPosRTF" /> of the item. 
		/// </summary>
		public string ZubehoerTextPosRTF
		{
			get { return this.GetNullableString(TempPrintPositionArtikelEKItem.ZubehoerTextPosRTFFieldID); }
			set { this[TempPrintPositionArtikelEKItem.ZubehoerTextPosRTFFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="ZubehoerTextPosRTF" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string ZubehoerTextPosRTFValue { get { return this.GetString(TempPrintPositionArtikelEKItem.ZubehoerTextPosRTFFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="ZubehoertextIstRichtext" /> of the item. 
		/// </summary>
		public bool ZubehoertextIstRichtext
		{
			// This flag follows the same rule as LangtextIstRichtext: the getter treats any
			// nonzero value as true.
			get { return System.Convert.ToBoolean(this.GetInt16(TempPrintPositionArtikelEKItem.ZubehoertextIstRichtextFieldID)); }
			// True is written as -1 and false as 0, the same encoding as the other flags.
			set { if (value == true) { this[TempPrintPositionArtikelEKItem.ZubehoertextIstRichtextFieldID] = (short)-1; } else { this[TempPrintPositionArtikelEKItem.ZubehoertextIstRichtextFieldID] = (short)0; } }
		}

		/// <summary>
		/// Gets or sets <see cref="Dimensionstext" /> of the item. 
		/// </summary>
		public string Dimensionstext
		{
			get { return this.GetNullableString(TempPrintPositionArtikelEKItem.DimensionstextFieldID); }
			set { this[TempPrintPositionArtikelEKItem.DimensionstextFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="Dimensionstext" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string DimensionstextValue { get { return this.GetString(TempPrintPositionArtikelEKItem.DimensionstextFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="DimensionstextRTF" /> of the item. 
		/// </summary>
		public string DimensionstextRTF
		{
			get { return this.GetNullableString(TempPrintPositionArtikelEKItem.DimensionstextRTFFieldID); }
			set { this[TempPrintPositionArtikelEKItem.DimensionstextRTFFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="DimensionstextRTF" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string DimensionstextRTFValue { get { return this.GetString(TempPrintPositionArtikelEKItem.DimensionstextRTFFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="DimensionstextIstRichtext" /> of the item. 
		/// </summary>
		public bool DimensionstextIstRichtext
		{
			// Any nonzero stored value reads as true.
			get { return System.Convert.ToBoolean(this.GetInt16(TempPrintPositionArtikelEKItem.DimensionstextIstRichtextFieldID)); }
			// True is written as -1 and false as 0.
			set { if (value == true) { this[TempPrintPositionArtikelEKItem.DimensionstextIstRichtextFieldID] = (short)-1; } else { this[TempPrintPositionArtikelEKItem.DimensionstextIstRichtextFieldID] = (short)0; } }
		}

		/// <summary>
		/// Gets or sets <see cref="Mengenberechnung" /> of the item. 
		/// </summary>
		public string Mengenberechnung
		{
			get { return this.GetNullableString(TempPrintPositionArtikelEKItem.MengenberechnungFieldID); }
			set { this[TempPrintPositionArtikelEKItem.MengenberechnungFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="Mengenberechnung" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string MengenberechnungValue { get { return this.GetString(TempPrintPositionArtikelEKItem.MengenberechnungFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="Mengeneinheiten" /> of the item. 
		/// </summary>
		public string Mengeneinheiten
		{
			get { return this.GetNullableString(TempPrintPositionArtikelEKItem.MengeneinheitenFieldID); }
			set { this[TempPrintPositionArtikelEKItem.MengeneinheitenFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="Mengeneinheiten" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string MengeneinheitenValue { get { return this.GetString(TempPrintPositionArtikelEKItem.MengeneinheitenFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="Preiseinheit" /> of the item. 
		/// </summary>
		public Nullable<int> Preiseinheit
		{
			// Preiseinheit is an integer. Before dividing by it, check it for null and for zero.
			get { return this.GetNullableInt32(TempPrintPositionArtikelEKItem.PreiseinheitFieldID); }
			set { this[TempPrintPositionArtikelEKItem.PreiseinheitFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="Preiseinheit" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int PreiseinheitValue { get { return this.GetInt32(TempPrintPositionArtikelEKItem.PreiseinheitFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="Lagerort" /> of the item. 
		/// </summary>
		public string Lagerort
		{
			get { return this.GetNullableString(TempPrintPositionArtikelEKItem.LagerortFieldID); }
			set { this[TempPrintPositionArtikelEKItem.LagerortFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="Lagerort" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string LagerortValue { get { return this.GetString(TempPrintPositionArtikelEKItem.LagerortFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="PreiseinheitText" /> of the item. 
		/// </summary>
		public string PreiseinheitText
		{
			get { return this.GetNullableString(TempPrintPositionArtikelEKItem.PreiseinheitTextFieldID); }
			set { this[TempPrintPositionArtikelEKItem.PreiseinheitTextFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="PreiseinheitText" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string PreiseinheitTextValue { get { return this.GetString(TempPrintPositionArtikelEKItem.PreiseinheitTextFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="RabattText" /> of the item. 
		/// </summary>
		public string RabattText
		{
			get { return this.GetNullableString(TempPrintPositionArtikelEKItem.RabattTextFieldID); }
			set { this[TempPrintPositionArtikelEKItem.RabattTextFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="RabattText" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string RabattTextValue { get { return this.GetString(TempPrintPositionArtikelEKItem.RabattTextFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="ProzentText" /> of the item. 
		/// </summary>
		public string ProzentText
		{
			get { return this.GetNullableString(TempPrintPositionArtikelEKItem.ProzentTextFieldID); }
			set { this[TempPrintPositionArtikelEKItem.ProzentTextFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="ProzentText" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string ProzentTextValue { get { return this.GetString(TempPrintPositionArtikelEKItem.ProzentTextFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="BestelldatenText" /> of the item. 
		/// </summary>
		public string BestelldatenText
		{
			get { return this.GetNullableString(TempPrintPositionArtikelEKItem.BestelldatenTextFieldID); }
			set { this[TempPrintPositionArtikelEKItem.BestelldatenTextFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="BestelldatenText" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string BestelldatenTextValue { get { return this.GetString(TempPrintPositionArtikelEKItem.BestelldatenTextFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="Bestellnummer" /> of the item. 
		/// </summary>
		public string Bestellnummer
		{
			get { return this.GetNullableString(TempPrintPositionArtikelEKItem.BestellnummerFieldID); }
			set { this[TempPrintPositionArtikelEKItem.BestellnummerFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="Bestellnummer" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string BestellnummerValue { get { return this.GetString(TempPrintPositionArtikelEKItem.BestellnummerFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="Referenzbezeichnung1" /> of the item. 
		/// </summary>
		public string Referenzbezeichnung1
		{
			get { return this.GetNullableString(TempPrintPositionArtikelEKItem.Referenzbezeichnung1FieldID); }
			set { this[TempPrintPositionArtikelEKItem.Referenzbezeichnung1FieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="Referenzbezeichnung1" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string Referenzbezeichnung1Value { get { return this.GetString(TempPrintPositionArtikelEKItem.Referenzbezeichnung1FieldID); } }

		/// <summary>
		/// Gets or sets <see cref="Referenzbezeichnung2" /> of the item. 
		/// </summary>
		public string Referenzbezeichnung2
		{
			get { return this.GetNullableString(TempPrintPositionArtikelEKItem.Referenzbezeichnung2FieldID); }
			set { this[TempPrintPositionArtikelEKItem.Referenzbezeichnung2FieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="Referenzbezeichnung2" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string Referenzbezeichnung2Value { get { return this.GetString(TempPrintPositionArtikelEKItem.Referenzbezeichnung2FieldID); } }

		/// <summary>
		/// Gets or sets <see cref="EinzelpreisEuro" /> of the item. 
		/// </summary>
		public Nullable<decimal> EinzelpreisEuro
		{
			// The Euro amounts are independent fields. They are not converted from Einzelpreis,
			// Gesamtpreis or Rabattbetrag here.
			get { return this.GetNullableDecimal(TempPrintPositionArtikelEKItem.EinzelpreisEuroFieldID); }
			set { this[TempPrintPositionArtikelEKItem.EinzelpreisEuroFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="EinzelpreisEuro" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal EinzelpreisEuroValue { get { return this.GetDecimal(TempPrintPositionArtikelEKItem.EinzelpreisEuroFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="GesamtpreisEuro" /> of the item. 
		/// </summary>
		public Nullable<decimal> GesamtpreisEuro
		{
			get { return this.GetNullableDecimal(TempPrintPositionArtikelEKItem.GesamtpreisEuroFieldID); }
			set { this[TempPrintPositionArtikelEKItem.GesamtpreisEuroFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="GesamtpreisEuro" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal GesamtpreisEuroValue { get { return this.GetDecimal(TempPrintPositionArtikelEKItem.GesamtpreisEuroFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="RabattbetragEuro" /> of the item. 
		/// </summary>
		public Nullable<decimal> RabattbetragEuro
		{
			get { return this.GetNullableDecimal(TempPrintPositionArtikelEKItem.RabattbetragEuroFieldID); }
			set { this[TempPrintPositionArtikelEKItem.RabattbetragEuroFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="RabattbetragEuro" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal RabattbetragEuroValue { get { return this.GetDecimal(TempPrintPositionArtikelEKItem.RabattbetragEuroFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="WkzEuro" /> of the item. 
		/// </summary>
		public string WkzEuro
		{
			// WkzEuro is plain text. This class does not check its format.
			get { return this.GetNullableString(TempPrintPositionArtikelEKItem.WkzEuroFieldID); }
			set { this[TempPrintPositionArtikelEKItem.WkzEuroFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="WkzEuro" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string WkzEuroValue { get { return this.GetString(TempPrintPositionArtikelEKItem.WkzEuroFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="Termin" /> of the item. 
		/// </summary>
		public string Termin
		{
			// Termin is held as a string and not as a DateTime, so dates are stored exactly as the
			// row filler formatted them.
			get { return this.GetNullableString(TempPrintPositionArtikelEKItem.TerminFieldID); }
			set { this[TempPrintPositionArtikelEKItem.TerminFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="Termin" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string TerminValue { get { return this.GetString(TempPrintPositionArtikelEKItem.TerminFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="Restmenge" /> of the item. 
		/// </summary>
		public Nullable<decimal> Restmenge
		{
			get { return this.GetNullableDecimal(TempPrintPositionArtikelEKItem.RestmengeFieldID); }
			set { this[TempPrintPositionArtikelEKItem.RestmengeFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="Restmenge" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal RestmengeValue { get { return this.GetDecimal(TempPrintPositionArtikelEKItem.RestmengeFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="RestmengenText" /> of the item. 
		/// </summary>
		public string RestmengenText
		{
			get { return this.GetNullableString(TempPrintPositionArtikelEKItem.RestmengenTextFieldID); }
			set { this[TempPrintPositionArtikelEKItem.RestmengenTextFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="RestmengenText" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string RestmengenTextValue { get { return this.GetString(TempPrintPositionArtikelEKItem.RestmengenTextFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="GrundMenge" /> of the item. 
		/// </summary>
		public Nullable<short> GrundMenge
		{
			// GrundMenge is a short. This is unlike Menge, which is a decimal, so fractional base
			// quantities cannot be stored here.
			get { return this.GetNullableInt16(TempPrintPositionArtikelEKItem.GrundMengeFieldID); }
			set { this[TempPrintPositionArtikelEKItem.GrundMengeFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="GrundMenge" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short GrundMengeValue { get { return this.GetInt16(TempPrintPositionArtikelEKItem.GrundMengeFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="GrundEinheit" /> of the item. 
		/// </summary>
		public string GrundEinheit
		{
			get { return this.GetNullableString(TempPrintPositionArtikelEKItem.GrundEinheitFieldID); }
			set { this[TempPrintPositionArtikelEKItem.GrundEinheitFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="GrundEinheit" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string GrundEinheitValue { get { return this.GetString(TempPrintPositionArtikelEKItem.GrundEinheitFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="GrundPreis" /> of the item. 
		/// </summary>
		public Nullable<decimal> GrundPreis
		{
			get { return this.GetNullableDecimal(TempPrintPositionArtikelEKItem.GrundPreisFieldID); }
			set { this[TempPrintPositionArtikelEKItem.GrundPreisFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="GrundPreis" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal GrundPreisValue { get { return this.GetDecimal(TempPrintPositionArtikelEKItem.GrundPreisFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="GrundpreisText" /> of the item. 
		/// </summary>
		public string GrundpreisText
		{
			get { return this.GetNullableString(TempPrintPositionArtikelEKItem.GrundpreisTextFieldID); }
			set { this[TempPrintPositionArtikelEKItem.GrundpreisTextFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="GrundpreisText" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string GrundpreisTextValue { get { return this.GetString(TempPrintPositionArtikelEKItem.GrundpreisTextFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="AnzahlAuspraegungen" /> of the item. 
		/// </summary>
		public Nullable<short> AnzahlAuspraegungen
		{
			// AnzahlAuspraegungen is also a short, which caps the count at 32767.
			get { return this.GetNullableInt16(TempPrintPositionArtikelEKItem.AnzahlAuspraegungenFieldID); }
			set { this[TempPrintPositionArtikelEKItem.AnzahlAuspraegungenFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="AnzahlAuspraegungen" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short AnzahlAuspraegungenValue { get { return this.GetInt16(TempPrintPositionArtikelEKItem.AnzahlAuspraegungenFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="Merkmal1" /> of the item. 
		/// </summary>
		public string Merkmal1
		{
			get { return this.GetNullableString(TempPrintPositionArtikelEKItem.Merkmal1FieldID); }
			set { this[TempPrintPositionArtikelEKItem.Merkmal1FieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="Merkmal1" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string Merkmal1Value { get { return this.GetString(TempPrintPositionArtikelEKItem.Merkmal1FieldID); } }

		/// <summary>
		/// Gets or sets <see cref="Merkmal2" /> of the item. 
		/// </summary>
		public string Merkmal2
		{
			get { return this.GetNullableString(TempPrintPositionArtikelEKItem.Merkmal2FieldID); }
			set { this[TempPrintPositionArtikelEKItem.Merkmal2FieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="Merkmal2" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string Merkmal2Value { get { return this.GetString(TempPrintPositionArtikelEKItem.Merkmal2FieldID); } }

		/// <summary>
		/// Gets or sets <see cref="MengeNKS" /> of the item. 
		/// </summary>
		public Nullable<short> MengeNKS
		{
			// The NKS fields are short counts that travel with Menge and Einzelpreis. This class
			// stores them and does not apply them to any value.
			get { return this.GetNullableInt16(TempPrintPositionArtikelEKItem.MengeNKSFieldID); }
			set { this[TempPrintPositionArtikelEKItem.MengeNKSFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="MengeNKS" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short MengeNKSValue { get { return this.GetInt16(TempPrintPositionArtikelEKItem.MengeNKSFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="EinzelpreisNKS" /> of the item. 
		/// </summary>
		public Nullable<short> EinzelpreisNKS
		{
			get { return this.GetNullableInt16(TempPrintPositionArtikelEKItem.EinzelpreisNKSFieldID); }
			set { this[TempPrintPositionArtikelEKItem.EinzelpreisNKSFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="EinzelpreisNKS" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short EinzelpreisNKSValue { get { return this.GetInt16(TempPrintPositionArtikelEKItem.EinzelpreisNKSFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="Mahnstufe" /> of the item. 
		/// </summary>
		public Nullable<short> Mahnstufe
		{
			get { return this.GetNullableInt16(TempPrintPositionArtikelEKItem.MahnstufeFieldID); }
			set { this[TempPrintPositionArtikelEKItem.MahnstufeFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="Mahnstufe" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short MahnstufeValue { get { return this.GetInt16(TempPrintPositionArtikelEKItem.MahnstufeFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="Gewicht" /> of the item. 
		/// </summary>
		public string Gewicht
		{
			// Gewicht is stored as text, not as a number, so it cannot be summed without parsing
			// it first.
			get { return this.GetNullableString(TempPrintPositionArtikelEKItem.GewichtFieldID); }
			set { this[TempPrintPositionArtikelEKItem.GewichtFieldID] = value; }
		}
        
		/// <summary>Gets the value of <see cref="Gewicht" /> of the item. </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string GewichtValue { get { return this.GetString(TempPrintPositionArtikelEKItem.GewichtFieldID); } }

		/// <summary>
		/// Gets or sets <see cref="IstSkontierfaehigDruck" /> of the item. 
		/// </summary>
		public bool IstSkontierfaehigDruck
		{
			// Any nonzero stored value reads as true.
			get { return System.Convert.ToBoolean(this.GetInt16(TempPrintPositionArtikelEKItem.IstSkontierfaehigDruckFieldID)); }
			// True is written as -1 and false as 0, matching the other flags.
			set { if (value == true) { this[TempPrintPositionArtikelEKItem.IstSkontierfaehigDruckFieldID] = (short)-1; } else { this[TempPrintPositionArtikelEKItem.IstSkontierfaehigDruckFieldID] = (short)0; } }
		}

		/// <summary>
		/// Gets or sets <see cref="Timestamp" /> of the item. 
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			// The Timestamp byte array is whatever the data source supplies. This class never
			// creates or changes it by itself.
			get { return this.GetBytes(TempPrintPositionArtikelEKItem.TimestampFieldID); }
			set { this[TempPrintPositionArtikelEKItem.TimestampFieldID] = value; }
		}

		/// <summary>
		/// Gets the type of the current entity.
		/// </summary>
		/// <returns>The type of the current entity, this is <see cref="TempPrintPositionArtikelEKItem"/>.</returns>
		public override Type EntityType
		{
			// The adapter and the base class use this type, so it must name this class.
			get { return typeof(TempPrintPositionArtikelEKItem); }
		}

		#endregion


		#region Static Methods

		/// <summary>
		/// Fetches a single instance of <see cref="TempPrintPositionArtikelEKItem"/> using the specified entity adapter.
		/// </summary>
		/// <param name="adapter">
		/// The entity adapter used for database independency.
		/// </param>
		/// <param name="connID">The connID of <see cref="TempPrintPositionArtikelEKItem"/> object being loaded.</param>
		/// <param name="iD">The iD of <see cref="TempPrintPositionArtikelEKItem"/> object being loaded.</param>
		/// <param name="infodruckId">The infodruckId of <see cref="TempPrintPositionArtikelEKItem"/> object being loaded.</param>
		/// <param name="infodruckDatum">The infodruckDatum of <see cref="TempPrintPositionArtikelEKItem"/> object being loaded.</param>
		/// <returns>An element of type <see cref = "TempPrintPositionArtikelEKItem" /> with the specified keys.</returns>
		public static TempPrintPositionArtikelEKItem Fetch(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// This fetch uses false for the snapshot flag, so the uncommitted snapshot is not
			// consulted.
			return TempPrintPositionArtikelEKItem.Fetch(adapter, connID, iD, infodruckId, infodruckDatum, false);
		}

		/// <summary>
		/// Fetches a single instance of <see cref="TempPrintPositionArtikelEKItem"/> using the specified entity adapter.
		/// </summary>
		/// <param name="adapter">The entity adapter used for database independency.</param>
		/// <param name="connID">The connID of <see cref="TempPrintPositionArtikelEKItem"/> object being loaded.</param>
		/// <param name="iD">The iD of <see cref="TempPrintPositionArtikelEKItem"/> object being loaded.</param>
		/// <param name="infodruckId">The infodruckId of <see cref="TempPrintPositionArtikelEKItem"/> object being loaded.</param>
		/// <param name="infodruckDatum">The infodruckDatum of <see cref="TempPrintPositionArtikelEKItem"/> object being loaded.</param>
		/// <param name="uncommittedSnapshot">A boolean value indicating whether the adapter should consult its database level transactional snapshot when fetching the entity.</param>
		/// <returns>An element of type <see cref = "TempPrintPositionArtikelEKItem" /> with the specified keys.</returns>
		public static TempPrintPositionArtikelEKItem Fetch(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			// A fresh list is built for each call, so snapshot and clause settings from earlier
			// calls do not carry over.
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// All four key parts are added as clause parameters. If one is left out, the query no
			// longer selects by the full key.
			queryParameters.AddClauseParameter(TempPrintPositionArtikelEKItem.ConnIDFieldID, connID);
			queryParameters.AddClauseParameter(TempPrintPositionArtikelEKItem.IDFieldID, iD);
			queryParameters.AddClauseParameter(TempPrintPositionArtikelEKItem.InfodruckIdFieldID, infodruckId);
			// The DateTime value is compared exactly as given, including its time part.
			queryParameters.AddClauseParameter(TempPrintPositionArtikelEKItem.InfodruckDatumFieldID, infodruckDatum);

			return TempPrintPositionArtikelEKItem.Fetch(adapter, queryParameters);
		}
		
		/// <summary>
		/// Fetches a filled instance of the <see cref="TempPrintPositionArtikelEKItem"/> class using the specifed entity adapter for database indepency.
		/// </summary>
		/// <param name="adapter">The entity adapter used for database indepency.</param>
		/// <param name="parameters">An object containing fetching parameters.</param>
		/// <returns>An element of type <see cref = "TempPrintPositionArtikelEKItem" /> with the specified keys.</returns>
		public static TempPrintPositionArtikelEKItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The shape of the result on no match is decided by the adapter.
			return adapter.Fetch<TempPrintPositionArtikelEKItem>(parameters);
		}

		/// <summary>
		/// Deletes the <see cref="TempPrintPositionArtikelEKItem" /> entity from the data source that corresponds to the given keys.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> implementation used to communicate with the database.</param>
		/// <param name="connID">The connID of the TempPrintPositionArtikelEKItem to remove from the data source.</param>
		/// <param name="iD">The iD of the TempPrintPositionArtikelEKItem to remove from the data source.</param>
		/// <param name="infodruckId">The infodruckId of the TempPrintPositionArtikelEKItem to remove from the data source.</param>
		/// <param name="infodruckDatum">The infodruckDatum of the TempPrintPositionArtikelEKItem to remove from the data source.</param>
		/// <returns>Returns true if the entity is successfully deleted, otherwise false.</returns>
		public static bool Delete(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// A key-only item is built here and is not bound to the adapter. It carries only the
			// four key values to the deletion.
			TempPrintPositionArtikelEKItem entity = new TempPrintPositionArtikelEKItem(connID, iD, infodruckId, infodruckDatum);
			// Only the success flag is returned. Other details of the delete result are dropped,
			// so false does not say why the delete failed.
			return  adapter.TryDelete(entity).IsSucceeded;
		}
		#endregion


		/// <summary>
		/// Updates data related to this entity in the data source immediately after a commit operation.
		/// </summary>
		/// <param name="childEntity">
		/// The <see cref="IEntityItem"/> implementation whose children are being updated.
		/// </param>
		/// <remarks>
		/// Use this method to indirectly fill fields in <see cref="TempPrintPositionArtikelEKItem"/> that are filled in the data source by a database level trigger.
		/// </remarks>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}
