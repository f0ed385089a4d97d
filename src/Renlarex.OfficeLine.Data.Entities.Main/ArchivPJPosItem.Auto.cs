using System;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	///<summary>
	/// A strongly-typed data entity used to represent a fetched or new row in the ArchivPJPos database table.
	///</summary>
	///<remarks>
	/// This code was generated; any edits you make will be overwritten.
	///</remarks>
	[Serializable]
	public class ArchivPJPosItem : EntityItem
	{
		///<summary>
		/// Defines the name of the <see cref="AenderungsNr" /> field.
		///</summary>
		public const string AenderungsNrFieldID = "AenderungsNr";
		///<summary>
		/// Defines the name of the <see cref="BelPosID" /> field.
		///</summary>
		public const string BelPosIDFieldID = "BelPosID";
		///<summary>
		/// Defines the name of the <see cref="Erfassungstyp" /> field.
		///</summary>
		public const string ErfassungstypFieldID = "Erfassungstyp";
		///<summary>
		/// Defines the name of the <see cref="Mandant" /> field.
		///</summary>
		public const string MandantFieldID = "Mandant";
		///<summary>
		/// Defines the name of the <see cref="BelID" /> field.
		///</summary>
		public const string BelIDFieldID = "BelID";
		///<summary>
		/// Defines the name of the <see cref="VorPosID" /> field.
		///</summary>
		public const string VorPosIDFieldID = "VorPosID";
		///<summary>
		/// Defines the name of the <see cref="Index" /> field.
		///</summary>
		public const string IndexFieldID = "Index";
		///<summary>
		/// Defines the name of the <see cref="Position" /> field.
		///</summary>
		public const string PositionFieldID = "Position";
		///<summary>
		/// Defines the name of the <see cref="PosType" /> field.
		///</summary>
		public const string PosTypeFieldID = "PosType";
		///<summary>
		/// Defines the name of the <see cref="Status" /> field.
		///</summary>
		public const string StatusFieldID = "Status";
		///<summary>
		/// Defines the name of the <see cref="Artikelnummer" /> field.
		///</summary>
		public const string ArtikelnummerFieldID = "Artikelnummer";
		///<summary>
		/// Defines the name of the <see cref="AuspraegungID" /> field.
		///</summary>
		public const string AuspraegungIDFieldID = "AuspraegungID";
		///<summary>
		/// Defines the name of the <see cref="Artikelgruppe" /> field.
		///</summary>
		public const string ArtikelgruppeFieldID = "Artikelgruppe";
		///<summary>
		/// Defines the name of the <see cref="Hauptartikelgruppe" /> field.
		///</summary>
		public const string HauptartikelgruppeFieldID = "Hauptartikelgruppe";
		///<summary>
		/// Defines the name of the <see cref="Vaterartikelgruppe" /> field.
		///</summary>
		public const string VaterartikelgruppeFieldID = "Vaterartikelgruppe";
		///<summary>
		/// Defines the name of the <see cref="StuecklistenTyp" /> field.
		///</summary>
		public const string StuecklistenTypFieldID = "StuecklistenTyp";
		///<summary>
		/// Defines the name of the <see cref="StuecklistenAndruck" /> field.
		///</summary>
		public const string StuecklistenAndruckFieldID = "StuecklistenAndruck";
		///<summary>
		/// Defines the name of the <see cref="Nachweispflicht" /> field.
		///</summary>
		public const string NachweispflichtFieldID = "Nachweispflicht";
		///<summary>
		/// Defines the name of the <see cref="Bezeichnung1" /> field.
		///</summary>
		public const string Bezeichnung1FieldID = "Bezeichnung1";
		///<summary>
		/// Defines the name of the <see cref="Bezeichnung2" /> field.
		///</summary>
		public const string Bezeichnung2FieldID = "Bezeichnung2";
		///<summary>
		/// Defines the name of the <see cref="Lieferwoche" /> field.
		///</summary>
		public const string LieferwocheFieldID = "Lieferwoche";
		///<summary>
		/// Defines the name of the <see cref="Liefertermin" /> field.
		///</summary>
		public const string LieferterminFieldID = "Liefertermin";
		///<summary>
		/// Defines the name of the <see cref="Steuercode" /> field.
		///</summary>
		public const string SteuercodeFieldID = "Steuercode";
		///<summary>
		/// Defines the name of the <see cref="Steuerperiode" /> field.
		///</summary>
		public const string SteuerperiodeFieldID = "Steuerperiode";
		///<summary>
		/// Defines the name of the <see cref="Steuerklasse" /> field.
		///</summary>
		public const string SteuerklasseFieldID = "Steuerklasse";
		///<summary>
		/// Defines the name of the <see cref="Erloescode" /> field.
		///</summary>
		public const string ErloescodeFieldID = "Erloescode";
		///<summary>
		/// Defines the name of the <see cref="Wareneinsatzcode" /> field.
		///</summary>
		public const string WareneinsatzcodeFieldID = "Wareneinsatzcode";
		///<summary>
		/// Defines the name of the <see cref="Warenbestandcode" /> field.
		///</summary>
		public const string WarenbestandcodeFieldID = "Warenbestandcode";
		///<summary>
		/// Defines the name of the <see cref="Sachkonto" /> field.
		///</summary>
		public const string SachkontoFieldID = "Sachkonto";
		///<summary>
		/// Defines the name of the <see cref="SachkontoWZ" /> field.
		///</summary>
		public const string SachkontoWZFieldID = "SachkontoWZ";
		///<summary>
		/// Defines the name of the <see cref="SachkontoWB" /> field.
		///</summary>
		public const string SachkontoWBFieldID = "SachkontoWB";
		///<summary>
		/// Defines the name of the <see cref="Kostenstelle" /> field.
		///</summary>
		public const string KostenstelleFieldID = "Kostenstelle";
		///<summary>
		/// Defines the name of the <see cref="Kostentraeger" /> field.
		///</summary>
		public const string KostentraegerFieldID = "Kostentraeger";
		///<summary>
		/// Defines the name of the <see cref="Einzelpreis" /> field.
		///</summary>
		public const string EinzelpreisFieldID = "Einzelpreis";
		///<summary>
		/// Defines the name of the <see cref="EinzelpreisNks" /> field.
		///</summary>
		public const string EinzelpreisNksFieldID = "EinzelpreisNks";
		///<summary>
		/// Defines the name of the <see cref="EinzelpreisManuell" /> field.
		///</summary>
		public const string EinzelpreisManuellFieldID = "EinzelpreisManuell";
		///<summary>
		/// Defines the name of the <see cref="RabattfaehigPos" /> field.
		///</summary>
		public const string RabattfaehigPosFieldID = "RabattfaehigPos";
		///<summary>
		/// Defines the name of the <see cref="RabattfaehigArtikel" /> field.
		///</summary>
		public const string RabattfaehigArtikelFieldID = "RabattfaehigArtikel";
		///<summary>
		/// Defines the name of the <see cref="Rabatt" /> field.
		///</summary>
		public const string RabattFieldID = "Rabatt";
		///<summary>
		/// Defines the name of the <see cref="Rabattbetrag" /> field.
		///</summary>
		public const string RabattbetragFieldID = "Rabattbetrag";
		///<summary>
		/// Defines the name of the <see cref="Gesamtpreis" /> field.
		///</summary>
		public const string GesamtpreisFieldID = "Gesamtpreis";
		///<summary>
		/// Defines the name of the <see cref="GesamtpreisIntern" /> field.
		///</summary>
		public const string GesamtpreisInternFieldID = "GesamtpreisIntern";
		///<summary>
		/// Defines the name of the <see cref="GesamtpreisInternBrutto" /> field.
		///</summary>
		public const string GesamtpreisInternBruttoFieldID = "GesamtpreisInternBrutto";
		///<summary>
		/// Defines the name of the <see cref="GesamtpreisInternEW" /> field.
		///</summary>
		public const string GesamtpreisInternEWFieldID = "GesamtpreisInternEW";
		///<summary>
		/// Defines the name of the <see cref="IstGewaehrleistung" /> field.
		///</summary>
		public const string IstGewaehrleistungFieldID = "IstGewaehrleistung";
		///<summary>
		/// Defines the name of the <see cref="MittlererEK" /> field.
		///</summary>
		public const string MittlererEKFieldID = "MittlererEK";
		///<summary>
		/// Defines the name of the <see cref="Roherloesberechnung" /> field.
		///</summary>
		public const string RoherloesberechnungFieldID = "Roherloesberechnung";
		///<summary>
		/// Defines the name of the <see cref="Festpreis" /> field.
		///</summary>
		public const string FestpreisFieldID = "Festpreis";
		///<summary>
		/// Defines the name of the <see cref="Roherloes" /> field.
		///</summary>
		public const string RoherloesFieldID = "Roherloes";
		///<summary>
		/// Defines the name of the <see cref="Menge" /> field.
		///</summary>
		public const string MengeFieldID = "Menge";
		///<summary>
		/// Defines the name of the <see cref="Mengeneinheit" /> field.
		///</summary>
		public const string MengeneinheitFieldID = "Mengeneinheit";
		///<summary>
		/// Defines the name of the <see cref="MengeArt" /> field.
		///</summary>
		public const string MengeArtFieldID = "MengeArt";
		///<summary>
		/// Defines the name of the <see cref="MengeBasis" /> field.
		///</summary>
		public const string MengeBasisFieldID = "MengeBasis";
		///<summary>
		/// Defines the name of the <see cref="MengeBasiseinheit" /> field.
		///</summary>
		public const string MengeBasiseinheitFieldID = "MengeBasiseinheit";
		///<summary>
		/// Defines the name of the <see cref="MengeBasisNKS" /> field.
		///</summary>
		public const string MengeBasisNKSFieldID = "MengeBasisNKS";
		///<summary>
		/// Defines the name of the <see cref="MengeVKEinheit" /> field.
		///</summary>
		public const string MengeVKEinheitFieldID = "MengeVKEinheit";
		///<summary>
		/// Defines the name of the <see cref="MengeVKUmrechnung" /> field.
		///</summary>
		public const string MengeVKUmrechnungFieldID = "MengeVKUmrechnung";
		///<summary>
		/// Defines the name of the <see cref="MengeVKBerechnung" /> field.
		///</summary>
		public const string MengeVKBerechnungFieldID = "MengeVKBerechnung";
		///<summary>
		/// Defines the name of the <see cref="MengeVKDimensionen" /> field.
		///</summary>
		public const string MengeVKDimensionenFieldID = "MengeVKDimensionen";
		///<summary>
		/// Defines the name of the <see cref="MengeVKNKS" /> field.
		///</summary>
		public const string MengeVKNKSFieldID = "MengeVKNKS";
		///<summary>
		/// Defines the name of the <see cref="MengeVPEinheit" /> field.
		///</summary>
		public const string MengeVPEinheitFieldID = "MengeVPEinheit";
		///<summary>
		/// Defines the name of the <see cref="MengeVPUmrechnung" /> field.
		///</summary>
		public const string MengeVPUmrechnungFieldID = "MengeVPUmrechnung";
		///<summary>
		/// Defines the name of the <see cref="MengeVPNKS" /> field.
		///</summary>
		public const string MengeVPNKSFieldID = "MengeVPNKS";
		///<summary>
		/// Defines the name of the <see cref="Dimensionstext" /> field.
		///</summary>
		public const string DimensionstextFieldID = "Dimensionstext";
		///<summary>
		/// Defines the name of the <see cref="DimensionstextHTML" /> field.
		///</summary>
		public const string DimensionstextHTMLFieldID = "DimensionstextHTML";
		///<summary>
		/// Defines the name of the <see cref="DimensionstextRTF" /> field.
		///</summary>
		public const string DimensionstextRTFFieldID = "DimensionstextRTF";
		///<summary>
		/// Defines the name of the <see cref="Langtext" /> field.
		///</summary>
		public const string LangtextFieldID = "Langtext";
		///<summary>
		/// Defines the name of the <see cref="LangtextHTML" /> field.
		///</summary>
		public const string LangtextHTMLFieldID = "LangtextHTML";
		///<summary>
		/// Defines the name of the <see cref="LangtextRTF" /> field.
		///</summary>
		public const string LangtextRTFFieldID = "LangtextRTF";
		///<summary>
		/// Defines the name of the <see cref="Preiseinheit" /> field.
		///</summary>
		public const string PreiseinheitFieldID = "Preiseinheit";
		///<summary>
		/// Defines the name of the <see cref="IstErledigt" /> field.
		///</summary>
		public const string IstErledigtFieldID = "IstErledigt";
		///<summary>
		/// Defines the name of the <see cref="Seitenumbruch" /> field.
		///</summary>
		public const string SeitenumbruchFieldID = "Seitenumbruch";
		///<summary>
		/// Defines the name of the <see cref="Provisionsfaehig" /> field.
		///</summary>
		public const string ProvisionsfaehigFieldID = "Provisionsfaehig";
		///<summary>
		/// Defines the name of the <see cref="Provisionssatz" /> field.
		///</summary>
		public const string ProvisionssatzFieldID = "Provisionssatz";
		///<summary>
		/// Defines the name of the <see cref="Provision" /> field.
		///</summary>
		public const string ProvisionFieldID = "Provision";
		///<summary>
		/// Defines the name of the <see cref="Chargenpflicht" /> field.
		///</summary>
		public const string ChargenpflichtFieldID = "Chargenpflicht";
		///<summary>
		/// Defines the name of the <see cref="Einzelgewicht" /> field.
		///</summary>
		public const string EinzelgewichtFieldID = "Einzelgewicht";
		///<summary>
		/// Defines the name of the <see cref="Gesamtgewicht" /> field.
		///</summary>
		public const string GesamtgewichtFieldID = "Gesamtgewicht";
		///<summary>
		/// Defines the name of the <see cref="MengeGPEinheit" /> field.
		///</summary>
		public const string MengeGPEinheitFieldID = "MengeGPEinheit";
		///<summary>
		/// Defines the name of the <see cref="MengeGPUmrechnung" /> field.
		///</summary>
		public const string MengeGPUmrechnungFieldID = "MengeGPUmrechnung";
		///<summary>
		/// Defines the name of the <see cref="GrundpreisBasis" /> field.
		///</summary>
		public const string GrundpreisBasisFieldID = "GrundpreisBasis";
		///<summary>
		/// Defines the name of the <see cref="IstReserviert" /> field.
		///</summary>
		public const string IstReserviertFieldID = "IstReserviert";
		///<summary>
		/// Defines the name of the <see cref="Variantendruck" /> field.
		///</summary>
		public const string VariantendruckFieldID = "Variantendruck";
		///<summary>
		/// Defines the name of the <see cref="Artikelart" /> field.
		///</summary>
		public const string ArtikelartFieldID = "Artikelart";
		///<summary>
		/// Defines the name of the <see cref="RessourcenRef" /> field.
		///</summary>
		public const string RessourcenRefFieldID = "RessourcenRef";
		///<summary>
		/// Defines the name of the <see cref="BildTan" /> field.
		///</summary>
		public const string BildTanFieldID = "BildTan";
		///<summary>
		/// Defines the name of the <see cref="FibuTanAZ" /> field.
		///</summary>
		public const string FibuTanAZFieldID = "FibuTanAZ";
		///<summary>
		/// Defines the name of the <see cref="Lagerplatzzuordnung" /> field.
		///</summary>
		public const string LagerplatzzuordnungFieldID = "Lagerplatzzuordnung";
		///<summary>
		/// Defines the name of the <see cref="SaveStatus" /> field.
		///</summary>
		public const string SaveStatusFieldID = "SaveStatus";
		///<summary>
		/// Defines the name of the <see cref="ProjektEKBelPosID" /> field.
		///</summary>
		public const string ProjektEKBelPosIDFieldID = "ProjektEKBelPosID";
		///<summary>
		/// Defines the name of the <see cref="GGBerechnet" /> field.
		///</summary>
		public const string GGBerechnetFieldID = "GGBerechnet";
		///<summary>
		/// Defines the name of the <see cref="GGErfuelltProjekt" /> field.
		///</summary>
		public const string GGErfuelltProjektFieldID = "GGErfuelltProjekt";
		///<summary>
		/// Defines the name of the <see cref="GGGeliefert" /> field.
		///</summary>
		public const string GGGeliefertFieldID = "GGGeliefert";
		///<summary>
		/// Defines the name of the <see cref="GGBestellt" /> field.
		///</summary>
		public const string GGBestelltFieldID = "GGBestellt";
		///<summary>
		/// Defines the name of the <see cref="UrsprungsID" /> field.
		///</summary>
		public const string UrsprungsIDFieldID = "UrsprungsID";
		///<summary>
		/// Defines the name of the <see cref="ZubehoerKennung" /> field.
		///</summary>
		public const string ZubehoerKennungFieldID = "ZubehoerKennung";
		///<summary>
		/// Defines the name of the <see cref="ZubehoerText" /> field.
		///</summary>
		public const string ZubehoerTextFieldID = "ZubehoerText";
		///<summary>
		/// Defines the name of the <see cref="ZubehoerTextHTML" /> field.
		///</summary>
		public const string ZubehoerTextHTMLFieldID = "ZubehoerTextHTML";
		///<summary>
		/// Defines the name of the <see cref="ZubehoerTextRTF" /> field.
		///</summary>
		public const string ZubehoerTextRTFFieldID = "ZubehoerTextRTF";
		///<summary>
		/// Defines the name of the <see cref="ZubehoerID" /> field.
		///</summary>
		public const string ZubehoerIDFieldID = "ZubehoerID";
		///<summary>
		/// Defines the name of the <see cref="Artikelmemo" /> field.
		///</summary>
		public const string ArtikelmemoFieldID = "Artikelmemo";
		///<summary>
		/// Defines the name of the <see cref="MittlererEKManuell" /> field.
		///</summary>
		public const string MittlererEKManuellFieldID = "MittlererEKManuell";
		///<summary>
		/// Defines the name of the <see cref="Einzeleigenmasse" /> field.
		///</summary>
		public const string EinzeleigenmasseFieldID = "Einzeleigenmasse";
		///<summary>
		/// Defines the name of the <see cref="Gesamteigenmasse" /> field.
		///</summary>
		public const string GesamteigenmasseFieldID = "Gesamteigenmasse";
		///<summary>
		/// Defines the name of the <see cref="SCKennzeichen" /> field.
		///</summary>
		public const string SCKennzeichenFieldID = "SCKennzeichen";
		///<summary>
		/// Defines the name of the <see cref="IstSkontierfaehig" /> field.
		///</summary>
		public const string IstSkontierfaehigFieldID = "IstSkontierfaehig";
		///<summary>
		/// Defines the name of the <see cref="BezugPosition" /> field.
		///</summary>
		public const string BezugPositionFieldID = "BezugPosition";
		///<summary>
		/// Defines the name of the <see cref="Timestamp" /> field.
		///</summary>
		public const string TimestampFieldID = "Timestamp";

		///<summary>
		/// Initializes a new instance.
		///</summary>
		public ArchivPJPosItem() : base()
		{
		}

		///<summary>
		/// Initializes a new instance.
		///</summary>
		///<param name="aenderungsNr">
		/// A value for the <see cref="AenderungsNr" /> property.
		///</param>
		///<param name="belPosID">
		/// A value for the <see cref="BelPosID" /> property.
		///</param>
		///<param name="erfassungstyp">
		/// A value for the <see cref="Erfassungstyp" /> property.
		///</param>
		///<param name="mandant">
		/// A value for the <see cref="Mandant" /> property.
		///</param>
		public ArchivPJPosItem(int aenderungsNr, int belPosID, int erfassungstyp, short mandant)
		{
			// These four assignments fill exactly the primary key columns. Every other field stays
			// unset until it is assigned or fetched.
			this.AenderungsNr = aenderungsNr;
			this.BelPosID = belPosID;
			this.Erfassungstyp = erfassungstyp;
			this.Mandant = mandant;
		}

		///<summary>
		/// Initializes a new instance by making a copy of an existing <see cref="ArchivPJPosItem" /> instance.
		///</summary>
		///<param name="source">
		/// A <see cref="ArchivPJPosItem" /> instance to clone.
		///</param>
		public ArchivPJPosItem(ArchivPJPosItem source) : base()
		{
			// All field values are taken from the source through the base Clone. Passing a null
			// source is not guarded here.
			this.Clone(source);
		}

		///<summary>
		/// Gets or sets the value of the <c>AenderungsNr</c> field.
		///</summary>
		///<remarks>
		/// The underlying database column is a primary key column/// </remarks>
		public int AenderungsNr
		{
			get
			{
				// This key part has no nullable accessor. An unset value reads as zero.
				return GetInt32(AenderungsNrFieldID);
			}
			set
			{
				this[AenderungsNrFieldID] = value;
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>BelPosID</c> field.
		///</summary>
		///<remarks>
		/// The underlying database column is a primary key column/// </remarks>
		public int BelPosID
		{
			get
			{
				return GetInt32(BelPosIDFieldID);
			}
			set
			{
				this[BelPosIDFieldID] = value;
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Erfassungstyp</c> field.
		///</summary>
		///<remarks>
		/// The underlying database column is a primary key column/// </remarks>
		public int Erfassungstyp
		{
			get
			{
				return GetInt32(ErfassungstypFieldID);
			}
			set
			{
				this[ErfassungstypFieldID] = value;
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Mandant</c> field.
		///</summary>
		///<remarks>
		/// The underlying database column is a primary key column/// </remarks>
		public short Mandant
		{
			get
			{
				// The tenant key part is a short, unlike the other three int key parts. Every
				// Fetch and Delete overload takes it as short to match.
				return GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>BelID</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<int> BelID
		{
			get
			{
				return GetNullableInt32(BelIDFieldID);
			}
			set
			{
				this[BelIDFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>BelID</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int BelIDValue
		{
			get
			{
				// A null column reads as 0, so a real 0 cannot be told apart from a missing value.
				return GetInt32(BelIDFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>VorPosID</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<int> VorPosID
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
		///<summary>
		/// Gets the value of the <c>VorPosID</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int VorPosIDValue
		{
			get
			{
				return GetInt32(VorPosIDFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Index</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<int> Index
		{
			get
			{
				return GetNullableInt32(IndexFieldID);
			}
			set
			{
				this[IndexFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>Index</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int IndexValue
		{
			get
			{
				return GetInt32(IndexFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Position</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public string Position
		{
			get
			{
				// Returns null for a database null, while PositionValue gives an empty string
				// instead.
				return GetNullableString(PositionFieldID);
			}
			set
			{
				this[PositionFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>Position</c> field; if it is null, <c>String.Empty</c> is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string PositionValue
		{
			get
			{
				// Returns an empty string for null, so an empty value and a missing value look the
				// same.
				return GetString(PositionFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>PosType</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<short> PosType
		{
			get
			{
				return GetNullableInt16(PosTypeFieldID);
			}
			set
			{
				this[PosTypeFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>PosType</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short PosTypeValue
		{
			get
			{
				return GetInt16(PosTypeFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Status</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<short> Status
		{
			get
			{
				return GetNullableInt16(StatusFieldID);
			}
			set
			{
				this[StatusFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>Status</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short StatusValue
		{
			get
			{
				return GetInt16(StatusFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Artikelnummer</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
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
		///<summary>
		/// Gets the value of the <c>Artikelnummer</c> field; if it is null, <c>String.Empty</c> is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string ArtikelnummerValue
		{
			get
			{
				return GetString(ArtikelnummerFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>AuspraegungID</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<int> AuspraegungID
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
		///<summary>
		/// Gets the value of the <c>AuspraegungID</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int AuspraegungIDValue
		{
			get
			{
				return GetInt32(AuspraegungIDFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Artikelgruppe</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public string Artikelgruppe
		{
			get
			{
				return GetNullableString(ArtikelgruppeFieldID);
			}
			set
			{
				this[ArtikelgruppeFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>Artikelgruppe</c> field; if it is null, <c>String.Empty</c> is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string ArtikelgruppeValue
		{
			get
			{
				return GetString(ArtikelgruppeFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Hauptartikelgruppe</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public string Hauptartikelgruppe
		{
			get
			{
				return GetNullableString(HauptartikelgruppeFieldID);
			}
			set
			{
				this[HauptartikelgruppeFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>Hauptartikelgruppe</c> field; if it is null, <c>String.Empty</c> is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string HauptartikelgruppeValue
		{
			get
			{
				return GetString(HauptartikelgruppeFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Vaterartikelgruppe</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public string Vaterartikelgruppe
		{
			get
			{
				return GetNullableString(VaterartikelgruppeFieldID);
			}
			set
			{
				this[VaterartikelgruppeFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>Vaterartikelgruppe</c> field; if it is null, <c>String.Empty</c> is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string VaterartikelgruppeValue
		{
			get
			{
				return GetString(VaterartikelgruppeFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>StuecklistenTyp</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<short> StuecklistenTyp
		{
			get
			{
				return GetNullableInt16(StuecklistenTypFieldID);
			}
			set
			{
				this[StuecklistenTypFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>StuecklistenTyp</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short StuecklistenTypValue
		{
			get
			{
				return GetInt16(StuecklistenTypFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>StuecklistenAndruck</c> field.
		///</summary>
		public bool StuecklistenAndruck
		{
			get
			{
				// A null column reads as zero here, so a missing value cannot be told apart from
				// false.
				return Convert.ToBoolean(GetInt16(StuecklistenAndruckFieldID));
			}
			set
			{
				// Stored as a short, with -1 for true and 0 for false. Any nonzero value read back
				// counts as true, so a stored 1 also reads as true.
				if (value)
					this[StuecklistenAndruckFieldID] = (short)-1;
				else
					this[StuecklistenAndruckFieldID] = (short)0;
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Nachweispflicht</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<short> Nachweispflicht
		{
			get
			{
				return GetNullableInt16(NachweispflichtFieldID);
			}
			set
			{
				this[NachweispflichtFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>Nachweispflicht</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short NachweispflichtValue
		{
			get
			{
				return GetInt16(NachweispflichtFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Bezeichnung1</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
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
		///<summary>
		/// Gets the value of the <c>Bezeichnung1</c> field; if it is null, <c>String.Empty</c> is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string Bezeichnung1Value
		{
			get
			{
				return GetString(Bezeichnung1FieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Bezeichnung2</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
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
		///<summary>
		/// Gets the value of the <c>Bezeichnung2</c> field; if it is null, <c>String.Empty</c> is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string Bezeichnung2Value
		{
			get
			{
				return GetString(Bezeichnung2FieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Lieferwoche</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<int> Lieferwoche
		{
			get
			{
				return GetNullableInt32(LieferwocheFieldID);
			}
			set
			{
				this[LieferwocheFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>Lieferwoche</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int LieferwocheValue
		{
			get
			{
				return GetInt32(LieferwocheFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Liefertermin</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<DateTime> Liefertermin
		{
			get
			{
				// Returns null for a database null. LieferterminValue gives DateTime.MinValue
				// instead.
				return GetNullableDateTime(LieferterminFieldID);
			}
			set
			{
				this[LieferterminFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>Liefertermin</c> field; if it is null, <c>DateTime.MinValue</c> is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public DateTime LieferterminValue
		{
			get
			{
				// Returns DateTime.MinValue for null. Date comparisons treat a missing date as the
				// earliest possible date.
				return GetDateTime(LieferterminFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Steuercode</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<short> Steuercode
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
		///<summary>
		/// Gets the value of the <c>Steuercode</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short SteuercodeValue
		{
			get
			{
				return GetInt16(SteuercodeFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Steuerperiode</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<int> Steuerperiode
		{
			get
			{
				return GetNullableInt32(SteuerperiodeFieldID);
			}
			set
			{
				this[SteuerperiodeFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>Steuerperiode</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int SteuerperiodeValue
		{
			get
			{
				return GetInt32(SteuerperiodeFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Steuerklasse</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<short> Steuerklasse
		{
			get
			{
				return GetNullableInt16(SteuerklasseFieldID);
			}
			set
			{
				this[SteuerklasseFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>Steuerklasse</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short SteuerklasseValue
		{
			get
			{
				return GetInt16(SteuerklasseFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Erloescode</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<short> Erloescode
		{
			get
			{
				return GetNullableInt16(ErloescodeFieldID);
			}
			set
			{
				this[ErloescodeFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>Erloescode</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short ErloescodeValue
		{
			get
			{
				return GetInt16(ErloescodeFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Wareneinsatzcode</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<short> Wareneinsatzcode
		{
			get
			{
				return GetNullableInt16(WareneinsatzcodeFieldID);
			}
			set
			{
				this[WareneinsatzcodeFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>Wareneinsatzcode</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short WareneinsatzcodeValue
		{
			get
			{
				return GetInt16(WareneinsatzcodeFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Warenbestandcode</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<short> Warenbestandcode
		{
			get
			{
				return GetNullableInt16(WarenbestandcodeFieldID);
			}
			set
			{
				this[WarenbestandcodeFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>Warenbestandcode</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short WarenbestandcodeValue
		{
			get
			{
				return GetInt16(WarenbestandcodeFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Sachkonto</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public string Sachkonto
		{
			get
			{
				return GetNullableString(SachkontoFieldID);
			}
			set
			{
				this[SachkontoFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>Sachkonto</c> field; if it is null, <c>String.Empty</c> is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string SachkontoValue
		{
			get
			{
				return GetString(SachkontoFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>SachkontoWZ</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public string SachkontoWZ
		{
			get
			{
				return GetNullableString(SachkontoWZFieldID);
			}
			set
			{
				this[SachkontoWZFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>SachkontoWZ</c> field; if it is null, <c>String.Empty</c> is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string SachkontoWZValue
		{
			get
			{
				return GetString(SachkontoWZFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>SachkontoWB</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public string SachkontoWB
		{
			get
			{
				return GetNullableString(SachkontoWBFieldID);
			}
			set
			{
				this[SachkontoWBFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>SachkontoWB</c> field; if it is null, <c>String.Empty</c> is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string SachkontoWBValue
		{
			get
			{
				return GetString(SachkontoWBFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Kostenstelle</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public string Kostenstelle
		{
			get
			{
				return GetNullableString(KostenstelleFieldID);
			}
			set
			{
				this[KostenstelleFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>Kostenstelle</c> field; if it is null, <c>String.Empty</c> is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string KostenstelleValue
		{
			get
			{
				return GetString(KostenstelleFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Kostentraeger</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public string Kostentraeger
		{
			get
			{
				return GetNullableString(KostentraegerFieldID);
			}
			set
			{
				this[KostentraegerFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>Kostentraeger</c> field; if it is null, <c>String.Empty</c> is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string KostentraegerValue
		{
			get
			{
				return GetString(KostentraegerFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Einzelpreis</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<decimal> Einzelpreis
		{
			get
			{
				// Decimal price stays nullable here. EinzelpreisValue turns null into zero, which
				// would price the item at nothing.
				return GetNullableDecimal(EinzelpreisFieldID);
			}
			set
			{
				this[EinzelpreisFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>Einzelpreis</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal EinzelpreisValue
		{
			get
			{
				// A null price reads as 0, so totals built from this value count a missing price
				// as free.
				return GetDecimal(EinzelpreisFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>EinzelpreisNks</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<short> EinzelpreisNks
		{
			get
			{
				return GetNullableInt16(EinzelpreisNksFieldID);
			}
			set
			{
				this[EinzelpreisNksFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>EinzelpreisNks</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short EinzelpreisNksValue
		{
			get
			{
				return GetInt16(EinzelpreisNksFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>EinzelpreisManuell</c> field.
		///</summary>
		public bool EinzelpreisManuell
		{
			get
			{
				return Convert.ToBoolean(GetInt16(EinzelpreisManuellFieldID));
			}
			set
			{
				// The flag is written as -1 or 0 in a short column. The getter treats every
				// nonzero value, and only nonzero values, as true.
				if (value)
					this[EinzelpreisManuellFieldID] = (short)-1;
				else
					this[EinzelpreisManuellFieldID] = (short)0;
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>RabattfaehigPos</c> field.
		///</summary>
		public bool RabattfaehigPos
		{
			get
			{
				return Convert.ToBoolean(GetInt16(RabattfaehigPosFieldID));
			}
			set
			{
				// Kept in the same -1/0 short encoding as the other flags in this record, so
				// values written here read back consistently.
				if (value)
					this[RabattfaehigPosFieldID] = (short)-1;
				else
					this[RabattfaehigPosFieldID] = (short)0;
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>RabattfaehigArtikel</c> field.
		///</summary>
		public bool RabattfaehigArtikel
		{
			get
			{
				return Convert.ToBoolean(GetInt16(RabattfaehigArtikelFieldID));
			}
			set
			{
				// Uses the -1/0 short encoding. A null column reads through GetInt16 as zero, so
				// the flag then reads as false.
				if (value)
					this[RabattfaehigArtikelFieldID] = (short)-1;
				else
					this[RabattfaehigArtikelFieldID] = (short)0;
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Rabatt</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<decimal> Rabatt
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
		///<summary>
		/// Gets the value of the <c>Rabatt</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal RabattValue
		{
			get
			{
				return GetDecimal(RabattFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Rabattbetrag</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<decimal> Rabattbetrag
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
		///<summary>
		/// Gets the value of the <c>Rabattbetrag</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal RabattbetragValue
		{
			get
			{
				return GetDecimal(RabattbetragFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Gesamtpreis</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<decimal> Gesamtpreis
		{
			get
			{
				return GetNullableDecimal(GesamtpreisFieldID);
			}
			set
			{
				this[GesamtpreisFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>Gesamtpreis</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal GesamtpreisValue
		{
			get
			{
				return GetDecimal(GesamtpreisFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>GesamtpreisIntern</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<decimal> GesamtpreisIntern
		{
			get
			{
				return GetNullableDecimal(GesamtpreisInternFieldID);
			}
			set
			{
				this[GesamtpreisInternFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>GesamtpreisIntern</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal GesamtpreisInternValue
		{
			get
			{
				return GetDecimal(GesamtpreisInternFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>GesamtpreisInternBrutto</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<decimal> GesamtpreisInternBrutto
		{
			get
			{
				return GetNullableDecimal(GesamtpreisInternBruttoFieldID);
			}
			set
			{
				this[GesamtpreisInternBruttoFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>GesamtpreisInternBrutto</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal GesamtpreisInternBruttoValue
		{
			get
			{
				return GetDecimal(GesamtpreisInternBruttoFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>GesamtpreisInternEW</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<decimal> GesamtpreisInternEW
		{
			get
			{
				return GetNullableDecimal(GesamtpreisInternEWFieldID);
			}
			set
			{
				this[GesamtpreisInternEWFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>GesamtpreisInternEW</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal GesamtpreisInternEWValue
		{
			get
			{
				return GetDecimal(GesamtpreisInternEWFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>IstGewaehrleistung</c> field.
		///</summary>
		public bool IstGewaehrleistung
		{
			get
			{
				return Convert.ToBoolean(GetInt16(IstGewaehrleistungFieldID));
			}
			set
			{
				// Written as -1 or 0. Code that compares the raw column to 1 would miss rows this
				// setter marks true.
				if (value)
					this[IstGewaehrleistungFieldID] = (short)-1;
				else
					this[IstGewaehrleistungFieldID] = (short)0;
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>MittlererEK</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<decimal> MittlererEK
		{
			get
			{
				return GetNullableDecimal(MittlererEKFieldID);
			}
			set
			{
				this[MittlererEKFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>MittlererEK</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal MittlererEKValue
		{
			get
			{
				return GetDecimal(MittlererEKFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Roherloesberechnung</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<short> Roherloesberechnung
		{
			get
			{
				return GetNullableInt16(RoherloesberechnungFieldID);
			}
			set
			{
				this[RoherloesberechnungFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>Roherloesberechnung</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short RoherloesberechnungValue
		{
			get
			{
				return GetInt16(RoherloesberechnungFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Festpreis</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<int> Festpreis
		{
			get
			{
				return GetNullableInt32(FestpreisFieldID);
			}
			set
			{
				this[FestpreisFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>Festpreis</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int FestpreisValue
		{
			get
			{
				return GetInt32(FestpreisFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Roherloes</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<decimal> Roherloes
		{
			get
			{
				return GetNullableDecimal(RoherloesFieldID);
			}
			set
			{
				this[RoherloesFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>Roherloes</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal RoherloesValue
		{
			get
			{
				return GetDecimal(RoherloesFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Menge</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<decimal> Menge
		{
			get
			{
				return GetNullableDecimal(MengeFieldID);
			}
			set
			{
				this[MengeFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>Menge</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal MengeValue
		{
			get
			{
				// A null quantity reads as 0 through this accessor.
				return GetDecimal(MengeFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Mengeneinheit</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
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
		///<summary>
		/// Gets the value of the <c>Mengeneinheit</c> field; if it is null, <c>String.Empty</c> is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string MengeneinheitValue
		{
			get
			{
				return GetString(MengeneinheitFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>MengeArt</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<short> MengeArt
		{
			get
			{
				return GetNullableInt16(MengeArtFieldID);
			}
			set
			{
				this[MengeArtFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>MengeArt</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short MengeArtValue
		{
			get
			{
				return GetInt16(MengeArtFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>MengeBasis</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<decimal> MengeBasis
		{
			get
			{
				return GetNullableDecimal(MengeBasisFieldID);
			}
			set
			{
				this[MengeBasisFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>MengeBasis</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal MengeBasisValue
		{
			get
			{
				return GetDecimal(MengeBasisFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>MengeBasiseinheit</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public string MengeBasiseinheit
		{
			get
			{
				return GetNullableString(MengeBasiseinheitFieldID);
			}
			set
			{
				this[MengeBasiseinheitFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>MengeBasiseinheit</c> field; if it is null, <c>String.Empty</c> is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string MengeBasiseinheitValue
		{
			get
			{
				return GetString(MengeBasiseinheitFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>MengeBasisNKS</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<short> MengeBasisNKS
		{
			get
			{
				return GetNullableInt16(MengeBasisNKSFieldID);
			}
			set
			{
				this[MengeBasisNKSFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>MengeBasisNKS</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short MengeBasisNKSValue
		{
			get
			{
				return GetInt16(MengeBasisNKSFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>MengeVKEinheit</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public string MengeVKEinheit
		{
			get
			{
				return GetNullableString(MengeVKEinheitFieldID);
			}
			set
			{
				this[MengeVKEinheitFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>MengeVKEinheit</c> field; if it is null, <c>String.Empty</c> is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string MengeVKEinheitValue
		{
			get
			{
				return GetString(MengeVKEinheitFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>MengeVKUmrechnung</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<decimal> MengeVKUmrechnung
		{
			get
			{
				return GetNullableDecimal(MengeVKUmrechnungFieldID);
			}
			set
			{
				this[MengeVKUmrechnungFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>MengeVKUmrechnung</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal MengeVKUmrechnungValue
		{
			get
			{
				// A null conversion factor reads as 0. Multiplying by it zeroes the quantity, and
				// dividing by it throws.
				return GetDecimal(MengeVKUmrechnungFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>MengeVKBerechnung</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public string MengeVKBerechnung
		{
			get
			{
				return GetNullableString(MengeVKBerechnungFieldID);
			}
			set
			{
				this[MengeVKBerechnungFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>MengeVKBerechnung</c> field; if it is null, <c>String.Empty</c> is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string MengeVKBerechnungValue
		{
			get
			{
				return GetString(MengeVKBerechnungFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>MengeVKDimensionen</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public string MengeVKDimensionen
		{
			get
			{
				return GetNullableString(MengeVKDimensionenFieldID);
			}
			set
			{
				this[MengeVKDimensionenFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>MengeVKDimensionen</c> field; if it is null, <c>String.Empty</c> is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string MengeVKDimensionenValue
		{
			get
			{
				return GetString(MengeVKDimensionenFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>MengeVKNKS</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<short> MengeVKNKS
		{
			get
			{
				return GetNullableInt16(MengeVKNKSFieldID);
			}
			set
			{
				this[MengeVKNKSFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>MengeVKNKS</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short MengeVKNKSValue
		{
			get
			{
				return GetInt16(MengeVKNKSFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>MengeVPEinheit</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public string MengeVPEinheit
		{
			get
			{
				return GetNullableString(MengeVPEinheitFieldID);
			}
			set
			{
				this[MengeVPEinheitFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>MengeVPEinheit</c> field; if it is null, <c>String.Empty</c> is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string MengeVPEinheitValue
		{
			get
			{
				return GetString(MengeVPEinheitFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>MengeVPUmrechnung</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<decimal> MengeVPUmrechnung
		{
			get
			{
				return GetNullableDecimal(MengeVPUmrechnungFieldID);
			}
			set
			{
				this[MengeVPUmrechnungFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>MengeVPUmrechnung</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal MengeVPUmrechnungValue
		{
			get
			{
				// A null conversion factor reads as 0. Multiplying by it zeroes the quantity, and
				// dividing by it throws.
				return GetDecimal(MengeVPUmrechnungFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>MengeVPNKS</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<short> MengeVPNKS
		{
			get
			{
				return GetNullableInt16(MengeVPNKSFieldID);
			}
			set
			{
				this[MengeVPNKSFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>MengeVPNKS</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short MengeVPNKSValue
		{
			get
			{
				return GetInt16(MengeVPNKSFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Dimensionstext</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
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
		///<summary>
		/// Gets the value of the <c>Dimensionstext</c> field; if it is null, <c>String.Empty</c> is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string DimensionstextValue
		{
			get
			{
				return GetString(DimensionstextFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>DimensionstextHTML</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public string DimensionstextHTML
		{
			get
			{
				return GetNullableString(DimensionstextHTMLFieldID);
			}
			set
			{
				this[DimensionstextHTMLFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>DimensionstextHTML</c> field; if it is null, <c>String.Empty</c> is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string DimensionstextHTMLValue
		{
			get
			{
				return GetString(DimensionstextHTMLFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>DimensionstextRTF</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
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
		///<summary>
		/// Gets the value of the <c>DimensionstextRTF</c> field; if it is null, <c>String.Empty</c> is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string DimensionstextRTFValue
		{
			get
			{
				return GetString(DimensionstextRTFFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Langtext</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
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
		///<summary>
		/// Gets the value of the <c>Langtext</c> field; if it is null, <c>String.Empty</c> is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string LangtextValue
		{
			get
			{
				return GetString(LangtextFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>LangtextHTML</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public string LangtextHTML
		{
			get
			{
				return GetNullableString(LangtextHTMLFieldID);
			}
			set
			{
				this[LangtextHTMLFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>LangtextHTML</c> field; if it is null, <c>String.Empty</c> is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string LangtextHTMLValue
		{
			get
			{
				return GetString(LangtextHTMLFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>LangtextRTF</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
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
		///<summary>
		/// Gets the value of the <c>LangtextRTF</c> field; if it is null, <c>String.Empty</c> is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string LangtextRTFValue
		{
			get
			{
				return GetString(LangtextRTFFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Preiseinheit</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<int> Preiseinheit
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
		///<summary>
		/// Gets the value of the <c>Preiseinheit</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int PreiseinheitValue
		{
			get
			{
				// A null price unit reads as 0 here. Dividing by this value without a check would
				// throw for such rows.
				return GetInt32(PreiseinheitFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>IstErledigt</c> field.
		///</summary>
		public bool IstErledigt
		{
			get
			{
				return Convert.ToBoolean(GetInt16(IstErledigtFieldID));
			}
			set
			{
				// Stored in the -1/0 short form. Reading goes through Convert.ToBoolean, so any
				// nonzero value is true.
				if (value)
					this[IstErledigtFieldID] = (short)-1;
				else
					this[IstErledigtFieldID] = (short)0;
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Seitenumbruch</c> field.
		///</summary>
		public bool Seitenumbruch
		{
			get
			{
				return Convert.ToBoolean(GetInt16(SeitenumbruchFieldID));
			}
			set
			{
				// Stored in the -1/0 short form. Any nonzero value reads as true.
				if (value)
					this[SeitenumbruchFieldID] = (short)-1;
				else
					this[SeitenumbruchFieldID] = (short)0;
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Provisionsfaehig</c> field.
		///</summary>
		public bool Provisionsfaehig
		{
			get
			{
				return Convert.ToBoolean(GetInt16(ProvisionsfaehigFieldID));
			}
			set
			{
				// Stored in the -1/0 short form. Any nonzero value reads as true.
				if (value)
					this[ProvisionsfaehigFieldID] = (short)-1;
				else
					this[ProvisionsfaehigFieldID] = (short)0;
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Provisionssatz</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<decimal> Provisionssatz
		{
			get
			{
				return GetNullableDecimal(ProvisionssatzFieldID);
			}
			set
			{
				this[ProvisionssatzFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>Provisionssatz</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal ProvisionssatzValue
		{
			get
			{
				return GetDecimal(ProvisionssatzFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Provision</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<decimal> Provision
		{
			get
			{
				return GetNullableDecimal(ProvisionFieldID);
			}
			set
			{
				this[ProvisionFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>Provision</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal ProvisionValue
		{
			get
			{
				return GetDecimal(ProvisionFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Chargenpflicht</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<short> Chargenpflicht
		{
			get
			{
				return GetNullableInt16(ChargenpflichtFieldID);
			}
			set
			{
				this[ChargenpflichtFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>Chargenpflicht</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short ChargenpflichtValue
		{
			get
			{
				return GetInt16(ChargenpflichtFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Einzelgewicht</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<decimal> Einzelgewicht
		{
			get
			{
				return GetNullableDecimal(EinzelgewichtFieldID);
			}
			set
			{
				this[EinzelgewichtFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>Einzelgewicht</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal EinzelgewichtValue
		{
			get
			{
				return GetDecimal(EinzelgewichtFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Gesamtgewicht</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<decimal> Gesamtgewicht
		{
			get
			{
				return GetNullableDecimal(GesamtgewichtFieldID);
			}
			set
			{
				this[GesamtgewichtFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>Gesamtgewicht</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal GesamtgewichtValue
		{
			get
			{
				return GetDecimal(GesamtgewichtFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>MengeGPEinheit</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public string MengeGPEinheit
		{
			get
			{
				return GetNullableString(MengeGPEinheitFieldID);
			}
			set
			{
				this[MengeGPEinheitFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>MengeGPEinheit</c> field; if it is null, <c>String.Empty</c> is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string MengeGPEinheitValue
		{
			get
			{
				return GetString(MengeGPEinheitFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>MengeGPUmrechnung</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<decimal> MengeGPUmrechnung
		{
			get
			{
				return GetNullableDecimal(MengeGPUmrechnungFieldID);
			}
			set
			{
				this[MengeGPUmrechnungFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>MengeGPUmrechnung</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal MengeGPUmrechnungValue
		{
			get
			{
				// A null conversion factor reads as 0. Multiplying by it zeroes the quantity, and
				// dividing by it throws.
				return GetDecimal(MengeGPUmrechnungFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>GrundpreisBasis</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<decimal> GrundpreisBasis
		{
			get
			{
				return GetNullableDecimal(GrundpreisBasisFieldID);
			}
			set
			{
				this[GrundpreisBasisFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>GrundpreisBasis</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal GrundpreisBasisValue
		{
			get
			{
				return GetDecimal(GrundpreisBasisFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>IstReserviert</c> field.
		///</summary>
		public bool IstReserviert
		{
			get
			{
				return Convert.ToBoolean(GetInt16(IstReserviertFieldID));
			}
			set
			{
				// Stored in the -1/0 short form. Any nonzero value reads as true.
				if (value)
					this[IstReserviertFieldID] = (short)-1;
				else
					this[IstReserviertFieldID] = (short)0;
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Variantendruck</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<short> Variantendruck
		{
			get
			{
				return GetNullableInt16(VariantendruckFieldID);
			}
			set
			{
				this[VariantendruckFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>Variantendruck</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short VariantendruckValue
		{
			get
			{
				return GetInt16(VariantendruckFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Artikelart</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<short> Artikelart
		{
			get
			{
				return GetNullableInt16(ArtikelartFieldID);
			}
			set
			{
				this[ArtikelartFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>Artikelart</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short ArtikelartValue
		{
			get
			{
				return GetInt16(ArtikelartFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>RessourcenRef</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public string RessourcenRef
		{
			get
			{
				return GetNullableString(RessourcenRefFieldID);
			}
			set
			{
				this[RessourcenRefFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>RessourcenRef</c> field; if it is null, <c>String.Empty</c> is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string RessourcenRefValue
		{
			get
			{
				return GetString(RessourcenRefFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>BildTan</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<int> BildTan
		{
			get
			{
				return GetNullableInt32(BildTanFieldID);
			}
			set
			{
				this[BildTanFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>BildTan</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int BildTanValue
		{
			get
			{
				return GetInt32(BildTanFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>FibuTanAZ</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<int> FibuTanAZ
		{
			get
			{
				return GetNullableInt32(FibuTanAZFieldID);
			}
			set
			{
				this[FibuTanAZFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>FibuTanAZ</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int FibuTanAZValue
		{
			get
			{
				return GetInt32(FibuTanAZFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Lagerplatzzuordnung</c> field.
		///</summary>
		public bool Lagerplatzzuordnung
		{
			get
			{
				return Convert.ToBoolean(GetInt16(LagerplatzzuordnungFieldID));
			}
			set
			{
				// Stored in the -1/0 short form. Any nonzero value reads as true.
				if (value)
					this[LagerplatzzuordnungFieldID] = (short)-1;
				else
					this[LagerplatzzuordnungFieldID] = (short)0;
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>SaveStatus</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<int> SaveStatus
		{
			get
			{
				return GetNullableInt32(SaveStatusFieldID);
			}
			set
			{
				this[SaveStatusFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>SaveStatus</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int SaveStatusValue
		{
			get
			{
				return GetInt32(SaveStatusFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>ProjektEKBelPosID</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<int> ProjektEKBelPosID
		{
			get
			{
				return GetNullableInt32(ProjektEKBelPosIDFieldID);
			}
			set
			{
				this[ProjektEKBelPosIDFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>ProjektEKBelPosID</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int ProjektEKBelPosIDValue
		{
			get
			{
				return GetInt32(ProjektEKBelPosIDFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>GGBerechnet</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<decimal> GGBerechnet
		{
			get
			{
				return GetNullableDecimal(GGBerechnetFieldID);
			}
			set
			{
				this[GGBerechnetFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>GGBerechnet</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal GGBerechnetValue
		{
			get
			{
				return GetDecimal(GGBerechnetFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>GGErfuelltProjekt</c> field.
		///</summary>
		public bool GGErfuelltProjekt
		{
			get
			{
				return Convert.ToBoolean(GetInt16(GGErfuelltProjektFieldID));
			}
			set
			{
				// Stored in the -1/0 short form. Any nonzero value reads as true.
				if (value)
					this[GGErfuelltProjektFieldID] = (short)-1;
				else
					this[GGErfuelltProjektFieldID] = (short)0;
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>GGGeliefert</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<decimal> GGGeliefert
		{
			get
			{
				return GetNullableDecimal(GGGeliefertFieldID);
			}
			set
			{
				this[GGGeliefertFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>GGGeliefert</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal GGGeliefertValue
		{
			get
			{
				return GetDecimal(GGGeliefertFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>GGBestellt</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<decimal> GGBestellt
		{
			get
			{
				return GetNullableDecimal(GGBestelltFieldID);
			}
			set
			{
				this[GGBestelltFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>GGBestellt</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal GGBestelltValue
		{
			get
			{
				return GetDecimal(GGBestelltFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>UrsprungsID</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<int> UrsprungsID
		{
			get
			{
				return GetNullableInt32(UrsprungsIDFieldID);
			}
			set
			{
				this[UrsprungsIDFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>UrsprungsID</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int UrsprungsIDValue
		{
			get
			{
				return GetInt32(UrsprungsIDFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>ZubehoerKennung</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<short> ZubehoerKennung
		{
			get
			{
				return GetNullableInt16(ZubehoerKennungFieldID);
			}
			set
			{
				this[ZubehoerKennungFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>ZubehoerKennung</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short ZubehoerKennungValue
		{
			get
			{
				return GetInt16(ZubehoerKennungFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>ZubehoerText</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public string ZubehoerText
		{
			get
			{
				return GetNullableString(ZubehoerTextFieldID);
			}
			set
			{
				this[ZubehoerTextFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>ZubehoerText</c> field; if it is null, <c>String.Empty</c> is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string ZubehoerTextValue
		{
			get
			{
				return GetString(ZubehoerTextFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>ZubehoerTextHTML</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public string ZubehoerTextHTML
		{
			get
			{
				return GetNullableString(ZubehoerTextHTMLFieldID);
			}
			set
			{
				this[ZubehoerTextHTMLFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>ZubehoerTextHTML</c> field; if it is null, <c>String.Empty</c> is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string ZubehoerTextHTMLValue
		{
			get
			{
				return GetString(ZubehoerTextHTMLFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>ZubehoerTextRTF</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public string ZubehoerTextRTF
		{
			get
			{
				return GetNullableString(ZubehoerTextRTFFieldID);
			}
			set
			{
				this[ZubehoerTextRTFFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>ZubehoerTextRTF</c> field; if it is null, <c>String.Empty</c> is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string ZubehoerTextRTFValue
		{
			get
			{
				return GetString(ZubehoerTextRTFFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>ZubehoerID</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<int> ZubehoerID
		{
			get
			{
				return GetNullableInt32(ZubehoerIDFieldID);
			}
			set
			{
				this[ZubehoerIDFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>ZubehoerID</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int ZubehoerIDValue
		{
			get
			{
				return GetInt32(ZubehoerIDFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Artikelmemo</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public string Artikelmemo
		{
			get
			{
				return GetNullableString(ArtikelmemoFieldID);
			}
			set
			{
				this[ArtikelmemoFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>Artikelmemo</c> field; if it is null, <c>String.Empty</c> is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string ArtikelmemoValue
		{
			get
			{
				return GetString(ArtikelmemoFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>MittlererEKManuell</c> field.
		///</summary>
		public bool MittlererEKManuell
		{
			get
			{
				return Convert.ToBoolean(GetInt16(MittlererEKManuellFieldID));
			}
			set
			{
				// Stored in the -1/0 short form. Any nonzero value reads as true.
				if (value)
					this[MittlererEKManuellFieldID] = (short)-1;
				else
					this[MittlererEKManuellFieldID] = (short)0;
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Einzeleigenmasse</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<decimal> Einzeleigenmasse
		{
			get
			{
				return GetNullableDecimal(EinzeleigenmasseFieldID);
			}
			set
			{
				this[EinzeleigenmasseFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>Einzeleigenmasse</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal EinzeleigenmasseValue
		{
			get
			{
				return GetDecimal(EinzeleigenmasseFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Gesamteigenmasse</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<decimal> Gesamteigenmasse
		{
			get
			{
				return GetNullableDecimal(GesamteigenmasseFieldID);
			}
			set
			{
				this[GesamteigenmasseFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>Gesamteigenmasse</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal GesamteigenmasseValue
		{
			get
			{
				return GetDecimal(GesamteigenmasseFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>SCKennzeichen</c> field.
		///</summary>
		///<remarks>
		/// This property supports nullability. When the underlying database field's value is null,
		/// <c>null</c> will be returned.
		/// This code was generated and will overwritten; any changes that you make will be lost./// </remarks>
		public Nullable<short> SCKennzeichen
		{
			get
			{
				return GetNullableInt16(SCKennzeichenFieldID);
			}
			set
			{
				this[SCKennzeichenFieldID] = value;
			}
		}
		///<summary>
		/// Gets the value of the <c>SCKennzeichen</c> field; if it is null, zero is returned.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short SCKennzeichenValue
		{
			get
			{
				return GetInt16(SCKennzeichenFieldID);
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>IstSkontierfaehig</c> field.
		///</summary>
		public bool IstSkontierfaehig
		{
			get
			{
				return Convert.ToBoolean(GetInt16(IstSkontierfaehigFieldID));
			}
			set
			{
				// Stored in the -1/0 short form. Any nonzero value reads as true.
				if (value)
					this[IstSkontierfaehigFieldID] = (short)-1;
				else
					this[IstSkontierfaehigFieldID] = (short)0;
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>BezugPosition</c> field.
		///</summary>
		public int BezugPosition
		{
			get
			{
				// There is no nullable twin for this field, so a null column comes back as zero.
				// Zero cannot be told apart from a stored zero.
				return GetInt32(BezugPositionFieldID);
			}
			set
			{
				this[BezugPositionFieldID] = value;
			}
		}

		///<summary>
		/// Gets or sets the value of the <c>Timestamp</c> field.
		///</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				// Holds the raw row-version bytes that are read back from the table. It is hidden
				// from data binding, so grids and designers do not show or edit it.
				return GetBytes(TimestampFieldID);
			}
			set
			{
				// The byte array is stored as given. Changing it after assignment may affect the
				// stored value, because no copy is made here.
				this[TimestampFieldID] = value;
			}
		}

		///<summary>
		/// Gets the type of entity represented by this instance.
		///</summary>
		///<value>
		/// <see cref="Type" />
		///</value>
		///<seealso cref="EntityType" />
		public override Type EntityType
		{
			get
			{
				// Reports this concrete type, so the adapter can map the instance to its table
				// even when it is held as a base type.
				return typeof( ArchivPJPosItem );
			}
		}

		///<summary>
		/// Creates a transient instance of <see cref="ArchivPJPosItem" />.
		///</summary>
		///<returns>
		/// A <see cref="ArchivPJPosItem" /> instance.
		///</returns>
		///<remarks>
		/// After created, the entity is attached to the specified <paramref name="adapter" />.
		///</remarks>
		///<param name="adapter">
		/// The <see cref="IEntityAdapter" /> instance to which the returned entity will
		/// be attached.
		///</param>
		///<param name="aenderungsNr">
		/// A value for the <see cref="AenderungsNr" /> property.
		///</param>
		///<param name="belPosID">
		/// A value for the <see cref="BelPosID" /> property.
		///</param>
		///<param name="erfassungstyp">
		/// A value for the <see cref="Erfassungstyp" /> property.
		///</param>
		///<param name="mandant">
		/// A value for the <see cref="Mandant" /> property.
		///</param>
		public static ArchivPJPosItem Create(IEntityAdapter adapter, int aenderungsNr, int belPosID, int erfassungstyp, short mandant)
		{
			// The adapter is assigned in the object initializer, which runs after the key
			// constructor has set the four key fields. The entity is built but not written to the
			// database here.
			return new ArchivPJPosItem(aenderungsNr, belPosID, erfassungstyp, mandant){ Adapter = adapter };
		}

		///<summary>
		/// Executes a fetch operation to try to find a row in the database table that matches
		/// the required parameters and returns the result as an <see cref="ArchivPJPosItem" /> instance.
		///</summary>
		///<returns>
		/// An <see cref="ArchivPJPosItem" /> instance containing the fetched data.
		/// If no matching row was found, this instance will be empty, and its <see cref="IEntity.IsNew" /> property
		/// will return <c>true</c>.
		///</returns>
		///<param name="adapter">
		/// The <see cref="IEntityAdapter" /> instance to which the fetched entity will
		/// be attached.
		///</param>
		///<param name="aenderungsNr">
		/// The primary key's <see cref="AenderungsNr" /> component.
		///</param>
		///<param name="belPosID">
		/// The primary key's <see cref="BelPosID" /> component.
		///</param>
		///<param name="erfassungstyp">
		/// The primary key's <see cref="Erfassungstyp" /> component.
		///</param>
		///<param name="mandant">
		/// The primary key's <see cref="Mandant" /> component.
		///</param>
		public static ArchivPJPosItem Fetch(IEntityAdapter adapter, int aenderungsNr, int belPosID, int erfassungstyp, short mandant)
		{
			// Defaults to a normal committed read. Callers who need a dirty read must use the
			// overload that takes the extra flag.
			return ArchivPJPosItem.Fetch(adapter, aenderungsNr, belPosID, erfassungstyp, mandant, false);
		}

		///<summary>
		/// Executes a fetch operation to try to find a row in the database table that matches
		/// the required parameters and returns the result as an <see cref="ArchivPJPosItem" /> instance.
		///</summary>
		///<returns>
		/// An <see cref="ArchivPJPosItem" /> instance containing the fetched data.
		/// If no matching row was found, this instance will be empty, and its <see cref="IEntity.IsNew" /> property
		/// will return <c>true</c>.
		///</returns>
		///<param name="adapter">
		/// The <see cref="IEntityAdapter" /> instance to which the fetched entity will
		/// be attached.
		///</param>
		///<param name="aenderungsNr">
		/// The primary key's <see cref="AenderungsNr" /> component.
		///</param>
		///<param name="belPosID">
		/// The primary key's <see cref="BelPosID" /> component.
		///</param>
		///<param name="erfassungstyp">
		/// The primary key's <see cref="Erfassungstyp" /> component.
		///</param>
		///<param name="mandant">
		/// The primary key's <see cref="Mandant" /> component.
		///</param>
		///<param name="uncommittedSnapshot">
		/// Enable dirty read / read uncommitted.
		///</param>
		public static ArchivPJPosItem Fetch(IEntityAdapter adapter, int aenderungsNr, int belPosID, int erfassungstyp, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			// This is set on the same parameter list that carries the key clauses, so the
			// read-uncommitted choice travels with this one fetch only.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// All four key parts are added every time. Together they identify one row, and the
			// criteria-based fetch requires a parameter for each key field.
			parameters.AddClauseParameter(ArchivPJPosItem.AenderungsNrFieldID, aenderungsNr);
			parameters.AddClauseParameter(ArchivPJPosItem.BelPosIDFieldID, belPosID);
			parameters.AddClauseParameter(ArchivPJPosItem.ErfassungstypFieldID, erfassungstyp);
			parameters.AddClauseParameter(ArchivPJPosItem.MandantFieldID, mandant);
			// The work goes to the criteria-based overload, so key fetches and custom-criteria
			// fetches share one path through the adapter.
			return ArchivPJPosItem.Fetch(adapter, parameters);
		}

		///<summary>
		/// Executes a fetch operation to try to find a row in the database table that matches
		/// the specified list of criteria, and returns the result as an <see cref="ArchivPJPosItem" /> instance.
		///</summary>
		///<returns>
		/// An <see cref="ArchivPJPosItem" /> instance containing the fetched data.
		/// If no matching row was found, this instance will be empty, and its <see cref="IEntity.IsNew" /> property
		/// will return <c>true</c>.
		///</returns>
		///<param name="adapter">
		/// The <see cref="IEntityAdapter" /> instance to which the fetched entity will
		/// be attached.
		///</param>
		///<param name="parameters">
		/// A <see cref="QueryParameterList" /> instance that contains parameters
		/// used to constrain the fetch operation.
		/// A <see cref="QueryParameter" /> for each field of the primary key must be provided.
		///</param>
		///<exception cref="InvalidOperationException">
		/// Condition<br />
		/// A required query parameter is missing.<br />
		///</exception>
		public static ArchivPJPosItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// When no row matches, an empty entity is returned whose IsNew is true, not null.
			// Callers must check IsNew rather than test for null.
			return adapter.Fetch<ArchivPJPosItem>(parameters);
		}

		///<summary>
		/// Executes a <see cref="IEntityAdapter.TryDelete(IEntityItem)" /> operation in order to delete a row in the ArchivPJPos database table that matches the specified primary key.
		///</summary>
		///<returns>
		/// <c>true</c> if the database row was successfully deleted;
		/// otherwise <c>false</c>.
		/// <para>If no matching row exists to be deleted, the value returned by this method
		/// depends on the setting of the adapter's <see cref="IEntityAdapter.LooseConcurrencyEnabled" /> property:
		/// if this property is on (the default), this method will return <c>true</c> (silent success);
		/// otherwise this method will return <c>false</c>.</para>
		///</returns>
		///<param name="adapter">
		/// The <see cref="IEntityAdapter" /> instance that exposes the data access layer.
		///</param>
		///<param name="aenderungsNr">
		/// A value for the <see cref="AenderungsNr" /> property.
		///</param>
		///<param name="belPosID">
		/// A value for the <see cref="BelPosID" /> property.
		///</param>
		///<param name="erfassungstyp">
		/// A value for the <see cref="Erfassungstyp" /> property.
		///</param>
		///<param name="mandant">
		/// A value for the <see cref="Mandant" /> property.
		///</param>
		public static bool Delete(IEntityAdapter adapter, int aenderungsNr, int belPosID, int erfassungstyp, short mandant)
		{
			// Only the four key fields are set on this instance, so the delete can find the row by
			// primary key alone. No other column needs loading first.
			ArchivPJPosItem dummy = new ArchivPJPosItem(aenderungsNr, belPosID, erfassungstyp, mandant);
			// Only the success flag of the delete result is passed on. For a missing row the
			// outcome depends on the adapter's loose-concurrency setting, as the remarks above
			// describe.
			return adapter.TryDelete(dummy).IsSucceeded;
		}

		#region Constrained Data

		#region Overrides of EntityItem

		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion

		#endregion
	}
}
