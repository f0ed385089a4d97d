namespace Renlarex.OfficeLine.Data.Entities.Main
{
using System;
using Renlarex.OfficeLine.Data;

	/// <summary>
	/// EKBelegePositionenItem 
	/// </summary>
	[Serializable]
	public class EKBelegePositionenItem : EntityItem
	{
	
		#region Constructors

		public EKBelegePositionenItem()
		    : base()
		{		    
		}

		/// <summary>
		/// Sets only the compound key. This is used both by Create and by Delete to address a
		/// single row.
		/// </summary>
		public EKBelegePositionenItem(int belPosID, short mandant)
		    : base()
		{
			// BelPosID and Mandant together form the primary key; neither one alone is unique.
			BelPosID = belPosID;
			Mandant = mandant;
		}

		/// <summary>
		/// Copy constructor for duplicating a line item under the same Mandant as a new record.
		/// </summary>
		public EKBelegePositionenItem(EKBelegePositionenItem source)
		    : base()
		{
		    // Copies the stored column values from the source first; the key reset below must come
		    // after this call, or Clone would write the source key back.
		    base.Clone(source);
		    // Clears the primary key so the copy is not taken for the source row. Mandant is
		    // deliberately kept, which means the copy stays within the same Mandant. A BelPosID of
		    // 0 marks the item as not yet carrying its own key.
		    BelPosID = 0;
		}

		#endregion
		
		#region Entity properties
		
		/// <summary>
		/// Each FieldID constant is the column name used as the key into the item's indexer and as
		/// the clause name in queries. It must match the stored column name exactly.
		/// </summary>
		public const string BelPosIDFieldID = "BelPosID";
		/// <summary>
		/// Primärschlüssel BelegePosition - PrimaryKey
		/// </summary>
		public int BelPosID
		{
			get { return GetInt32(BelPosIDFieldID); }
			// Writing through the indexer keeps the value under the column name. The type stored
			// is the property type, here Int32.
			set { this[BelPosIDFieldID] = value; }
		} 

		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// Nummer des Mandanten (SET-Datenbank) - PrimaryKey
		/// </summary>
		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			// Mandant is a short, and Fetch and Delete also take it as short. A wider value has to
			// be narrowed by the caller before it can be passed in.
			set { this[MandantFieldID] = value; }
		} 

		public const string BelIDFieldID = "BelID";
		/// <summary>
		/// Fremdschlüssel Beleg - Nullable
		/// </summary>
		public Nullable<Int32> BelID
		{
			get { return GetNullableInt32(BelIDFieldID); }
			set { this[BelIDFieldID] = value; }
		} 
		/// <summary>
		/// Fremdschlüssel Beleg
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Int32 BelIDValue
		{
			// The Value variants read the same column through the non-nullable getter. They are
			// hidden from binding and from the property grid, so a grid shows only the nullable
			// property. Use the nullable property where a missing value must be told apart from a
			// real one.
			get { return GetInt32(BelIDFieldID); }
		}
		
		public const string VorPosIDFieldID = "VorPosID";
		/// <summary>
		/// Fremdschlüssel Vorgangsposition - Nullable
		/// </summary>
		public Nullable<Int32> VorPosID
		{
			get { return GetNullableInt32(VorPosIDFieldID); }
			set { this[VorPosIDFieldID] = value; }
		} 
		/// <summary>
		/// Fremdschlüssel Vorgangsposition
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Int32 VorPosIDValue
		{
			get { return GetInt32(VorPosIDFieldID); }
		}
		
		public const string IndexFieldID = "Index";
		/// <summary>
		/// Positions-Index für Sortierung - intern verwendet (Numerisch) - Nullable
		/// </summary>
		public Nullable<Int32> Index
		{
			get { return GetNullableInt32(IndexFieldID); }
			set { this[IndexFieldID] = value; }
		} 
		/// <summary>
		/// Positions-Index für Sortierung - intern verwendet (Numerisch)
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Int32 IndexValue
		{
			get { return GetInt32(IndexFieldID); }
		}
		
		public const string PositionFieldID = "Position";
		/// <summary>
		/// Positionsnummer - intern verwendet 
		/// </summary>
		public string Position
		{
			// The plain property goes through the nullable string getter, and the Value variant
			// goes through GetString. Keep both reading the same column when renaming.
			get { return GetNullableString(PositionFieldID); }
			set { this[PositionFieldID] = value; }
		} 
		/// <summary>
		/// Positionsnummer - intern verwendet 
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string PositionValue
		{
			// Reads the same column as Position, but through the non-nullable string getter.
			get { return GetString(PositionFieldID); }
		}
		
		public const string PosTypeFieldID = "PosType";
		/// <summary>
		/// Positionsart (Ware, Überschr.1, ...) - intern verwendet - Nullable
		/// </summary>
		public Nullable<Int16> PosType
		{
			get { return GetNullableInt16(PosTypeFieldID); }
			set { this[PosTypeFieldID] = value; }
		} 
		/// <summary>
		/// Positionsart (Ware, Überschr.1, ...) - intern verwendet
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Int16 PosTypeValue
		{
			get { return GetInt16(PosTypeFieldID); }
		}
		
		public const string ArtikelnummerFieldID = "Artikelnummer";
		/// <summary>
		/// Artikelnummer oder Sachkontonummer oder Projektnummer - Nullable
		/// </summary>
		public string Artikelnummer
		{
			get { return GetNullableString(ArtikelnummerFieldID); }
			set { this[ArtikelnummerFieldID] = value; }
		} 
		/// <summary>
		/// Artikelnummer oder Sachkontonummer oder Projektnummer
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string ArtikelnummerValue
		{
			get { return GetString(ArtikelnummerFieldID); }
		}
		
		public const string AuspraegungIDFieldID = "AuspraegungID";
		/// <summary>
		/// Fremdschlüssel Artikelausprägung - intern verwendet - Nullable
		/// </summary>
		public Nullable<Int32> AuspraegungID
		{
			get { return GetNullableInt32(AuspraegungIDFieldID); }
			set { this[AuspraegungIDFieldID] = value; }
		} 
		/// <summary>
		/// Fremdschlüssel Artikelausprägung - intern verwendet
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Int32 AuspraegungIDValue
		{
			get { return GetInt32(AuspraegungIDFieldID); }
		}
		
		public const string ArtikelgruppeFieldID = "Artikelgruppe";
		/// <summary>
		/// Artikelgruppe zum Artikel/Projekt - Nullable
		/// </summary>
		public string Artikelgruppe
		{
			get { return GetNullableString(ArtikelgruppeFieldID); }
			set { this[ArtikelgruppeFieldID] = value; }
		} 
		/// <summary>
		/// Artikelgruppe zum Artikel/Projekt
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string ArtikelgruppeValue
		{
			get { return GetString(ArtikelgruppeFieldID); }
		}
		
		public const string HauptartikelgruppeFieldID = "Hauptartikelgruppe";
		/// <summary>
		/// Nur intern verwendet 
		/// </summary>
		public string Hauptartikelgruppe
		{
			get { return GetNullableString(HauptartikelgruppeFieldID); }
			set { this[HauptartikelgruppeFieldID] = value; }
		} 
		/// <summary>
		/// Nur intern verwendet 
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string HauptartikelgruppeValue
		{
			get { return GetString(HauptartikelgruppeFieldID); }
		}
		
		public const string VaterartikelgruppeFieldID = "Vaterartikelgruppe";
		/// <summary>
		/// Artikelgruppe des Artikelvaters falls vorhanden 
		/// </summary>
		public string Vaterartikelgruppe
		{
			get { return GetNullableString(VaterartikelgruppeFieldID); }
			set { this[VaterartikelgruppeFieldID] = value; }
		} 
		/// <summary>
		/// Artikelgruppe des Artikelvaters falls vorhanden 
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string VaterartikelgruppeValue
		{
			get { return GetString(VaterartikelgruppeFieldID); }
		}
		
		public const string StuecklistenTypFieldID = "StuecklistenTyp";
		/// <summary>
		/// Stücklistentyp - intern verwendet - Nullable
		/// </summary>
		public Nullable<Int16> StuecklistenTyp
		{
			get { return GetNullableInt16(StuecklistenTypFieldID); }
			set { this[StuecklistenTypFieldID] = value; }
		} 
		/// <summary>
		/// Stücklistentyp - intern verwendet
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Int16 StuecklistenTypValue
		{
			get { return GetInt16(StuecklistenTypFieldID); }
		}
		
		public const string ProjektnummerFieldID = "Projektnummer";
		/// <summary>
		/// Projektnummer (bei Artikel immer Leerstring) - Nullable
		/// </summary>
		public string Projektnummer
		{
			get { return GetNullableString(ProjektnummerFieldID); }
			set { this[ProjektnummerFieldID] = value; }
		} 
		/// <summary>
		/// Projektnummer (bei Artikel immer Leerstring)
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string ProjektnummerValue
		{
			get { return GetString(ProjektnummerFieldID); }
		}
		
		public const string Bezeichnung1FieldID = "Bezeichnung1";
		/// <summary>
		/// Bezeichnung von Zeile 1 des Artikel - Nullable
		/// </summary>
		public string Bezeichnung1
		{
			get { return GetNullableString(Bezeichnung1FieldID); }
			set { this[Bezeichnung1FieldID] = value; }
		} 
		/// <summary>
		/// Bezeichnung von Zeile 1 des Artikel
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string Bezeichnung1Value
		{
			get { return GetString(Bezeichnung1FieldID); }
		}
		
		public const string Bezeichnung2FieldID = "Bezeichnung2";
		/// <summary>
		/// Bezeichnung von Zeile 2 des Artikel - Nullable
		/// </summary>
		public string Bezeichnung2
		{
			get { return GetNullableString(Bezeichnung2FieldID); }
			set { this[Bezeichnung2FieldID] = value; }
		} 
		/// <summary>
		/// Bezeichnung von Zeile 2 des Artikel
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string Bezeichnung2Value
		{
			get { return GetString(Bezeichnung2FieldID); }
		}
		
		public const string SteuercodeFieldID = "Steuercode";
		/// <summary>
		/// Steuercode der Position - Nullable
		/// </summary>
		public Nullable<Int16> Steuercode
		{
			get { return GetNullableInt16(SteuercodeFieldID); }
			set { this[SteuercodeFieldID] = value; }
		} 
		/// <summary>
		/// Steuercode der Position
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Int16 SteuercodeValue
		{
			get { return GetInt16(SteuercodeFieldID); }
		}
		
		public const string SteuerperiodeFieldID = "Steuerperiode";
		/// <summary>
		/// Index für Steuersätze (Tabelle Steuerperioden) - intern verwendet - Nullable
		/// </summary>
		public Nullable<Int32> Steuerperiode
		{
			get { return GetNullableInt32(SteuerperiodeFieldID); }
			set { this[SteuerperiodeFieldID] = value; }
		} 
		/// <summary>
		/// Index für Steuersätze (Tabelle Steuerperioden) - intern verwendet
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Int32 SteuerperiodeValue
		{
			get { return GetInt32(SteuerperiodeFieldID); }
		}
		
		public const string SteuerklasseFieldID = "Steuerklasse";
		/// <summary>
		/// Steuerklasse - Nullable
		/// </summary>
		public Nullable<Int16> Steuerklasse
		{
			get { return GetNullableInt16(SteuerklasseFieldID); }
			set { this[SteuerklasseFieldID] = value; }
		} 
		/// <summary>
		/// Steuerklasse
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Int16 SteuerklasseValue
		{
			get { return GetInt16(SteuerklasseFieldID); }
		}
		
		public const string ErloescodeFieldID = "Erloescode";
		/// <summary>
		/// Erlöscode - Nullable
		/// </summary>
		public Nullable<Int16> Erloescode
		{
			get { return GetNullableInt16(ErloescodeFieldID); }
			set { this[ErloescodeFieldID] = value; }
		} 
		/// <summary>
		/// Erlöscode
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Int16 ErloescodeValue
		{
			get { return GetInt16(ErloescodeFieldID); }
		}
		
		public const string KostenstelleFieldID = "Kostenstelle";
		/// <summary>
		/// Kostenstelle - Nullable
		/// </summary>
		public string Kostenstelle
		{
			get { return GetNullableString(KostenstelleFieldID); }
			set { this[KostenstelleFieldID] = value; }
		} 
		/// <summary>
		/// Kostenstelle
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string KostenstelleValue
		{
			get { return GetString(KostenstelleFieldID); }
		}
		
		public const string KostentraegerFieldID = "Kostentraeger";
		/// <summary>
		/// Kostenträger - Nullable
		/// </summary>
		public string Kostentraeger
		{
			get { return GetNullableString(KostentraegerFieldID); }
			set { this[KostentraegerFieldID] = value; }
		} 
		/// <summary>
		/// Kostenträger
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string KostentraegerValue
		{
			get { return GetString(KostentraegerFieldID); }
		}
		
		public const string DimensionstextFieldID = "Dimensionstext";
		/// <summary>
		/// Dimensionstext - Nullable
		/// </summary>
		public string Dimensionstext
		{
			get { return GetNullableString(DimensionstextFieldID); }
			set { this[DimensionstextFieldID] = value; }
		} 
		/// <summary>
		/// Dimensionstext
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string DimensionstextValue
		{
			get { return GetString(DimensionstextFieldID); }
		}
		
		public const string DimensionstextHTMLFieldID = "DimensionstextHTML";
		/// <summary>
		/// Dimensionstext als HTML - Nullable
		/// </summary>
		public string DimensionstextHTML
		{
			get { return GetNullableString(DimensionstextHTMLFieldID); }
			set { this[DimensionstextHTMLFieldID] = value; }
		} 
		/// <summary>
		/// Dimensionstext als HTML
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string DimensionstextHTMLValue
		{
			get { return GetString(DimensionstextHTMLFieldID); }
		}
		
		public const string DimensionstextRTFFieldID = "DimensionstextRTF";
		/// <summary>
		/// Dimensionstext als RTF - Nullable
		/// </summary>
		public string DimensionstextRTF
		{
			get { return GetNullableString(DimensionstextRTFFieldID); }
			set { this[DimensionstextRTFFieldID] = value; }
		} 
		/// <summary>
		/// Dimensionstext als RTF
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string DimensionstextRTFValue
		{
			get { return GetString(DimensionstextRTFFieldID); }
		}
		
		public const string LangtextFieldID = "Langtext";
		/// <summary>
		/// Langtext - Nullable
		/// </summary>
		public string Langtext
		{
			get { return GetNullableString(LangtextFieldID); }
			set { this[LangtextFieldID] = value; }
		} 
		/// <summary>
		/// Langtext
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string LangtextValue
		{
			get { return GetString(LangtextFieldID); }
		}
		
		public const string LangtextHTMLFieldID = "LangtextHTML";
		/// <summary>
		/// Langtext als HTML - Nullable
		/// </summary>
		public string LangtextHTML
		{
			get { return GetNullableString(LangtextHTMLFieldID); }
			set { this[LangtextHTMLFieldID] = value; }
		} 
		/// <summary>
		/// Langtext als HTML
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string LangtextHTMLValue
		{
			get { return GetString(LangtextHTMLFieldID); }
		}
		
		public const string LangtextRTFFieldID = "LangtextRTF";
		/// <summary>
		/// Langtext als RTF - Nullable
		/// </summary>
		public string LangtextRTF
		{
			get { return GetNullableString(LangtextRTFFieldID); }
			set { this[LangtextRTFFieldID] = value; }
		} 
		/// <summary>
		/// Langtext als RTF
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string LangtextRTFValue
		{
			get { return GetString(LangtextRTFFieldID); }
		}
		
		public const string LieferwocheFieldID = "Lieferwoche";
		/// <summary>
		/// Lieferwoche - Nullable
		/// </summary>
		public Nullable<Int32> Lieferwoche
		{
			get { return GetNullableInt32(LieferwocheFieldID); }
			set { this[LieferwocheFieldID] = value; }
		} 
		/// <summary>
		/// Lieferwoche
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Int32 LieferwocheValue
		{
			get { return GetInt32(LieferwocheFieldID); }
		}
		
		public const string LieferterminFieldID = "Liefertermin";
		/// <summary>
		/// Liefertermin - Nullable
		/// </summary>
		public Nullable<DateTime> Liefertermin
		{
			// Reads through the nullable getter, so an unset delivery date stays distinguishable
			// from any real date. LieferterminValue reads the same column through the non-nullable
			// getter.
			get { return GetNullableDateTime(LieferterminFieldID); }
			set { this[LieferterminFieldID] = value; }
		} 
		/// <summary>
		/// Liefertermin
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public DateTime LieferterminValue
		{
			get { return GetDateTime(LieferterminFieldID); }
		}
		
		public const string AlterLieferterminFieldID = "AlterLiefertermin";
		/// <summary>
		/// Alter Liefertermin - Nullable
		/// </summary>
		public Nullable<DateTime> AlterLiefertermin
		{
			// The previous delivery date is stored in its own column, separate from Liefertermin.
			// Setting Liefertermin does not touch this column.
			get { return GetNullableDateTime(AlterLieferterminFieldID); }
			set { this[AlterLieferterminFieldID] = value; }
		} 
		/// <summary>
		/// Alter Liefertermin
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public DateTime AlterLieferterminValue
		{
			get { return GetDateTime(AlterLieferterminFieldID); }
		}
		
		public const string LieferavisFieldID = "Lieferavis";
		/// <summary>
		/// Lieferavis (Flag)
		/// </summary>
		public bool Lieferavis
		{
			// Flag columns are stored as Int16. Convert.ToBoolean treats any nonzero value as
			// true, so a stored 1 reads as true just like -1. After a write, only -1 or 0 is ever
			// stored.
			get { return Convert.ToBoolean(GetInt16(LieferavisFieldID)); }
			set
			{
				// True is written as -1, not 1, so that every bit is set. A value of 1 read from
				// the store becomes -1 after a read-then-write round trip.
				if (value)
					this[LieferavisFieldID] = (Int16)(-1);
				else 
					this[LieferavisFieldID] = (Int16)0;
			}
		}
		
		public const string EinzelpreisFieldID = "Einzelpreis";
		/// <summary>
		/// Einzelpreis - Nullable
		/// </summary>
		public Nullable<Decimal> Einzelpreis
		{
			// Prices and amounts are decimal, so sums and discounts have no binary rounding error.
			// The number of decimal places shown is stored separately in EinzelpreisNks.
			get { return GetNullableDecimal(EinzelpreisFieldID); }
			set { this[EinzelpreisFieldID] = value; }
		} 
		/// <summary>
		/// Einzelpreis
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Decimal EinzelpreisValue
		{
			get { return GetDecimal(EinzelpreisFieldID); }
		}
		
		public const string EinzelpreisNksFieldID = "EinzelpreisNks";
		/// <summary>
		/// Nachkommastellen des Einzelpreises - intern verwendet - Nullable
		/// </summary>
		public Nullable<Int16> EinzelpreisNks
		{
			get { return GetNullableInt16(EinzelpreisNksFieldID); }
			set { this[EinzelpreisNksFieldID] = value; }
		} 
		/// <summary>
		/// Nachkommastellen des Einzelpreises - intern verwendet
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Int16 EinzelpreisNksValue
		{
			get { return GetInt16(EinzelpreisNksFieldID); }
		}
		
		public const string EinzelpreisManuellFieldID = "EinzelpreisManuell";
		/// <summary>
		/// Einzelpreis wurde manuell eingegeben (Flag) -  Intern 
		/// </summary>
		public bool EinzelpreisManuell
		{
			// Same Int16 flag encoding as Lieferavis: nonzero reads as true, and writes store -1
			// or 0.
			get { return Convert.ToBoolean(GetInt16(EinzelpreisManuellFieldID)); }
			set
			{
				if (value)
					this[EinzelpreisManuellFieldID] = (Int16)(-1);
				else 
					this[EinzelpreisManuellFieldID] = (Int16)0;
			}
		}
		
		public const string RabattFieldID = "Rabatt";
		/// <summary>
		/// Rabatt - Nullable
		/// </summary>
		public Nullable<Decimal> Rabatt
		{
			get { return GetNullableDecimal(RabattFieldID); }
			set { this[RabattFieldID] = value; }
		} 
		/// <summary>
		/// Rabatt
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Decimal RabattValue
		{
			get { return GetDecimal(RabattFieldID); }
		}
		
		public const string RabattbetragFieldID = "Rabattbetrag";
		/// <summary>
		/// Rabattbetrag - Nullable
		/// </summary>
		public Nullable<Decimal> Rabattbetrag
		{
			get { return GetNullableDecimal(RabattbetragFieldID); }
			set { this[RabattbetragFieldID] = value; }
		} 
		/// <summary>
		/// Rabattbetrag
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Decimal RabattbetragValue
		{
			get { return GetDecimal(RabattbetragFieldID); }
		}
		
		public const string GesamtpreisFieldID = "Gesamtpreis";
		/// <summary>
		/// Gesamtpreis - Nullable
		/// </summary>
		public Nullable<Decimal> Gesamtpreis
		{
			get { return GetNullableDecimal(GesamtpreisFieldID); }
			set { this[GesamtpreisFieldID] = value; }
		} 
		/// <summary>
		/// Gesamtpreis
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Decimal GesamtpreisValue
		{
			get { return GetDecimal(GesamtpreisFieldID); }
		}
		
		public const string GesamtpreisInternFieldID = "GesamtpreisIntern";
		/// <summary>
		/// Gesamtpreis ohne Rabatt - Nullable
		/// </summary>
		public Nullable<Decimal> GesamtpreisIntern
		{
			// Kept beside Gesamtpreis as the total without discount. Both are separate columns,
			// and this class does not compute one from the other.
			get { return GetNullableDecimal(GesamtpreisInternFieldID); }
			set { this[GesamtpreisInternFieldID] = value; }
		} 
		/// <summary>
		/// Gesamtpreis ohne Rabatt
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Decimal GesamtpreisInternValue
		{
			get { return GetDecimal(GesamtpreisInternFieldID); }
		}
		
		public const string GesamtpreisInternBruttoFieldID = "GesamtpreisInternBrutto";
		/// <summary>
		/// Gesamtpreis ohne Rabatt in Mandantenwährung - Nullable
		/// </summary>
		public Nullable<Decimal> GesamtpreisInternBrutto
		{
			get { return GetNullableDecimal(GesamtpreisInternBruttoFieldID); }
			set { this[GesamtpreisInternBruttoFieldID] = value; }
		} 
		/// <summary>
		/// Gesamtpreis ohne Rabatt in Mandantenwährung
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Decimal GesamtpreisInternBruttoValue
		{
			get { return GetDecimal(GesamtpreisInternBruttoFieldID); }
		}
		
		public const string GesamtpreisInternEWFieldID = "GesamtpreisInternEW";
		/// <summary>
		/// Gesamtpreis ohne Rabatt in Fremdwährung - Nullable
		/// </summary>
		public Nullable<Decimal> GesamtpreisInternEW
		{
			get { return GetNullableDecimal(GesamtpreisInternEWFieldID); }
			set { this[GesamtpreisInternEWFieldID] = value; }
		} 
		/// <summary>
		/// Gesamtpreis ohne Rabatt in Fremdwährung
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Decimal GesamtpreisInternEWValue
		{
			get { return GetDecimal(GesamtpreisInternEWFieldID); }
		}
		
		public const string MengeFieldID = "Menge";
		/// <summary>
		/// Menge in EKBelege.Mengeneinheit (Summe MengeBasis / Dimensionen / Gebinde) - Nullable
		/// </summary>
		public Nullable<Decimal> Menge
		{
			// Menge and MengeBasis are independent columns. No conversion between them is done
			// here, so when one changes, the caller has to keep the other in step.
			get { return GetNullableDecimal(MengeFieldID); }
			set { this[MengeFieldID] = value; }
		} 
		/// <summary>
		/// Menge in EKBelege.Mengeneinheit (Summe MengeBasis / Dimensionen / Gebinde)
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Decimal MengeValue
		{
			get { return GetDecimal(MengeFieldID); }
		}
		
		public const string MengeneinheitFieldID = "Mengeneinheit";
		/// <summary>
		/// Mengeneinheit von EKBelege.Mengeneinheit - Nullable
		/// </summary>
		public string Mengeneinheit
		{
			get { return GetNullableString(MengeneinheitFieldID); }
			set { this[MengeneinheitFieldID] = value; }
		} 
		/// <summary>
		/// Mengeneinheit von EKBelege.Mengeneinheit
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string MengeneinheitValue
		{
			get { return GetString(MengeneinheitFieldID); }
		}
		
		public const string MengeArtFieldID = "MengeArt";
		/// <summary>
		/// Art der Mengenangabe - intern verwendet - Nullable
		/// </summary>
		public Nullable<Int16> MengeArt
		{
			get { return GetNullableInt16(MengeArtFieldID); }
			set { this[MengeArtFieldID] = value; }
		} 
		/// <summary>
		/// Art der Mengenangabe - intern verwendet
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Int16 MengeArtValue
		{
			get { return GetInt16(MengeArtFieldID); }
		}
		
		public const string MengeBasisFieldID = "MengeBasis";
		/// <summary>
		/// Menge in Basiseinheit - Nullable
		/// </summary>
		public Nullable<Decimal> MengeBasis
		{
			get { return GetNullableDecimal(MengeBasisFieldID); }
			set { this[MengeBasisFieldID] = value; }
		} 
		/// <summary>
		/// Menge in Basiseinheit
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Decimal MengeBasisValue
		{
			get { return GetDecimal(MengeBasisFieldID); }
		}
		
		public const string MengeBasiseinheitFieldID = "MengeBasiseinheit";
		/// <summary>
		/// Einheitenname für MengeBasis - Nullable
		/// </summary>
		public string MengeBasiseinheit
		{
			get { return GetNullableString(MengeBasiseinheitFieldID); }
			set { this[MengeBasiseinheitFieldID] = value; }
		} 
		/// <summary>
		/// Einheitenname für MengeBasis
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string MengeBasiseinheitValue
		{
			get { return GetString(MengeBasiseinheitFieldID); }
		}
		
		public const string MengeBasisNKSFieldID = "MengeBasisNKS";
		/// <summary>
		/// Nachkommastellen der Menge - Nullable
		/// </summary>
		public Nullable<Int16> MengeBasisNKS
		{
			get { return GetNullableInt16(MengeBasisNKSFieldID); }
			set { this[MengeBasisNKSFieldID] = value; }
		} 
		/// <summary>
		/// Nachkommastellen der Menge
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Int16 MengeBasisNKSValue
		{
			get { return GetInt16(MengeBasisNKSFieldID); }
		}
		
		public const string MengeEKEinheitFieldID = "MengeEKEinheit";
		/// <summary>
		/// Einkaufseinheit - Nullable
		/// </summary>
		public string MengeEKEinheit
		{
			get { return GetNullableString(MengeEKEinheitFieldID); }
			set { this[MengeEKEinheitFieldID] = value; }
		} 
		/// <summary>
		/// Einkaufseinheit
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string MengeEKEinheitValue
		{
			get { return GetString(MengeEKEinheitFieldID); }
		}
		
		public const string MengeEKUmrechnungFieldID = "MengeEKUmrechnung";
		/// <summary>
		/// Umrechnungsfaktor der Einkaufseinheit - Nullable
		/// </summary>
		public Nullable<Decimal> MengeEKUmrechnung
		{
			// The conversion factor is stored as decimal. This class only holds it and never
			// applies it to Menge or MengeBasis.
			get { return GetNullableDecimal(MengeEKUmrechnungFieldID); }
			set { this[MengeEKUmrechnungFieldID] = value; }
		} 
		/// <summary>
		/// Umrechnungsfaktor der Einkaufseinheit
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Decimal MengeEKUmrechnungValue
		{
			get { return GetDecimal(MengeEKUmrechnungFieldID); }
		}
		
		public const string MengeEKBerechnungFieldID = "MengeEKBerechnung";
		/// <summary>
		/// Berechnung der Einkaufsmenge - Nullable
		/// </summary>
		public string MengeEKBerechnung
		{
			get { return GetNullableString(MengeEKBerechnungFieldID); }
			set { this[MengeEKBerechnungFieldID] = value; }
		} 
		/// <summary>
		/// Berechnung der Einkaufsmenge
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string MengeEKBerechnungValue
		{
			get { return GetString(MengeEKBerechnungFieldID); }
		}
		
		public const string MengeEKDimensionenFieldID = "MengeEKDimensionen";
		/// <summary>
		/// Einkaufs-Dimensionen - Nullable
		/// </summary>
		public string MengeEKDimensionen
		{
			get { return GetNullableString(MengeEKDimensionenFieldID); }
			set { this[MengeEKDimensionenFieldID] = value; }
		} 
		/// <summary>
		/// Einkaufs-Dimensionen
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string MengeEKDimensionenValue
		{
			get { return GetString(MengeEKDimensionenFieldID); }
		}
		
		public const string MengeEKNKSFieldID = "MengeEKNKS";
		/// <summary>
		/// Nachkommastellen der Einkaufsmenge - Nullable
		/// </summary>
		public Nullable<Int16> MengeEKNKS
		{
			get { return GetNullableInt16(MengeEKNKSFieldID); }
			set { this[MengeEKNKSFieldID] = value; }
		} 
		/// <summary>
		/// Nachkommastellen der Einkaufsmenge
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Int16 MengeEKNKSValue
		{
			get { return GetInt16(MengeEKNKSFieldID); }
		}
		
		public const string MengeEKGebindeFieldID = "MengeEKGebinde";
		/// <summary>
		/// Einkaufsgebinde - Nullable
		/// </summary>
		public Nullable<Decimal> MengeEKGebinde
		{
			get { return GetNullableDecimal(MengeEKGebindeFieldID); }
			set { this[MengeEKGebindeFieldID] = value; }
		} 
		/// <summary>
		/// Einkaufsgebinde
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Decimal MengeEKGebindeValue
		{
			get { return GetDecimal(MengeEKGebindeFieldID); }
		}
		
		public const string MengeEKMindestFieldID = "MengeEKMindest";
		/// <summary>
		/// Einkaufsmindestmenge - Nullable
		/// </summary>
		public Nullable<Decimal> MengeEKMindest
		{
			get { return GetNullableDecimal(MengeEKMindestFieldID); }
			set { this[MengeEKMindestFieldID] = value; }
		} 
		/// <summary>
		/// Einkaufsmindestmenge
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Decimal MengeEKMindestValue
		{
			get { return GetDecimal(MengeEKMindestFieldID); }
		}
		
		public const string PreiseinheitFieldID = "Preiseinheit";
		/// <summary>
		/// Preiseinheit - Nullable
		/// </summary>
		public Nullable<Int32> Preiseinheit
		{
			get { return GetNullableInt32(PreiseinheitFieldID); }
			set { this[PreiseinheitFieldID] = value; }
		} 
		/// <summary>
		/// Preiseinheit
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Int32 PreiseinheitValue
		{
			get { return GetInt32(PreiseinheitFieldID); }
		}
		
		public const string IstErledigtFieldID = "IstErledigt";
		/// <summary>
		/// Erledigt-Kennzeichen (Flag)
		/// </summary>
		public bool IstErledigt
		{
			// Same Int16 flag encoding: any nonzero value reads as true, and the setter stores
			// only -1 or 0.
			get { return Convert.ToBoolean(GetInt16(IstErledigtFieldID)); }
			set
			{
				if (value)
					this[IstErledigtFieldID] = (Int16)(-1);
				else 
					this[IstErledigtFieldID] = (Int16)0;
			}
		}
		
		public const string SeitenumbruchFieldID = "Seitenumbruch";
		/// <summary>
		/// Seitenumbruch (Flag)
		/// </summary>
		public bool Seitenumbruch
		{
			// Same Int16 flag encoding as the other flags.
			get { return Convert.ToBoolean(GetInt16(SeitenumbruchFieldID)); }
			set
			{
				if (value)
					this[SeitenumbruchFieldID] = (Int16)(-1);
				else 
					this[SeitenumbruchFieldID] = (Int16)0;
			}
		}
		
		public const string Referenzbezeichnung1FieldID = "Referenzbezeichnung1";
		/// <summary>
		/// Referenzbezeichnung 1 - Nullable
		/// </summary>
		public string Referenzbezeichnung1
		{
			get { return GetNullableString(Referenzbezeichnung1FieldID); }
			set { this[Referenzbezeichnung1FieldID] = value; }
		} 
		/// <summary>
		/// Referenzbezeichnung 1
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string Referenzbezeichnung1Value
		{
			get { return GetString(Referenzbezeichnung1FieldID); }
		}
		
		public const string Referenzbezeichnung2FieldID = "Referenzbezeichnung2";
		/// <summary>
		/// Referenzbezeichnung 2 - Nullable
		/// </summary>
		public string Referenzbezeichnung2
		{
			get { return GetNullableString(Referenzbezeichnung2FieldID); }
			set { this[Referenzbezeichnung2FieldID] = value; }
		} 
		/// <summary>
		/// Referenzbezeichnung 2
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string Referenzbezeichnung2Value
		{
			get { return GetString(Referenzbezeichnung2FieldID); }
		}
		
		public const string BestellnummerFieldID = "Bestellnummer";
		/// <summary>
		/// Bestellnummer - Nullable
		/// </summary>
		public string Bestellnummer
		{
			get { return GetNullableString(BestellnummerFieldID); }
			set { this[BestellnummerFieldID] = value; }
		} 
		/// <summary>
		/// Bestellnummer
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string BestellnummerValue
		{
			get { return GetString(BestellnummerFieldID); }
		}
		
		public const string NachweispflichtFieldID = "Nachweispflicht";
		/// <summary>
		/// Nachweispflicht - Nullable
		/// </summary>
		public Nullable<Int16> Nachweispflicht
		{
			get { return GetNullableInt16(NachweispflichtFieldID); }
			set { this[NachweispflichtFieldID] = value; }
		} 
		/// <summary>
		/// Nachweispflicht
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Int16 NachweispflichtValue
		{
			get { return GetInt16(NachweispflichtFieldID); }
		}
		
		public const string SachkontoFieldID = "Sachkonto";
		/// <summary>
		/// Sachkontonummer - Nullable
		/// </summary>
		public string Sachkonto
		{
			get { return GetNullableString(SachkontoFieldID); }
			set { this[SachkontoFieldID] = value; }
		} 
		/// <summary>
		/// Sachkontonummer
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string SachkontoValue
		{
			get { return GetString(SachkontoFieldID); }
		}
		
		public const string ChargenpflichtFieldID = "Chargenpflicht";
		/// <summary>
		/// Chargenpflicht - Nullable
		/// </summary>
		public Nullable<Int16> Chargenpflicht
		{
			get { return GetNullableInt16(ChargenpflichtFieldID); }
			set { this[ChargenpflichtFieldID] = value; }
		} 
		/// <summary>
		/// Chargenpflicht
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Int16 ChargenpflichtValue
		{
			get { return GetInt16(ChargenpflichtFieldID); }
		}
		
		public const string VariantendruckFieldID = "Variantendruck";
		/// <summary>
		/// Variantendruck - Nullable
		/// </summary>
		public Nullable<Int16> Variantendruck
		{
			get { return GetNullableInt16(VariantendruckFieldID); }
			set { this[VariantendruckFieldID] = value; }
		} 
		/// <summary>
		/// Variantendruck
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Int16 VariantendruckValue
		{
			get { return GetInt16(VariantendruckFieldID); }
		}
		
		public const string ArtikelartFieldID = "Artikelart";
		/// <summary>
		/// Artikelart - Nullable
		/// </summary>
		public Nullable<Int16> Artikelart
		{
			get { return GetNullableInt16(ArtikelartFieldID); }
			set { this[ArtikelartFieldID] = value; }
		} 
		/// <summary>
		/// Artikelart
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Int16 ArtikelartValue
		{
			get { return GetInt16(ArtikelartFieldID); }
		}
		
		public const string RessourcenRefFieldID = "RessourcenRef";
		/// <summary>
		/// Ressourcenreferenz - Nullable
		/// </summary>
		public string RessourcenRef
		{
			get { return GetNullableString(RessourcenRefFieldID); }
			set { this[RessourcenRefFieldID] = value; }
		} 
		/// <summary>
		/// Ressourcenreferenz
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string RessourcenRefValue
		{
			get { return GetString(RessourcenRefFieldID); }
		}
		
		public const string BildTanFieldID = "BildTan";
		/// <summary>
		/// Bild-Tan - Nullable
		/// </summary>
		public Nullable<Int32> BildTan
		{
			get { return GetNullableInt32(BildTanFieldID); }
			set { this[BildTanFieldID] = value; }
		} 
		/// <summary>
		/// Bild-Tan
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Int32 BildTanValue
		{
			get { return GetInt32(BildTanFieldID); }
		}
		
		public const string LagerplatzzuordnungFieldID = "Lagerplatzzuordnung";
		/// <summary>
		/// Lagerplatzzuordnung (Flag)
		/// </summary>
		public bool Lagerplatzzuordnung
		{
			// Same Int16 flag encoding as the other flags.
			get { return Convert.ToBoolean(GetInt16(LagerplatzzuordnungFieldID)); }
			set
			{
				if (value)
					this[LagerplatzzuordnungFieldID] = (Int16)(-1);
				else 
					this[LagerplatzzuordnungFieldID] = (Int16)0;
			}
		}
		
		public const string SaveStatusFieldID = "SaveStatus";
		/// <summary>
		/// Speicherstatus - Nullable
		/// </summary>
		public Nullable<Int32> SaveStatus
		{
			get { return GetNullableInt32(SaveStatusFieldID); }
			set { this[SaveStatusFieldID] = value; }
		} 
		/// <summary>
		/// Speicherstatus
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Int32 SaveStatusValue
		{
			get { return GetInt32(SaveStatusFieldID); }
		}
		
		public const string MahnstufeFieldID = "Mahnstufe";
		/// <summary>
		/// Mahnstufe
		/// </summary>
		public Int16 Mahnstufe
		{
			// Unlike most columns, Mahnstufe has no nullable variant and no Value twin; it is
			// always read through the non-nullable Int16 getter.
			get { return GetInt16(MahnstufeFieldID); }
			set { this[MahnstufeFieldID] = value; }
		} 

		public const string LetzteMahnungFieldID = "LetzteMahnung";
		/// <summary>
		/// Letzte Mahnung - Nullable
		/// </summary>
		public Nullable<DateTime> LetzteMahnung
		{
			get { return GetNullableDateTime(LetzteMahnungFieldID); }
			set { this[LetzteMahnungFieldID] = value; }
		} 
		/// <summary>
		/// Letzte Mahnung
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public DateTime LetzteMahnungValue
		{
			get { return GetDateTime(LetzteMahnungFieldID); }
		}
		
		public const string FristsetzungFieldID = "Fristsetzung";
		/// <summary>
		/// Fristsetzung - Nullable
		/// </summary>
		public Nullable<DateTime> Fristsetzung
		{
			get { return GetNullableDateTime(FristsetzungFieldID); }
			set { this[FristsetzungFieldID] = value; }
		} 
		/// <summary>
		/// Fristsetzung
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public DateTime FristsetzungValue
		{
			get { return GetDateTime(FristsetzungFieldID); }
		}
		
		public const string ArtikelmemoFieldID = "Artikelmemo";
		/// <summary>
		/// Memo des Artikel - Nullable
		/// </summary>
		public string Artikelmemo
		{
			get { return GetNullableString(ArtikelmemoFieldID); }
			set { this[ArtikelmemoFieldID] = value; }
		} 
		/// <summary>
		/// Memo des Artikel
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string ArtikelmemoValue
		{
			get { return GetString(ArtikelmemoFieldID); }
		}
		
		public const string EinzeleigenmasseFieldID = "Einzeleigenmasse";
		/// <summary>
		/// Einzeleigenmasse - Nullable
		/// </summary>
		public Nullable<Decimal> Einzeleigenmasse
		{
			get { return GetNullableDecimal(EinzeleigenmasseFieldID); }
			set { this[EinzeleigenmasseFieldID] = value; }
		} 
		/// <summary>
		/// Einzeleigenmasse
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Decimal EinzeleigenmasseValue
		{
			get { return GetDecimal(EinzeleigenmasseFieldID); }
		}
		
		public const string GesamteigenmasseFieldID = "Gesamteigenmasse";
		/// <summary>
		/// Gesamteigenmasse - Nullable
		/// </summary>
		public Nullable<Decimal> Gesamteigenmasse
		{
			get { return GetNullableDecimal(GesamteigenmasseFieldID); }
			set { this[GesamteigenmasseFieldID] = value; }
		} 
		/// <summary>
		/// Gesamteigenmasse
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Decimal GesamteigenmasseValue
		{
			get { return GetDecimal(GesamteigenmasseFieldID); }
		}
		
		public const string SCKennzeichenFieldID = "SCKennzeichen";
		/// <summary>
		/// SC-Kennzeichen - Nullable
		/// </summary>
		public Nullable<Int16> SCKennzeichen
		{
			get { return GetNullableInt16(SCKennzeichenFieldID); }
			set { this[SCKennzeichenFieldID] = value; }
		} 
		/// <summary>
		/// SC-Kennzeichen
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Int16 SCKennzeichenValue
		{
			get { return GetInt16(SCKennzeichenFieldID); }
		}
		
		public const string IstSkontierfaehigFieldID = "IstSkontierfaehig";
		/// <summary>
		/// Position ist skontierfähig (Flag)
		/// </summary>
		public bool IstSkontierfaehig
		{
			// Same Int16 flag encoding as the other flags.
			get { return Convert.ToBoolean(GetInt16(IstSkontierfaehigFieldID)); }
			set
			{
				if (value)
					this[IstSkontierfaehigFieldID] = (Int16)(-1);
				else 
					this[IstSkontierfaehigFieldID] = (Int16)0;
			}
		}
		
		public const string BezugPositionFieldID = "BezugPosition";
		/// <summary>
		/// Bezugsposition
		/// </summary>
		public int BezugPosition
		{
			// Read through the non-nullable Int32 getter, with no nullable variant, in the same
			// way as the key BelPosID.
			get { return GetInt32(BezugPositionFieldID); }
			set { this[BezugPositionFieldID] = value; }
		} 

		public const string TimestampFieldID = "Timestamp";
		/// <summary>
		/// Änderungszeitpunkt der Position
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			// Raw byte array for the change marker. It is hidden from binding and the property
			// grid, so it cannot be edited in a bound UI.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		
		/// <summary>
		/// Type of the entity represented by this item.
		/// </summary>
		public override Type EntityType { get { return typeof(EKBelegePositionenItem); } }
		
		#endregion
		
		#region Factory methods
			
		/// <summary>
		/// Builds an item in memory with only the two key columns set and the adapter attached. It
		/// does not read from or write to the store, so every other column stays as the constructor
		/// left it until it is set or the item is saved through the adapter.
		/// </summary>
		public static EKBelegePositionenItem Create(IEntityAdapter adapter, int belPosID, short mandant)
		{
		    // The object initializer sets Adapter after the key constructor has run, so the key
		    // columns are already set when the adapter is attached.
		    return new EKBelegePositionenItem(belPosID, mandant) { Adapter = adapter };
		}

		public static EKBelegePositionenItem Fetch(IEntityAdapter adapter, int belPosID, short mandant)
		{
            // Defaults to a normal read, not an uncommitted snapshot.
            return Fetch(adapter, belPosID, mandant, false);
		}

		/// <summary>
		/// Looks up exactly one line item by its compound key: BelPosID together with Mandant. The
		/// same BelPosID may exist under another Mandant, so both clauses are always added;
		/// dropping either one would widen the match.
		/// </summary>
		public static EKBelegePositionenItem Fetch(IEntityAdapter adapter, int belPosID, short mandant, bool uncommittedSnapshot)
		{
		    // A fresh parameter list holds only the settings and clauses added below, so nothing
		    // from an earlier query carries over.
		    var param = new QueryParameterList();
            // Passes the caller's choice of reading uncommitted data straight through to the
            // query. The two-argument overload always passes false here.
            param.UncommittedSnapshot = uncommittedSnapshot;
            // The clause names are the FieldID constants, so the query uses the same column names
            // as the property accessors. Renaming a constant changes both the indexer key and the
            // query column at once.
            param.AddClauseParameter(BelPosIDFieldID, belPosID);
            param.AddClauseParameter(MandantFieldID, mandant);
		    return Fetch(adapter, param);
		}
		
		/// <summary>
		/// Fetches the item using the passed query parameters.
		/// </summary>
		/// <param name="parameters">The parameters.</param>
		public static EKBelegePositionenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
		    // What comes back when no row matches is decided by the adapter, not by this class.
		    return adapter.Fetch<EKBelegePositionenItem>(parameters);
		}

		/// <summary>
		/// Deletes by key without fetching first. A bare item carrying only BelPosID and Mandant is
		/// enough for the adapter to identify the row.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int belPosID, short mandant)
		{
		    // Built through the key constructor and not through Create, so no adapter is attached
		    // to the item itself; the adapter is passed to TryDelete instead.
		    var item = new EKBelegePositionenItem(belPosID, mandant);
            // Reports the outcome as a bool rather than passing on the full result, so callers
            // cannot see why a delete did not succeed.
            return adapter.TryDelete(item).IsSucceeded;
		}
	
		#region Child entities
		
		/// <summary>
		/// This item keeps no child entities in step, so nothing is updated here.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion
		
		#endregion
	}
}
