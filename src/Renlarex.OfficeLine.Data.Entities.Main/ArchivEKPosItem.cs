using System;
using System.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Instances of this Class represent elements of EntityClass ArchivEKPosItem.
	/// </summary>
	[Serializable()]
	public class ArchivEKPosItem : EntityItem
	{
		/// <summary>
		/// ID for the field AenderungsNr of type int
		/// </summary>
		public const string AenderungsNrFieldID = "AenderungsNr";
		/// <summary>
		/// ID for the field BelPosID of type int
		/// </summary>
		public const string BelPosIDFieldID = "BelPosID";
		/// <summary>
		/// ID for the field Mandant of type short
		/// </summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// ID for the field BelID of type int
		/// </summary>
		public const string BelIDFieldID = "BelID";
		/// <summary>
		/// ID for the field VorPosID of type int
		/// </summary>
		public const string VorPosIDFieldID = "VorPosID";
		/// <summary>
		/// ID for the field Index of type int
		/// </summary>
		public const string IndexFieldID = "Index";
		/// <summary>
		/// ID for the field Position of type string
		/// </summary>
		public const string PositionFieldID = "Position";
		/// <summary>
		/// ID for the field PosType of type short
		/// </summary>
		public const string PosTypeFieldID = "PosType";
		/// <summary>
		/// ID for the field Artikelnummer of type string
		/// </summary>
		public const string ArtikelnummerFieldID = "Artikelnummer";
		/// <summary>
		/// ID for the field AuspraegungID of type int
		/// </summary>
		public const string AuspraegungIDFieldID = "AuspraegungID";
		/// <summary>
		/// ID for the field Artikelgruppe of type string
		/// </summary>
		public const string ArtikelgruppeFieldID = "Artikelgruppe";
		/// <summary>
		/// ID for the field Hauptartikelgruppe of type string
		/// </summary>
		public const string HauptartikelgruppeFieldID = "Hauptartikelgruppe";
		/// <summary>
		/// ID for the field Vaterartikelgruppe of type string
		/// </summary>
		public const string VaterartikelgruppeFieldID = "Vaterartikelgruppe";
		/// <summary>
		/// ID for the field StuecklistenTyp of type short
		/// </summary>
		public const string StuecklistenTypFieldID = "StuecklistenTyp";
		/// <summary>
		/// ID for the field Projektnummer of type string
		/// </summary>
		public const string ProjektnummerFieldID = "Projektnummer";
		/// <summary>
		/// ID for the field Bezeichnung1 of type string
		/// </summary>
		public const string Bezeichnung1FieldID = "Bezeichnung1";
		/// <summary>
		/// ID for the field Bezeichnung2 of type string
		/// </summary>
		public const string Bezeichnung2FieldID = "Bezeichnung2";
		/// <summary>
		/// ID for the field Steuercode of type short
		/// </summary>
		public const string SteuercodeFieldID = "Steuercode";
		/// <summary>
		/// ID for the field Steuerperiode of type int
		/// </summary>
		public const string SteuerperiodeFieldID = "Steuerperiode";
		/// <summary>
		/// ID for the field Steuerklasse of type short
		/// </summary>
		public const string SteuerklasseFieldID = "Steuerklasse";
		/// <summary>
		/// ID for the field Erloescode of type short
		/// </summary>
		public const string ErloescodeFieldID = "Erloescode";
		/// <summary>
		/// ID for the field Kostenstelle of type string
		/// </summary>
		public const string KostenstelleFieldID = "Kostenstelle";
		/// <summary>
		/// ID for the field Kostentraeger of type string
		/// </summary>
		public const string KostentraegerFieldID = "Kostentraeger";
		/// <summary>
		/// ID for the field Dimensionstext of type string
		/// </summary>
		public const string DimensionstextFieldID = "Dimensionstext";
		/// <summary>
		/// ID for the field DimensionstextHTML of type string
		/// </summary>
		public const string DimensionstextHTMLFieldID = "DimensionstextHTML";
		/// <summary>
		/// ID for the field DimensionstextRTF of type string
		/// </summary>
		public const string DimensionstextRTFFieldID = "DimensionstextRTF";
		/// <summary>
		/// ID for the field Langtext of type string
		/// </summary>
		public const string LangtextFieldID = "Langtext";
		/// <summary>
		/// ID for the field LangtextHTML of type string
		/// </summary>
		public const string LangtextHTMLFieldID = "LangtextHTML";
		/// <summary>
		/// ID for the field LangtextRTF of type string
		/// </summary>
		public const string LangtextRTFFieldID = "LangtextRTF";
		/// <summary>
		/// ID for the field Lieferwoche of type int
		/// </summary>
		public const string LieferwocheFieldID = "Lieferwoche";
		/// <summary>
		/// ID for the field Liefertermin of type DateTime
		/// </summary>
		public const string LieferterminFieldID = "Liefertermin";
		/// <summary>
		/// ID for the field AlterLiefertermin of type DateTime
		/// </summary>
		public const string AlterLieferterminFieldID = "AlterLiefertermin";
		/// <summary>
		/// ID for the field Lieferavis of type bool
		/// </summary>
		public const string LieferavisFieldID = "Lieferavis";
		/// <summary>
		/// ID for the field Einzelpreis of type decimal
		/// </summary>
		public const string EinzelpreisFieldID = "Einzelpreis";
		/// <summary>
		/// ID for the field EinzelpreisNks of type short
		/// </summary>
		public const string EinzelpreisNksFieldID = "EinzelpreisNks";
		/// <summary>
		/// ID for the field EinzelpreisManuell of type bool
		/// </summary>
		public const string EinzelpreisManuellFieldID = "EinzelpreisManuell";
		/// <summary>
		/// ID for the field Rabatt of type decimal
		/// </summary>
		public const string RabattFieldID = "Rabatt";
		/// <summary>
		/// ID for the field Rabattbetrag of type decimal
		/// </summary>
		public const string RabattbetragFieldID = "Rabattbetrag";
		/// <summary>
		/// ID for the field Gesamtpreis of type decimal
		/// </summary>
		public const string GesamtpreisFieldID = "Gesamtpreis";
		/// <summary>
		/// ID for the field GesamtpreisIntern of type decimal
		/// </summary>
		public const string GesamtpreisInternFieldID = "GesamtpreisIntern";
		/// <summary>
		/// ID for the field GesamtpreisInternBrutto of type decimal
		/// </summary>
		public const string GesamtpreisInternBruttoFieldID = "GesamtpreisInternBrutto";
		/// <summary>
		/// ID for the field GesamtpreisInternEW of type decimal
		/// </summary>
		public const string GesamtpreisInternEWFieldID = "GesamtpreisInternEW";
		/// <summary>
		/// ID for the field Menge of type decimal
		/// </summary>
		public const string MengeFieldID = "Menge";
		/// <summary>
		/// ID for the field Mengeneinheit of type string
		/// </summary>
		public const string MengeneinheitFieldID = "Mengeneinheit";
		/// <summary>
		/// ID for the field MengeArt of type short
		/// </summary>
		public const string MengeArtFieldID = "MengeArt";
		/// <summary>
		/// ID for the field MengeBasis of type decimal
		/// </summary>
		public const string MengeBasisFieldID = "MengeBasis";
		/// <summary>
		/// ID for the field MengeBasiseinheit of type string
		/// </summary>
		public const string MengeBasiseinheitFieldID = "MengeBasiseinheit";
		/// <summary>
		/// ID for the field MengeBasisNKS of type short
		/// </summary>
		public const string MengeBasisNKSFieldID = "MengeBasisNKS";
		/// <summary>
		/// ID for the field MengeEKEinheit of type string
		/// </summary>
		public const string MengeEKEinheitFieldID = "MengeEKEinheit";
		/// <summary>
		/// ID for the field MengeEKUmrechnung of type decimal
		/// </summary>
		public const string MengeEKUmrechnungFieldID = "MengeEKUmrechnung";
		/// <summary>
		/// ID for the field MengeEKBerechnung of type string
		/// </summary>
		public const string MengeEKBerechnungFieldID = "MengeEKBerechnung";
		/// <summary>
		/// ID for the field MengeEKDimensionen of type string
		/// </summary>
		public const string MengeEKDimensionenFieldID = "MengeEKDimensionen";
		/// <summary>
		/// ID for the field MengeEKNKS of type short
		/// </summary>
		public const string MengeEKNKSFieldID = "MengeEKNKS";
		/// <summary>
		/// ID for the field MengeEKGebinde of type decimal
		/// </summary>
		public const string MengeEKGebindeFieldID = "MengeEKGebinde";
		/// <summary>
		/// ID for the field MengeEKMindest of type decimal
		/// </summary>
		public const string MengeEKMindestFieldID = "MengeEKMindest";
		/// <summary>
		/// ID for the field Preiseinheit of type int
		/// </summary>
		public const string PreiseinheitFieldID = "Preiseinheit";
		/// <summary>
		/// ID for the field IstErledigt of type bool
		/// </summary>
		public const string IstErledigtFieldID = "IstErledigt";
		/// <summary>
		/// ID for the field Seitenumbruch of type bool
		/// </summary>
		public const string SeitenumbruchFieldID = "Seitenumbruch";
		/// <summary>
		/// ID for the field Referenzbezeichnung1 of type string
		/// </summary>
		public const string Referenzbezeichnung1FieldID = "Referenzbezeichnung1";
		/// <summary>
		/// ID for the field Referenzbezeichnung2 of type string
		/// </summary>
		public const string Referenzbezeichnung2FieldID = "Referenzbezeichnung2";
		/// <summary>
		/// ID for the field Bestellnummer of type string
		/// </summary>
		public const string BestellnummerFieldID = "Bestellnummer";
		/// <summary>
		/// ID for the field Nachweispflicht of type short
		/// </summary>
		public const string NachweispflichtFieldID = "Nachweispflicht";
		/// <summary>
		/// ID for the field Sachkonto of type string
		/// </summary>
		public const string SachkontoFieldID = "Sachkonto";
		/// <summary>
		/// ID for the field Chargenpflicht of type short
		/// </summary>
		public const string ChargenpflichtFieldID = "Chargenpflicht";
		/// <summary>
		/// ID for the field Variantendruck of type short
		/// </summary>
		public const string VariantendruckFieldID = "Variantendruck";
		/// <summary>
		/// ID for the field Artikelart of type short
		/// </summary>
		public const string ArtikelartFieldID = "Artikelart";
		/// <summary>
		/// ID for the field RessourcenRef of type string
		/// </summary>
		public const string RessourcenRefFieldID = "RessourcenRef";
		/// <summary>
		/// ID for the field BildTan of type int
		/// </summary>
		public const string BildTanFieldID = "BildTan";
		/// <summary>
		/// ID for the field Lagerplatzzuordnung of type bool
		/// </summary>
		public const string LagerplatzzuordnungFieldID = "Lagerplatzzuordnung";
		/// <summary>
		/// ID for the field SaveStatus of type int
		/// </summary>
		public const string SaveStatusFieldID = "SaveStatus";
		/// <summary>
		/// ID for the field Mahnstufe of type short
		/// </summary>
		public const string MahnstufeFieldID = "Mahnstufe";
		/// <summary>
		/// ID for the field LetzteMahnung of type DateTime
		/// </summary>
		public const string LetzteMahnungFieldID = "LetzteMahnung";
		/// <summary>
		/// ID for the field Fristsetzung of type DateTime
		/// </summary>
		public const string FristsetzungFieldID = "Fristsetzung";
		/// <summary>
		/// ID for the field Artikelmemo of type string
		/// </summary>
		public const string ArtikelmemoFieldID = "Artikelmemo";
		/// <summary>
		/// ID for the field Einzeleigenmasse of type decimal
		/// </summary>
		public const string EinzeleigenmasseFieldID = "Einzeleigenmasse";
		/// <summary>
		/// ID for the field Gesamteigenmasse of type decimal
		/// </summary>
		public const string GesamteigenmasseFieldID = "Gesamteigenmasse";
		/// <summary>
		/// ID for the field SCKennzeichen of type short
		/// </summary>
		public const string SCKennzeichenFieldID = "SCKennzeichen";
		/// <summary>
		/// ID for the field IstSkontierfaehig of type bool
		/// </summary>
		public const string IstSkontierfaehigFieldID = "IstSkontierfaehig";
		/// <summary>
		/// ID for the field BezugPosition of type int
		/// </summary>
		public const string BezugPositionFieldID = "BezugPosition";
		/// <summary>
		/// ID for the field Timestamp of type byte[]
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		
		
		/// <summary>
		/// Initializes a new instance of the Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosItem class.
		/// </summary>
		public ArchivEKPosItem() : base()
		{
		}
		
		
		/// <summary>
		/// Initializes a new instance of the Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosItem class that based on the supplied
		/// "field values".
		/// </summary>
		public ArchivEKPosItem(int aenderungsNr, int belPosID, short mandant) : base()
		{
			// These three values form the key used by Fetch and Delete; a record built with any of
			// them left unset will not match its stored row.
			this.AenderungsNr = aenderungsNr;
			this.BelPosID = belPosID;
			this.Mandant = mandant;
		}
		
		
		
		/// <summary>
		/// Initializes a new instance of the Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosItem class based on the supplied Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosItem to clone.
		/// </summary>
		public ArchivEKPosItem(ArchivEKPosItem source) : base()
		{
			// Copies the field values of the source through the base class, so the new record
			// starts with the same key and columns.
			base.Clone(source);
		}
		
		
		/// <summary>
		/// Gets or sets the value of the field "AenderungsNr".
		/// <br/>
		/// Field name: AenderungsNr<br/>
		/// Field type: int
		/// </summary>
		public int AenderungsNr
		{
			// Exposed as non-nullable because it is part of the key.
			get { return GetInt32(AenderungsNrFieldID);}
			set { this[AenderungsNrFieldID] = value;}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "BelPosID".
		/// <br/>
		/// Field name: BelPosID<br/>
		/// Field type: int
		/// </summary>
		public int BelPosID
		{
			get { return GetInt32(BelPosIDFieldID);}
			set { this[BelPosIDFieldID] = value;}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Mandant".
		/// <br/>
		/// Field name: Mandant<br/>
		/// Field type: short
		/// </summary>
		public short Mandant
		{
			get { return GetInt16(MandantFieldID);}
			set { this[MandantFieldID] = value;}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "BelID".
		/// <br/>
		/// Field name: BelID<br/>
		/// Field type: int
		/// </summary>
		public int? BelID
		{
			get { return GetNullableInt32(BelIDFieldID);}
			set { this[BelIDFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "BelID" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: BelID<br/>
		/// Field type: int
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int BelIDValue 
		{
			// Returns 0 when the column is null, so 0 here cannot tell an empty column from a
			// stored zero; use BelID when that matters.
			get { return GetInt32(BelIDFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "VorPosID".
		/// <br/>
		/// Field name: VorPosID<br/>
		/// Field type: int
		/// </summary>
		public int? VorPosID
		{
			get { return GetNullableInt32(VorPosIDFieldID);}
			set { this[VorPosIDFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "VorPosID" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: VorPosID<br/>
		/// Field type: int
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int VorPosIDValue 
		{
			// Null reads as 0 here; use VorPosID to tell null from zero.
			get { return GetInt32(VorPosIDFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Index".
		/// <br/>
		/// Field name: Index<br/>
		/// Field type: int
		/// </summary>
		public int? Index
		{
			get { return GetNullableInt32(IndexFieldID);}
			set { this[IndexFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Index" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: Index<br/>
		/// Field type: int
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int IndexValue 
		{
			// Null reads as 0 here; use Index to tell null from zero.
			get { return GetInt32(IndexFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Position".
		/// <br/>
		/// Field name: Position<br/>
		/// Field type: string
		/// </summary>
		public string Position
		{
			get { return GetNullableString(PositionFieldID);}
			set { this[PositionFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Position" or empty string if the nullable value is null.
		/// <br/>
		/// Field name: Position<br/>
		/// Field type: string
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string PositionValue 
		{
			// Null reads as an empty string here; use Position to tell null from empty.
			get { return GetString(PositionFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "PosType".
		/// <br/>
		/// Field name: PosType<br/>
		/// Field type: short
		/// </summary>
		public short? PosType
		{
			get { return GetNullableInt16(PosTypeFieldID);}
			set { this[PosTypeFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "PosType" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: PosType<br/>
		/// Field type: short
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public short PosTypeValue 
		{
			get { return GetInt16(PosTypeFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Artikelnummer".
		/// <br/>
		/// Field name: Artikelnummer<br/>
		/// Field type: string
		/// </summary>
		public string Artikelnummer
		{
			get { return GetNullableString(ArtikelnummerFieldID);}
			set { this[ArtikelnummerFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Artikelnummer" or empty string if the nullable value is null.
		/// <br/>
		/// Field name: Artikelnummer<br/>
		/// Field type: string
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string ArtikelnummerValue 
		{
			get { return GetString(ArtikelnummerFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "AuspraegungID".
		/// <br/>
		/// Field name: AuspraegungID<br/>
		/// Field type: int
		/// </summary>
		public int? AuspraegungID
		{
			get { return GetNullableInt32(AuspraegungIDFieldID);}
			set { this[AuspraegungIDFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "AuspraegungID" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: AuspraegungID<br/>
		/// Field type: int
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int AuspraegungIDValue 
		{
			get { return GetInt32(AuspraegungIDFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Artikelgruppe".
		/// <br/>
		/// Field name: Artikelgruppe<br/>
		/// Field type: string
		/// </summary>
		public string Artikelgruppe
		{
			get { return GetNullableString(ArtikelgruppeFieldID);}
			set { this[ArtikelgruppeFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Artikelgruppe" or empty string if the nullable value is null.
		/// <br/>
		/// Field name: Artikelgruppe<br/>
		/// Field type: string
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string ArtikelgruppeValue 
		{
			get { return GetString(ArtikelgruppeFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Hauptartikelgruppe".
		/// <br/>
		/// Field name: Hauptartikelgruppe<br/>
		/// Field type: string
		/// </summary>
		public string Hauptartikelgruppe
		{
			get { return GetNullableString(HauptartikelgruppeFieldID);}
			set { this[HauptartikelgruppeFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Hauptartikelgruppe" or empty string if the nullable value is null.
		/// <br/>
		/// Field name: Hauptartikelgruppe<br/>
		/// Field type: string
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string HauptartikelgruppeValue 
		{
			get { return GetString(HauptartikelgruppeFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Vaterartikelgruppe".
		/// <br/>
		/// Field name: Vaterartikelgruppe<br/>
		/// Field type: string
		/// </summary>
		public string Vaterartikelgruppe
		{
			get { return GetNullableString(VaterartikelgruppeFieldID);}
			set { this[VaterartikelgruppeFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Vaterartikelgruppe" or empty string if the nullable value is null.
		/// <br/>
		/// Field name: Vaterartikelgruppe<br/>
		/// Field type: string
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string VaterartikelgruppeValue 
		{
			get { return GetString(VaterartikelgruppeFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "StuecklistenTyp".
		/// <br/>
		/// Field name: StuecklistenTyp<br/>
		/// Field type: short
		/// </summary>
		public short? StuecklistenTyp
		{
			get { return GetNullableInt16(StuecklistenTypFieldID);}
			set { this[StuecklistenTypFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "StuecklistenTyp" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: StuecklistenTyp<br/>
		/// Field type: short
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public short StuecklistenTypValue 
		{
			get { return GetInt16(StuecklistenTypFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Projektnummer".
		/// <br/>
		/// Field name: Projektnummer<br/>
		/// Field type: string
		/// </summary>
		public string Projektnummer
		{
			get { return GetNullableString(ProjektnummerFieldID);}
			set { this[ProjektnummerFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Projektnummer" or empty string if the nullable value is null.
		/// <br/>
		/// Field name: Projektnummer<br/>
		/// Field type: string
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string ProjektnummerValue 
		{
			get { return GetString(ProjektnummerFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Bezeichnung1".
		/// <br/>
		/// Field name: Bezeichnung1<br/>
		/// Field type: string
		/// </summary>
		public string Bezeichnung1
		{
			get { return GetNullableString(Bezeichnung1FieldID);}
			set { this[Bezeichnung1FieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Bezeichnung1" or empty string if the nullable value is null.
		/// <br/>
		/// Field name: Bezeichnung1<br/>
		/// Field type: string
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string Bezeichnung1Value 
		{
			get { return GetString(Bezeichnung1FieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Bezeichnung2".
		/// <br/>
		/// Field name: Bezeichnung2<br/>
		/// Field type: string
		/// </summary>
		public string Bezeichnung2
		{
			get { return GetNullableString(Bezeichnung2FieldID);}
			set { this[Bezeichnung2FieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Bezeichnung2" or empty string if the nullable value is null.
		/// <br/>
		/// Field name: Bezeichnung2<br/>
		/// Field type: string
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string Bezeichnung2Value 
		{
			get { return GetString(Bezeichnung2FieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Steuercode".
		/// <br/>
		/// Field name: Steuercode<br/>
		/// Field type: short
		/// </summary>
		public short? Steuercode
		{
			get { return GetNullableInt16(SteuercodeFieldID);}
			set { this[SteuercodeFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Steuercode" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: Steuercode<br/>
		/// Field type: short
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public short SteuercodeValue 
		{
			get { return GetInt16(SteuercodeFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Steuerperiode".
		/// <br/>
		/// Field name: Steuerperiode<br/>
		/// Field type: int
		/// </summary>
		public int? Steuerperiode
		{
			get { return GetNullableInt32(SteuerperiodeFieldID);}
			set { this[SteuerperiodeFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Steuerperiode" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: Steuerperiode<br/>
		/// Field type: int
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int SteuerperiodeValue 
		{
			get { return GetInt32(SteuerperiodeFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Steuerklasse".
		/// <br/>
		/// Field name: Steuerklasse<br/>
		/// Field type: short
		/// </summary>
		public short? Steuerklasse
		{
			get { return GetNullableInt16(SteuerklasseFieldID);}
			set { this[SteuerklasseFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Steuerklasse" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: Steuerklasse<br/>
		/// Field type: short
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public short SteuerklasseValue 
		{
			get { return GetInt16(SteuerklasseFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Erloescode".
		/// <br/>
		/// Field name: Erloescode<br/>
		/// Field type: short
		/// </summary>
		public short? Erloescode
		{
			get { return GetNullableInt16(ErloescodeFieldID);}
			set { this[ErloescodeFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Erloescode" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: Erloescode<br/>
		/// Field type: short
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public short ErloescodeValue 
		{
			get { return GetInt16(ErloescodeFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Kostenstelle".
		/// <br/>
		/// Field name: Kostenstelle<br/>
		/// Field type: string
		/// </summary>
		public string Kostenstelle
		{
			get { return GetNullableString(KostenstelleFieldID);}
			set { this[KostenstelleFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Kostenstelle" or empty string if the nullable value is null.
		/// <br/>
		/// Field name: Kostenstelle<br/>
		/// Field type: string
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string KostenstelleValue 
		{
			get { return GetString(KostenstelleFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Kostentraeger".
		/// <br/>
		/// Field name: Kostentraeger<br/>
		/// Field type: string
		/// </summary>
		public string Kostentraeger
		{
			get { return GetNullableString(KostentraegerFieldID);}
			set { this[KostentraegerFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Kostentraeger" or empty string if the nullable value is null.
		/// <br/>
		/// Field name: Kostentraeger<br/>
		/// Field type: string
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string KostentraegerValue 
		{
			get { return GetString(KostentraegerFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Dimensionstext".
		/// <br/>
		/// Field name: Dimensionstext<br/>
		/// Field type: string
		/// </summary>
		public string Dimensionstext
		{
			get { return GetNullableString(DimensionstextFieldID);}
			set { this[DimensionstextFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Dimensionstext" or empty string if the nullable value is null.
		/// <br/>
		/// Field name: Dimensionstext<br/>
		/// Field type: string
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string DimensionstextValue 
		{
			get { return GetString(DimensionstextFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "DimensionstextHTML".
		/// <br/>
		/// Field name: DimensionstextHTML<br/>
		/// Field type: string
		/// </summary>
		public string DimensionstextHTML
		{
			get { return GetNullableString(DimensionstextHTMLFieldID);}
			set { this[DimensionstextHTMLFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "DimensionstextHTML" or empty string if the nullable value is null.
		/// <br/>
		/// Field name: DimensionstextHTML<br/>
		/// Field type: string
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string DimensionstextHTMLValue 
		{
			get { return GetString(DimensionstextHTMLFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "DimensionstextRTF".
		/// <br/>
		/// Field name: DimensionstextRTF<br/>
		/// Field type: string
		/// </summary>
		public string DimensionstextRTF
		{
			get { return GetNullableString(DimensionstextRTFFieldID);}
			set { this[DimensionstextRTFFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "DimensionstextRTF" or empty string if the nullable value is null.
		/// <br/>
		/// Field name: DimensionstextRTF<br/>
		/// Field type: string
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string DimensionstextRTFValue 
		{
			get { return GetString(DimensionstextRTFFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Langtext".
		/// <br/>
		/// Field name: Langtext<br/>
		/// Field type: string
		/// </summary>
		public string Langtext
		{
			get { return GetNullableString(LangtextFieldID);}
			set { this[LangtextFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Langtext" or empty string if the nullable value is null.
		/// <br/>
		/// Field name: Langtext<br/>
		/// Field type: string
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string LangtextValue 
		{
			get { return GetString(LangtextFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "LangtextHTML".
		/// <br/>
		/// Field name: LangtextHTML<br/>
		/// Field type: string
		/// </summary>
		public string LangtextHTML
		{
			get { return GetNullableString(LangtextHTMLFieldID);}
			set { this[LangtextHTMLFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "LangtextHTML" or empty string if the nullable value is null.
		/// <br/>
		/// Field name: LangtextHTML<br/>
		/// Field type: string
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string LangtextHTMLValue 
		{
			get { return GetString(LangtextHTMLFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "LangtextRTF".
		/// <br/>
		/// Field name: LangtextRTF<br/>
		/// Field type: string
		/// </summary>
		public string LangtextRTF
		{
			get { return GetNullableString(LangtextRTFFieldID);}
			set { this[LangtextRTFFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "LangtextRTF" or empty string if the nullable value is null.
		/// <br/>
		/// Field name: LangtextRTF<br/>
		/// Field type: string
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string LangtextRTFValue 
		{
			get { return GetString(LangtextRTFFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Lieferwoche".
		/// <br/>
		/// Field name: Lieferwoche<br/>
		/// Field type: int
		/// </summary>
		public int? Lieferwoche
		{
			get { return GetNullableInt32(LieferwocheFieldID);}
			set { this[LieferwocheFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Lieferwoche" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: Lieferwoche<br/>
		/// Field type: int
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int LieferwocheValue 
		{
			get { return GetInt32(LieferwocheFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Liefertermin".
		/// <br/>
		/// Field name: Liefertermin<br/>
		/// Field type: DateTime
		/// </summary>
		public DateTime? Liefertermin
		{
			get { return GetNullableDateTime(LieferterminFieldID);}
			set { this[LieferterminFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Liefertermin" or default(DateTime) if the nullable value is null.
		/// <br/>
		/// Field name: Liefertermin<br/>
		/// Field type: DateTime
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public DateTime LieferterminValue 
		{
			// Null reads as default(DateTime) here, so callers must treat that value as "no date".
			get { return GetDateTime(LieferterminFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "AlterLiefertermin".
		/// <br/>
		/// Field name: AlterLiefertermin<br/>
		/// Field type: DateTime
		/// </summary>
		public DateTime? AlterLiefertermin
		{
			get { return GetNullableDateTime(AlterLieferterminFieldID);}
			set { this[AlterLieferterminFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "AlterLiefertermin" or default(DateTime) if the nullable value is null.
		/// <br/>
		/// Field name: AlterLiefertermin<br/>
		/// Field type: DateTime
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public DateTime AlterLieferterminValue 
		{
			// Null reads as default(DateTime) here.
			get { return GetDateTime(AlterLieferterminFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Lieferavis".
		/// <br/>
		/// Field name: Lieferavis<br/>
		/// Field type: bool
		/// </summary>
		public bool Lieferavis
		{
			// Convert.ToBoolean treats any non-zero short as true, so a stored 1 or -1 both read
			// back as true and only 0 reads as false; a null column reads as false because
			// GetInt16 falls back to 0.
			get { return Convert.ToBoolean(GetInt16(LieferavisFieldID));}
			set
			{
			   if (value)
			   {
				  // True is stored as -1, not 1, so the column holds 0 or -1 for every flag
				  // written through this setter; readers that compare the raw column to 1 would
				  // miss rows set here.
				  this[LieferavisFieldID] = ((short) -1);
			   }
			   else
			   {
				  this[LieferavisFieldID] = ((short) 0);
			   }
			}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Einzelpreis".
		/// <br/>
		/// Field name: Einzelpreis<br/>
		/// Field type: decimal
		/// </summary>
		public decimal? Einzelpreis
		{
			get { return GetNullableDecimal(EinzelpreisFieldID);}
			set { this[EinzelpreisFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Einzelpreis" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: Einzelpreis<br/>
		/// Field type: decimal
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public decimal EinzelpreisValue 
		{
			// Null reads as 0 here; a missing price cannot be told from a zero price except
			// through Einzelpreis.
			get { return GetDecimal(EinzelpreisFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "EinzelpreisNks".
		/// <br/>
		/// Field name: EinzelpreisNks<br/>
		/// Field type: short
		/// </summary>
		public short? EinzelpreisNks
		{
			get { return GetNullableInt16(EinzelpreisNksFieldID);}
			set { this[EinzelpreisNksFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "EinzelpreisNks" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: EinzelpreisNks<br/>
		/// Field type: short
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public short EinzelpreisNksValue 
		{
			get { return GetInt16(EinzelpreisNksFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "EinzelpreisManuell".
		/// <br/>
		/// Field name: EinzelpreisManuell<br/>
		/// Field type: bool
		/// </summary>
		public bool EinzelpreisManuell
		{
			// Any non-zero stored value reads as true; null reads as false through the 0 fallback
			// of GetInt16.
			get { return Convert.ToBoolean(GetInt16(EinzelpreisManuellFieldID));}
			set
			{
			   if (value)
			   {
				  // Same convention as the other flag setters: true is written as -1 and false as
				  // 0.
				  this[EinzelpreisManuellFieldID] = ((short) -1);
			   }
			   else
			   {
				  this[EinzelpreisManuellFieldID] = ((short) 0);
			   }
			}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Rabatt".
		/// <br/>
		/// Field name: Rabatt<br/>
		/// Field type: decimal
		/// </summary>
		public decimal? Rabatt
		{
			get { return GetNullableDecimal(RabattFieldID);}
			set { this[RabattFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Rabatt" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: Rabatt<br/>
		/// Field type: decimal
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public decimal RabattValue 
		{
			get { return GetDecimal(RabattFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Rabattbetrag".
		/// <br/>
		/// Field name: Rabattbetrag<br/>
		/// Field type: decimal
		/// </summary>
		public decimal? Rabattbetrag
		{
			get { return GetNullableDecimal(RabattbetragFieldID);}
			set { this[RabattbetragFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Rabattbetrag" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: Rabattbetrag<br/>
		/// Field type: decimal
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public decimal RabattbetragValue 
		{
			get { return GetDecimal(RabattbetragFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Gesamtpreis".
		/// <br/>
		/// Field name: Gesamtpreis<br/>
		/// Field type: decimal
		/// </summary>
		public decimal? Gesamtpreis
		{
			get { return GetNullableDecimal(GesamtpreisFieldID);}
			set { this[GesamtpreisFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Gesamtpreis" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: Gesamtpreis<br/>
		/// Field type: decimal
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public decimal GesamtpreisValue 
		{
			get { return GetDecimal(GesamtpreisFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "GesamtpreisIntern".
		/// <br/>
		/// Field name: GesamtpreisIntern<br/>
		/// Field type: decimal
		/// </summary>
		public decimal? GesamtpreisIntern
		{
			get { return GetNullableDecimal(GesamtpreisInternFieldID);}
			set { this[GesamtpreisInternFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "GesamtpreisIntern" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: GesamtpreisIntern<br/>
		/// Field type: decimal
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public decimal GesamtpreisInternValue 
		{
			get { return GetDecimal(GesamtpreisInternFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "GesamtpreisInternBrutto".
		/// <br/>
		/// Field name: GesamtpreisInternBrutto<br/>
		/// Field type: decimal
		/// </summary>
		public decimal? GesamtpreisInternBrutto
		{
			get { return GetNullableDecimal(GesamtpreisInternBruttoFieldID);}
			set { this[GesamtpreisInternBruttoFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "GesamtpreisInternBrutto" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: GesamtpreisInternBrutto<br/>
		/// Field type: decimal
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public decimal GesamtpreisInternBruttoValue 
		{
			get { return GetDecimal(GesamtpreisInternBruttoFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "GesamtpreisInternEW".
		/// <br/>
		/// Field name: GesamtpreisInternEW<br/>
		/// Field type: decimal
		/// </summary>
		public decimal? GesamtpreisInternEW
		{
			get { return GetNullableDecimal(GesamtpreisInternEWFieldID);}
			set { this[GesamtpreisInternEWFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "GesamtpreisInternEW" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: GesamtpreisInternEW<br/>
		/// Field type: decimal
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public decimal GesamtpreisInternEWValue 
		{
			get { return GetDecimal(GesamtpreisInternEWFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Menge".
		/// <br/>
		/// Field name: Menge<br/>
		/// Field type: decimal
		/// </summary>
		public decimal? Menge
		{
			get { return GetNullableDecimal(MengeFieldID);}
			set { this[MengeFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Menge" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: Menge<br/>
		/// Field type: decimal
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public decimal MengeValue 
		{
			// Null reads as 0 here; use Menge to tell a missing quantity from zero.
			get { return GetDecimal(MengeFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Mengeneinheit".
		/// <br/>
		/// Field name: Mengeneinheit<br/>
		/// Field type: string
		/// </summary>
		public string Mengeneinheit
		{
			get { return GetNullableString(MengeneinheitFieldID);}
			set { this[MengeneinheitFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Mengeneinheit" or empty string if the nullable value is null.
		/// <br/>
		/// Field name: Mengeneinheit<br/>
		/// Field type: string
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string MengeneinheitValue 
		{
			get { return GetString(MengeneinheitFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "MengeArt".
		/// <br/>
		/// Field name: MengeArt<br/>
		/// Field type: short
		/// </summary>
		public short? MengeArt
		{
			get { return GetNullableInt16(MengeArtFieldID);}
			set { this[MengeArtFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "MengeArt" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: MengeArt<br/>
		/// Field type: short
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public short MengeArtValue 
		{
			get { return GetInt16(MengeArtFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "MengeBasis".
		/// <br/>
		/// Field name: MengeBasis<br/>
		/// Field type: decimal
		/// </summary>
		public decimal? MengeBasis
		{
			get { return GetNullableDecimal(MengeBasisFieldID);}
			set { this[MengeBasisFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "MengeBasis" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: MengeBasis<br/>
		/// Field type: decimal
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public decimal MengeBasisValue 
		{
			get { return GetDecimal(MengeBasisFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "MengeBasiseinheit".
		/// <br/>
		/// Field name: MengeBasiseinheit<br/>
		/// Field type: string
		/// </summary>
		public string MengeBasiseinheit
		{
			get { return GetNullableString(MengeBasiseinheitFieldID);}
			set { this[MengeBasiseinheitFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "MengeBasiseinheit" or empty string if the nullable value is null.
		/// <br/>
		/// Field name: MengeBasiseinheit<br/>
		/// Field type: string
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string MengeBasiseinheitValue 
		{
			get { return GetString(MengeBasiseinheitFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "MengeBasisNKS".
		/// <br/>
		/// Field name: MengeBasisNKS<br/>
		/// Field type: short
		/// </summary>
		public short? MengeBasisNKS
		{
			get { return GetNullableInt16(MengeBasisNKSFieldID);}
			set { this[MengeBasisNKSFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "MengeBasisNKS" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: MengeBasisNKS<br/>
		/// Field type: short
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public short MengeBasisNKSValue 
		{
			get { return GetInt16(MengeBasisNKSFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "MengeEKEinheit".
		/// <br/>
		/// Field name: MengeEKEinheit<br/>
		/// Field type: string
		/// </summary>
		public string MengeEKEinheit
		{
			get { return GetNullableString(MengeEKEinheitFieldID);}
			set { this[MengeEKEinheitFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "MengeEKEinheit" or empty string if the nullable value is null.
		/// <br/>
		/// Field name: MengeEKEinheit<br/>
		/// Field type: string
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string MengeEKEinheitValue 
		{
			get { return GetString(MengeEKEinheitFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "MengeEKUmrechnung".
		/// <br/>
		/// Field name: MengeEKUmrechnung<br/>
		/// Field type: decimal
		/// </summary>
		public decimal? MengeEKUmrechnung
		{
			get { return GetNullableDecimal(MengeEKUmrechnungFieldID);}
			set { this[MengeEKUmrechnungFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "MengeEKUmrechnung" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: MengeEKUmrechnung<br/>
		/// Field type: decimal
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public decimal MengeEKUmrechnungValue 
		{
			get { return GetDecimal(MengeEKUmrechnungFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "MengeEKBerechnung".
		/// <br/>
		/// Field name: MengeEKBerechnung<br/>
		/// Field type: string
		/// </summary>
		public string MengeEKBerechnung
		{
			get { return GetNullableString(MengeEKBerechnungFieldID);}
			set { this[MengeEKBerechnungFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "MengeEKBerechnung" or empty string if the nullable value is null.
		/// <br/>
		/// Field name: MengeEKBerechnung<br/>
		/// Field type: string
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string MengeEKBerechnungValue 
		{
			get { return GetString(MengeEKBerechnungFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "MengeEKDimensionen".
		/// <br/>
		/// Field name: MengeEKDimensionen<br/>
		/// Field type: string
		/// </summary>
		public string MengeEKDimensionen
		{
			get { return GetNullableString(MengeEKDimensionenFieldID);}
			set { this[MengeEKDimensionenFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "MengeEKDimensionen" or empty string if the nullable value is null.
		/// <br/>
		/// Field name: MengeEKDimensionen<br/>
		/// Field type: string
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string MengeEKDimensionenValue 
		{
			get { return GetString(MengeEKDimensionenFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "MengeEKNKS".
		/// <br/>
		/// Field name: MengeEKNKS<br/>
		/// Field type: short
		/// </summary>
		public short? MengeEKNKS
		{
			get { return GetNullableInt16(MengeEKNKSFieldID);}
			set { this[MengeEKNKSFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "MengeEKNKS" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: MengeEKNKS<br/>
		/// Field type: short
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public short MengeEKNKSValue 
		{
			get { return GetInt16(MengeEKNKSFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "MengeEKGebinde".
		/// <br/>
		/// Field name: MengeEKGebinde<br/>
		/// Field type: decimal
		/// </summary>
		public decimal? MengeEKGebinde
		{
			get { return GetNullableDecimal(MengeEKGebindeFieldID);}
			set { this[MengeEKGebindeFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "MengeEKGebinde" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: MengeEKGebinde<br/>
		/// Field type: decimal
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public decimal MengeEKGebindeValue 
		{
			get { return GetDecimal(MengeEKGebindeFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "MengeEKMindest".
		/// <br/>
		/// Field name: MengeEKMindest<br/>
		/// Field type: decimal
		/// </summary>
		public decimal? MengeEKMindest
		{
			get { return GetNullableDecimal(MengeEKMindestFieldID);}
			set { this[MengeEKMindestFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "MengeEKMindest" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: MengeEKMindest<br/>
		/// Field type: decimal
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public decimal MengeEKMindestValue 
		{
			get { return GetDecimal(MengeEKMindestFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Preiseinheit".
		/// <br/>
		/// Field name: Preiseinheit<br/>
		/// Field type: int
		/// </summary>
		public int? Preiseinheit
		{
			get { return GetNullableInt32(PreiseinheitFieldID);}
			set { this[PreiseinheitFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Preiseinheit" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: Preiseinheit<br/>
		/// Field type: int
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int PreiseinheitValue 
		{
			get { return GetInt32(PreiseinheitFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "IstErledigt".
		/// <br/>
		/// Field name: IstErledigt<br/>
		/// Field type: bool
		/// </summary>
		public bool IstErledigt
		{
			// Any non-zero stored value reads as true; null reads as false.
			get { return Convert.ToBoolean(GetInt16(IstErledigtFieldID));}
			set
			{
			   if (value)
			   {
				  // True is written as -1, false as 0, matching the other flag columns of this
				  // record.
				  this[IstErledigtFieldID] = ((short) -1);
			   }
			   else
			   {
				  this[IstErledigtFieldID] = ((short) 0);
			   }
			}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Seitenumbruch".
		/// <br/>
		/// Field name: Seitenumbruch<br/>
		/// Field type: bool
		/// </summary>
		public bool Seitenumbruch
		{
			// Any non-zero stored value reads as true; null reads as false.
			get { return Convert.ToBoolean(GetInt16(SeitenumbruchFieldID));}
			set
			{
			   if (value)
			   {
				  // True is written as -1, false as 0.
				  this[SeitenumbruchFieldID] = ((short) -1);
			   }
			   else
			   {
				  this[SeitenumbruchFieldID] = ((short) 0);
			   }
			}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Referenzbezeichnung1".
		/// <br/>
		/// Field name: Referenzbezeichnung1<br/>
		/// Field type: string
		/// </summary>
		public string Referenzbezeichnung1
		{
			get { return GetNullableString(Referenzbezeichnung1FieldID);}
			set { this[Referenzbezeichnung1FieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Referenzbezeichnung1" or empty string if the nullable value is null.
		/// <br/>
		/// Field name: Referenzbezeichnung1<br/>
		/// Field type: string
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string Referenzbezeichnung1Value 
		{
			get { return GetString(Referenzbezeichnung1FieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Referenzbezeichnung2".
		/// <br/>
		/// Field name: Referenzbezeichnung2<br/>
		/// Field type: string
		/// </summary>
		public string Referenzbezeichnung2
		{
			get { return GetNullableString(Referenzbezeichnung2FieldID);}
			set { this[Referenzbezeichnung2FieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Referenzbezeichnung2" or empty string if the nullable value is null.
		/// <br/>
		/// Field name: Referenzbezeichnung2<br/>
		/// Field type: string
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string Referenzbezeichnung2Value 
		{
			get { return GetString(Referenzbezeichnung2FieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Bestellnummer".
		/// <br/>
		/// Field name: Bestellnummer<br/>
		/// Field type: string
		/// </summary>
		public string Bestellnummer
		{
			get { return GetNullableString(BestellnummerFieldID);}
			set { this[BestellnummerFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Bestellnummer" or empty string if the nullable value is null.
		/// <br/>
		/// Field name: Bestellnummer<br/>
		/// Field type: string
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string BestellnummerValue 
		{
			get { return GetString(BestellnummerFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Nachweispflicht".
		/// <br/>
		/// Field name: Nachweispflicht<br/>
		/// Field type: short
		/// </summary>
		public short? Nachweispflicht
		{
			get { return GetNullableInt16(NachweispflichtFieldID);}
			set { this[NachweispflichtFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Nachweispflicht" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: Nachweispflicht<br/>
		/// Field type: short
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public short NachweispflichtValue 
		{
			get { return GetInt16(NachweispflichtFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Sachkonto".
		/// <br/>
		/// Field name: Sachkonto<br/>
		/// Field type: string
		/// </summary>
		public string Sachkonto
		{
			get { return GetNullableString(SachkontoFieldID);}
			set { this[SachkontoFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Sachkonto" or empty string if the nullable value is null.
		/// <br/>
		/// Field name: Sachkonto<br/>
		/// Field type: string
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string SachkontoValue 
		{
			get { return GetString(SachkontoFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Chargenpflicht".
		/// <br/>
		/// Field name: Chargenpflicht<br/>
		/// Field type: short
		/// </summary>
		public short? Chargenpflicht
		{
			get { return GetNullableInt16(ChargenpflichtFieldID);}
			set { this[ChargenpflichtFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Chargenpflicht" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: Chargenpflicht<br/>
		/// Field type: short
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public short ChargenpflichtValue 
		{
			get { return GetInt16(ChargenpflichtFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Variantendruck".
		/// <br/>
		/// Field name: Variantendruck<br/>
		/// Field type: short
		/// </summary>
		public short? Variantendruck
		{
			get { return GetNullableInt16(VariantendruckFieldID);}
			set { this[VariantendruckFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Variantendruck" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: Variantendruck<br/>
		/// Field type: short
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public short VariantendruckValue 
		{
			get { return GetInt16(VariantendruckFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Artikelart".
		/// <br/>
		/// Field name: Artikelart<br/>
		/// Field type: short
		/// </summary>
		public short? Artikelart
		{
			get { return GetNullableInt16(ArtikelartFieldID);}
			set { this[ArtikelartFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Artikelart" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: Artikelart<br/>
		/// Field type: short
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public short ArtikelartValue 
		{
			get { return GetInt16(ArtikelartFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "RessourcenRef".
		/// <br/>
		/// Field name: RessourcenRef<br/>
		/// Field type: string
		/// </summary>
		public string RessourcenRef
		{
			get { return GetNullableString(RessourcenRefFieldID);}
			set { this[RessourcenRefFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "RessourcenRef" or empty string if the nullable value is null.
		/// <br/>
		/// Field name: RessourcenRef<br/>
		/// Field type: string
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string RessourcenRefValue 
		{
			get { return GetString(RessourcenRefFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "BildTan".
		/// <br/>
		/// Field name: BildTan<br/>
		/// Field type: int
		/// </summary>
		public int? BildTan
		{
			get { return GetNullableInt32(BildTanFieldID);}
			set { this[BildTanFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "BildTan" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: BildTan<br/>
		/// Field type: int
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int BildTanValue 
		{
			get { return GetInt32(BildTanFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Lagerplatzzuordnung".
		/// <br/>
		/// Field name: Lagerplatzzuordnung<br/>
		/// Field type: bool
		/// </summary>
		public bool Lagerplatzzuordnung
		{
			// Any non-zero stored value reads as true; null reads as false.
			get { return Convert.ToBoolean(GetInt16(LagerplatzzuordnungFieldID));}
			set
			{
			   if (value)
			   {
				  // True is written as -1, false as 0.
				  this[LagerplatzzuordnungFieldID] = ((short) -1);
			   }
			   else
			   {
				  this[LagerplatzzuordnungFieldID] = ((short) 0);
			   }
			}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "SaveStatus".
		/// <br/>
		/// Field name: SaveStatus<br/>
		/// Field type: int
		/// </summary>
		public int? SaveStatus
		{
			get { return GetNullableInt32(SaveStatusFieldID);}
			set { this[SaveStatusFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "SaveStatus" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: SaveStatus<br/>
		/// Field type: int
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int SaveStatusValue 
		{
			get { return GetInt32(SaveStatusFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Mahnstufe".
		/// <br/>
		/// Field name: Mahnstufe<br/>
		/// Field type: short
		/// </summary>
		public short Mahnstufe
		{
			// Unlike most columns this one is exposed as non-nullable, so a null column reads as
			// 0.
			get { return GetInt16(MahnstufeFieldID);}
			set { this[MahnstufeFieldID] = value;}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "LetzteMahnung".
		/// <br/>
		/// Field name: LetzteMahnung<br/>
		/// Field type: DateTime
		/// </summary>
		public DateTime? LetzteMahnung
		{
			get { return GetNullableDateTime(LetzteMahnungFieldID);}
			set { this[LetzteMahnungFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "LetzteMahnung" or default(DateTime) if the nullable value is null.
		/// <br/>
		/// Field name: LetzteMahnung<br/>
		/// Field type: DateTime
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public DateTime LetzteMahnungValue 
		{
			// Null reads as default(DateTime) here.
			get { return GetDateTime(LetzteMahnungFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Fristsetzung".
		/// <br/>
		/// Field name: Fristsetzung<br/>
		/// Field type: DateTime
		/// </summary>
		public DateTime? Fristsetzung
		{
			get { return GetNullableDateTime(FristsetzungFieldID);}
			set { this[FristsetzungFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Fristsetzung" or default(DateTime) if the nullable value is null.
		/// <br/>
		/// Field name: Fristsetzung<br/>
		/// Field type: DateTime
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public DateTime FristsetzungValue 
		{
			// Null reads as default(DateTime) here.
			get { return GetDateTime(FristsetzungFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Artikelmemo".
		/// <br/>
		/// Field name: Artikelmemo<br/>
		/// Field type: string
		/// </summary>
		public string Artikelmemo
		{
			get { return GetNullableString(ArtikelmemoFieldID);}
			set { this[ArtikelmemoFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Artikelmemo" or empty string if the nullable value is null.
		/// <br/>
		/// Field name: Artikelmemo<br/>
		/// Field type: string
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string ArtikelmemoValue 
		{
			get { return GetString(ArtikelmemoFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Einzeleigenmasse".
		/// <br/>
		/// Field name: Einzeleigenmasse<br/>
		/// Field type: decimal
		/// </summary>
		public decimal? Einzeleigenmasse
		{
			get { return GetNullableDecimal(EinzeleigenmasseFieldID);}
			set { this[EinzeleigenmasseFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Einzeleigenmasse" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: Einzeleigenmasse<br/>
		/// Field type: decimal
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public decimal EinzeleigenmasseValue 
		{
			get { return GetDecimal(EinzeleigenmasseFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Gesamteigenmasse".
		/// <br/>
		/// Field name: Gesamteigenmasse<br/>
		/// Field type: decimal
		/// </summary>
		public decimal? Gesamteigenmasse
		{
			get { return GetNullableDecimal(GesamteigenmasseFieldID);}
			set { this[GesamteigenmasseFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "Gesamteigenmasse" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: Gesamteigenmasse<br/>
		/// Field type: decimal
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public decimal GesamteigenmasseValue 
		{
			get { return GetDecimal(GesamteigenmasseFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "SCKennzeichen".
		/// <br/>
		/// Field name: SCKennzeichen<br/>
		/// Field type: short
		/// </summary>
		public short? SCKennzeichen
		{
			get { return GetNullableInt16(SCKennzeichenFieldID);}
			set { this[SCKennzeichenFieldID] = value;}
		}
		/// <summary>
		/// Gets the not nullable value of the field "SCKennzeichen" or 0 if the nullable value is null.
		/// <br/>
		/// Field name: SCKennzeichen<br/>
		/// Field type: short
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public short SCKennzeichenValue 
		{
			get { return GetInt16(SCKennzeichenFieldID);}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "IstSkontierfaehig".
		/// <br/>
		/// Field name: IstSkontierfaehig<br/>
		/// Field type: bool
		/// </summary>
		public bool IstSkontierfaehig
		{
			// Any non-zero stored value reads as true; null reads as false.
			get { return Convert.ToBoolean(GetInt16(IstSkontierfaehigFieldID));}
			set
			{
			   if (value)
			   {
				  // True is written as -1, false as 0.
				  this[IstSkontierfaehigFieldID] = ((short) -1);
			   }
			   else
			   {
				  this[IstSkontierfaehigFieldID] = ((short) 0);
			   }
			}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "BezugPosition".
		/// <br/>
		/// Field name: BezugPosition<br/>
		/// Field type: int
		/// </summary>
		public int BezugPosition
		{
			// Exposed as non-nullable; a null column reads as 0.
			get { return GetInt32(BezugPositionFieldID);}
			set { this[BezugPositionFieldID] = value;}
		}
		
		/// <summary>
		/// Gets or sets the value of the field "Timestamp".
		/// <br/>
		/// Field name: Timestamp<br/>
		/// Field type: byte[]
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			// Exposed as raw bytes and hidden from data binding; it is carried through unchanged
			// rather than edited.
			get { return GetBytes(TimestampFieldID);}
			set { this[TimestampFieldID] = value;}
		}
		
		
		/// <summary>
		/// Gets the type of the entity represented by this Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosItem instance as an System.Type.
		/// </summary>
		public override Type EntityType
		{
			// Reports this exact type so the adapter can map the record to its own table.
			get { return typeof(ArchivEKPosItem);}
		}
		


		
		/// <summary>
		/// Static helper method to create an instance of Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosItem.<br/>
		/// Creates a new instance of the Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosItem class using the supplied primary key values.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that is used for the creation of the Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosItem.</param>
		/// <param name="aenderungsNr">New Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosItem.AenderungsNr value.</param>
		/// <param name="belPosID">New Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosItem.BelPosID value.</param>
		/// <param name="mandant">New Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosItem.Mandant value.</param>
		public static ArchivEKPosItem Create(IEntityAdapter adapter, int aenderungsNr, int belPosID, short mandant)
		{
			// The adapter is attached so the new record can be saved later; only the key fields
			// are set, every other column keeps the base default.
			return new ArchivEKPosItem(aenderungsNr, belPosID, mandant){Adapter = adapter};
		}

		#region Fetch using pk
		
		/// <summary>
		/// Static helper method for the generic <see cref="M:Renlarex.OfficeLine.Data.IEntityAdapter.Fetch``1(Renlarex.OfficeLine.Data.QueryParameterList)"/> method.<br/>
		/// Fetches an existing instance of Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosItem using the supplied primary key field values.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that is used for the Fetch on Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosItem.</param>
		/// <param name="aenderungsNr">The Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosItem.AenderungsNr value to fetch.</param>
		/// <param name="belPosID">The Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosItem.BelPosID value to fetch.</param>
		/// <param name="mandant">The Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosItem.Mandant value to fetch.</param>
		public static ArchivEKPosItem Fetch(IEntityAdapter adapter, int aenderungsNr, int belPosID, short mandant)
		{
			// Defaults to a committed read; use the five-argument overload to read uncommitted
			// data.
			return Fetch(adapter, aenderungsNr, belPosID, mandant, false);
		}

		/// <summary>
		/// Static helper method for the generic <see cref="M:Renlarex.OfficeLine.Data.IEntityAdapter.Fetch``1(Renlarex.OfficeLine.Data.QueryParameterList)"/> method.<br/>
		/// Fetches an existing instance of Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosItem using the supplied primary key field values.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that is used for the Fetch on Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosItem.</param>
		/// <param name="aenderungsNr">The Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosItem.AenderungsNr value to fetch.</param>
		/// <param name="belPosID">The Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosItem.BelPosID value to fetch.</param>
		/// <param name="mandant">The Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosItem.Mandant value to fetch.</param>
		public static ArchivEKPosItem Fetch(IEntityAdapter adapter, int aenderungsNr, int belPosID, short mandant, bool uncommittedSnapshot)
		{
			// The three key fields together identify one archived line, so all three clauses are
			// added; leaving one out could match lines of other revisions or other clients.
			Renlarex.OfficeLine.Data.QueryParameterList parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
			// Passing true lets the read see uncommitted data; the two-argument-shorter overload
			// always passes false.
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			parameters.AddClauseParameter(ArchivEKPosItem.AenderungsNrFieldID, aenderungsNr);
			parameters.AddClauseParameter(ArchivEKPosItem.BelPosIDFieldID, belPosID);
			parameters.AddClauseParameter(ArchivEKPosItem.MandantFieldID, mandant);

			// Goes through the QueryParameterList overload so every fetch path ends in the same
			// adapter call.
			return Fetch(adapter, parameters);
		}

		#endregion Fetch Using Pk
		
		#region Fetch using QueryParameterList
		/// <summary>
		/// Static helper method for the generic Fetch method.<br/>
		/// Fetches an existing instance of Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosItem Using the supplied parameter settings.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that is used for the Fetch on Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosItem.</param>
		/// <param name="parameters">The query parameters that should be used in this fetch.</param>
		public static ArchivEKPosItem Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
		{
			// Whether a missing row yields null or an error is decided by the adapter, not here.
			return adapter.Fetch<ArchivEKPosItem>(parameters);
		}
		#endregion Fetch using QueryParameterlist
		
		
		
		#region Delete using pk
		/// <summary>
		/// Try to delete the Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosItem instance represented by the supplied primary key field values.
		/// </summary>
		/// <returns>True if deletion succeeded, false otherwise.</returns>
		public static bool Delete(IEntityAdapter adapter, int aenderungsNr, int belPosID, short mandant)
		{
			// Only the three key fields are set on this throwaway instance; the delete is driven
			// by the key alone, so no fetch is needed first.
			ArchivEKPosItem entity = new ArchivEKPosItem(aenderungsNr, belPosID, mandant);
			// A failed delete is reported as false rather than thrown; the reason for the failure
			// is dropped here, so callers needing it must call TryDelete themselves.
			return adapter.TryDelete(entity).IsSucceeded;
		}
		#endregion Delete using pk
		
		/// <summary>
		/// Left empty, so changes to any child record never push values into this line.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}
