using System;
using System.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Entity of type 'TempPpsRessourcenpositionenItem'.
	/// </summary>
	[Serializable()]
	public class TempPpsRessourcenpositionenItem : EntityItem
	{
		/// <summary>
		/// Field ID strings are the keys of the base-class field store and the names used in query
		/// clauses, so renaming one changes which stored value every accessor and fetch refers to.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";
		/// <summary>
		/// ConnID, Mandant, Typ, ID and PosID together form the key that the constructor, Create,
		/// Fetch, Delete and FindItem all take, in that same order.
		/// </summary>
		public const string MandantFieldID = "Mandant";
		public const string TypFieldID = "Typ";
		public const string IDFieldID = "ID";
		public const string PosIDFieldID = "PosID";
		public const string NachfolgerIDFieldID = "NachfolgerID";
		/// <summary>
		/// From here on, the nullable fields mostly come in pairs: a nullable property and a Value
		/// property that reads the same field ID through the non-nullable getter.
		/// </summary>
		public const string ArtikelnummerFieldID = "Artikelnummer";
		public const string VarianteFieldID = "Variante";
		public const string PositionFieldID = "Position";
		public const string RessourcetypFieldID = "Ressourcetyp";
		public const string RessourcenummerFieldID = "Ressourcenummer";
		public const string ArbeitsgangnummerFieldID = "Arbeitsgangnummer";
		public const string MatchcodeFieldID = "Matchcode";
		public const string DimensionstextFieldID = "Dimensionstext";
		public const string MengeFieldID = "Menge";
		public const string AuspraegungIDFieldID = "AuspraegungID";
		public const string PlatzIDFieldID = "PlatzID";
		public const string MengeNKSFieldID = "MengeNKS";
		public const string MengeBerechnungFieldID = "MengeBerechnung";
		public const string MengeDimensionenFieldID = "MengeDimensionen";
		public const string UmrechnungsfaktorFieldID = "Umrechnungsfaktor";
		/// <summary>
		/// IstEinmalmenge and IstVariante are stored as short flags, not as bools.
		/// </summary>
		public const string IstEinmalmengeFieldID = "IstEinmalmenge";
		public const string RuestzeittextFieldID = "Ruestzeittext";
		public const string RuestzeitFieldID = "Ruestzeit";
		public const string StueckzeittextFieldID = "Stueckzeittext";
		public const string StueckzeitFieldID = "Stueckzeit";
		public const string PufferzeittextFieldID = "Pufferzeittext";
		public const string PufferzeitFieldID = "Pufferzeit";
		public const string UeberlappungzeittextFieldID = "Ueberlappungzeittext";
		public const string UeberlappungzeitFieldID = "Ueberlappungzeit";
		public const string UeberlappungmengeFieldID = "Ueberlappungmenge";
		public const string PreisFieldID = "Preis";
		public const string LagermengeneinheitFieldID = "Lagermengeneinheit";
		public const string IstVarianteFieldID = "IstVariante";
		public const string SollmengeFieldID = "Sollmenge";
		public const string AusfuehrungsArtAGFieldID = "AusfuehrungsArtAG";
		public const string TransportzeittextFieldID = "Transportzeittext";
		public const string TransportzeitFieldID = "Transportzeit";
		public const string PositionExternFieldID = "PositionExtern";
		public const string MaterialteileartFieldID = "Materialteileart";
		public const string TextPositionFieldID = "TextPosition";
		public const string ZaehlerFieldID = "Zaehler";
		public const string VorPosIDFieldID = "VorPosID";
		public const string PlanzeitFieldID = "Planzeit";
		public const string PlanzeittextFieldID = "Planzeittext";
		public const string LagerortFieldID = "Lagerort";
		public const string PositionCADFieldID = "PositionCAD";
		public const string AnzahlFieldID = "Anzahl";
		public const string FormelIDFieldID = "FormelID";
		public const string DIM1FieldID = "DIM1";
		public const string DIM2FieldID = "DIM2";
		public const string DIM3FieldID = "DIM3";
		public const string PositionExternAnzeigeFieldID = "PositionExternAnzeige";
		/// <summary>
		/// Timestamp is a byte array with no Value counterpart and is hidden from data binding.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Creates a new instance of this class.
		/// </summary>
		public TempPpsRessourcenpositionenItem ()
		{
		}
		
		/// <summary>
		/// Creates a new instance of this class.
		/// </summary>
		public TempPpsRessourcenpositionenItem (int connID,short mandant,short typ,int iD,int posID)
		{
			// Only the five key fields are set here; every other field stays unset until it is
			// assigned or loaded.
			this.ConnID = connID;
			this.Mandant = mandant;
			this.Typ = typ;
			this.ID = iD;
			this.PosID = posID;
		}
		
		/// <summary>
		/// Creates new instance as a copy of an existing instance.
		/// </summary>
		public TempPpsRessourcenpositionenItem (TempPpsRessourcenpositionenItem source)
		{
			// The copy is made by the base-class Clone, so what gets copied is decided there, not
			// by this class.
			Clone (source);
		}
		
		/// <summary>
		/// Gets or sets the 'ConnID' field.
		/// </summary>
		public int ConnID
		{
			get
			{
				// Key fields have no nullable form, so an unset key reads through the non-nullable
				// getter.
				return GetInt32(ConnIDFieldID);
			}
			set
			{
				this[ConnIDFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets or sets the 'Mandant' field.
		/// </summary>
		public short Mandant
		{
			get
			{
				return GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets or sets the 'Typ' field.
		/// </summary>
		public short Typ
		{
			get
			{
				return GetInt16(TypFieldID);
			}
			set
			{
				this[TypFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets or sets the 'ID' field.
		/// </summary>
		public int ID
		{
			get
			{
				return GetInt32(IDFieldID);
			}
			set
			{
				this[IDFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets or sets the 'PosID' field.
		/// </summary>
		public int PosID
		{
			get
			{
				return GetInt32(PosIDFieldID);
			}
			set
			{
				this[PosIDFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets or sets the 'NachfolgerID' field.
		/// </summary>
		public int? NachfolgerID
		{
			get
			{
				// The nullable getter lets callers tell an unset NachfolgerID apart from a stored
				// 0, which NachfolgerIDValue cannot.
				return GetNullableInt32(NachfolgerIDFieldID);
			}
			set
			{
				this[NachfolgerIDFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'NachfolgerID' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int NachfolgerIDValue
		{
			get
			{
				// Reads the same field as NachfolgerID, so an unset value and a stored default
				// look the same here.
				return GetInt32(NachfolgerIDFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'Artikelnummer' field.
		/// </summary>
		public string Artikelnummer
		{
			get
			{
				// Returns null when the field is unset; ArtikelnummerValue reads the same field
				// for callers that want the default instead of null.
				return GetNullableString(ArtikelnummerFieldID);
			}
			set
			{
				this[ArtikelnummerFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'Artikelnummer' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ArtikelnummerValue
		{
			get
			{
				return GetString(ArtikelnummerFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'Variante' field.
		/// </summary>
		public string Variante
		{
			get
			{
				return GetNullableString(VarianteFieldID);
			}
			set
			{
				this[VarianteFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'Variante' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string VarianteValue
		{
			get
			{
				return GetString(VarianteFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'Position' field.
		/// </summary>
		public short? Position
		{
			get
			{
				// Position is a short, so values must fit in -32768 to 32767; a larger int cannot
				// be assigned without a cast.
				return GetNullableInt16(PositionFieldID);
			}
			set
			{
				this[PositionFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'Position' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short PositionValue
		{
			get
			{
				return GetInt16(PositionFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'Ressourcetyp' field.
		/// </summary>
		public string Ressourcetyp
		{
			get
			{
				return GetNullableString(RessourcetypFieldID);
			}
			set
			{
				this[RessourcetypFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'Ressourcetyp' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string RessourcetypValue
		{
			get
			{
				return GetString(RessourcetypFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'Ressourcenummer' field.
		/// </summary>
		public string Ressourcenummer
		{
			get
			{
				return GetNullableString(RessourcenummerFieldID);
			}
			set
			{
				this[RessourcenummerFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'Ressourcenummer' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string RessourcenummerValue
		{
			get
			{
				return GetString(RessourcenummerFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'Arbeitsgangnummer' field.
		/// </summary>
		public string Arbeitsgangnummer
		{
			get
			{
				return GetNullableString(ArbeitsgangnummerFieldID);
			}
			set
			{
				this[ArbeitsgangnummerFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'Arbeitsgangnummer' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ArbeitsgangnummerValue
		{
			get
			{
				return GetString(ArbeitsgangnummerFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'Matchcode' field.
		/// </summary>
		public string Matchcode
		{
			get
			{
				return GetNullableString(MatchcodeFieldID);
			}
			set
			{
				this[MatchcodeFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'Matchcode' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string MatchcodeValue
		{
			get
			{
				return GetString(MatchcodeFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'Dimensionstext' field.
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
		/// Gets the value of the 'Dimensionstext' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string DimensionstextValue
		{
			get
			{
				return GetString(DimensionstextFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'Menge' field.
		/// </summary>
		public decimal? Menge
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
		
		/// <summary>
		/// Gets the value of the 'Menge' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal MengeValue
		{
			get
			{
				return GetDecimal(MengeFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'AuspraegungID' field.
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
		/// Gets the value of the 'AuspraegungID' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int AuspraegungIDValue
		{
			get
			{
				return GetInt32(AuspraegungIDFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'PlatzID' field.
		/// </summary>
		public int? PlatzID
		{
			get
			{
				return GetNullableInt32(PlatzIDFieldID);
			}
			set
			{
				this[PlatzIDFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'PlatzID' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int PlatzIDValue
		{
			get
			{
				return GetInt32(PlatzIDFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'MengeNKS' field.
		/// </summary>
		public short? MengeNKS
		{
			get
			{
				// MengeNKS is a short and is kept separate from Menge; nothing in this class
				// rounds Menge by it.
				return GetNullableInt16(MengeNKSFieldID);
			}
			set
			{
				this[MengeNKSFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'MengeNKS' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short MengeNKSValue
		{
			get
			{
				return GetInt16(MengeNKSFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'MengeBerechnung' field.
		/// </summary>
		public string MengeBerechnung
		{
			get
			{
				return GetNullableString(MengeBerechnungFieldID);
			}
			set
			{
				this[MengeBerechnungFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'MengeBerechnung' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string MengeBerechnungValue
		{
			get
			{
				return GetString(MengeBerechnungFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'MengeDimensionen' field.
		/// </summary>
		public string MengeDimensionen
		{
			get
			{
				return GetNullableString(MengeDimensionenFieldID);
			}
			set
			{
				this[MengeDimensionenFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'MengeDimensionen' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string MengeDimensionenValue
		{
			get
			{
				return GetString(MengeDimensionenFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'Umrechnungsfaktor' field.
		/// </summary>
		public decimal? Umrechnungsfaktor
		{
			get
			{
				// Umrechnungsfaktor is stored as given; this class never applies it to Menge or
				// any other quantity.
				return GetNullableDecimal(UmrechnungsfaktorFieldID);
			}
			set
			{
				this[UmrechnungsfaktorFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'Umrechnungsfaktor' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal UmrechnungsfaktorValue
		{
			get
			{
				return GetDecimal(UmrechnungsfaktorFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'IstEinmalmenge' field.
		/// </summary>
		public bool IstEinmalmenge
		{
			get
			{
				// Convert.ToBoolean treats any nonzero short as true, so the stored -1 reads as
				// true, and so would any other nonzero value written to the field elsewhere.
				return Convert.ToBoolean(GetInt16(IstEinmalmengeFieldID));
			}
			set
			{
				// True is always written as -1 and false as 0; readers elsewhere that expect 1 for
				// true would not match the value this setter writes.
				if (value)
				this[IstEinmalmengeFieldID] = (short)-1;
				else
				this[IstEinmalmengeFieldID] = (short)0;
			}
		}
		
		/// <summary>
		/// Gets or sets the 'Ruestzeittext' field.
		/// </summary>
		public string Ruestzeittext
		{
			get
			{
				return GetNullableString(RuestzeittextFieldID);
			}
			set
			{
				this[RuestzeittextFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'Ruestzeittext' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string RuestzeittextValue
		{
			get
			{
				return GetString(RuestzeittextFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'Ruestzeit' field.
		/// </summary>
		public decimal? Ruestzeit
		{
			get
			{
				return GetNullableDecimal(RuestzeitFieldID);
			}
			set
			{
				this[RuestzeitFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'Ruestzeit' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal RuestzeitValue
		{
			get
			{
				return GetDecimal(RuestzeitFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'Stueckzeittext' field.
		/// </summary>
		public string Stueckzeittext
		{
			get
			{
				return GetNullableString(StueckzeittextFieldID);
			}
			set
			{
				this[StueckzeittextFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'Stueckzeittext' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string StueckzeittextValue
		{
			get
			{
				return GetString(StueckzeittextFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'Stueckzeit' field.
		/// </summary>
		public decimal? Stueckzeit
		{
			get
			{
				return GetNullableDecimal(StueckzeitFieldID);
			}
			set
			{
				this[StueckzeitFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'Stueckzeit' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal StueckzeitValue
		{
			get
			{
				return GetDecimal(StueckzeitFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'Pufferzeittext' field.
		/// </summary>
		public string Pufferzeittext
		{
			get
			{
				return GetNullableString(PufferzeittextFieldID);
			}
			set
			{
				this[PufferzeittextFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'Pufferzeittext' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string PufferzeittextValue
		{
			get
			{
				return GetString(PufferzeittextFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'Pufferzeit' field.
		/// </summary>
		public decimal? Pufferzeit
		{
			get
			{
				return GetNullableDecimal(PufferzeitFieldID);
			}
			set
			{
				this[PufferzeitFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'Pufferzeit' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal PufferzeitValue
		{
			get
			{
				return GetDecimal(PufferzeitFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'Ueberlappungzeittext' field.
		/// </summary>
		public string Ueberlappungzeittext
		{
			get
			{
				return GetNullableString(UeberlappungzeittextFieldID);
			}
			set
			{
				this[UeberlappungzeittextFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'Ueberlappungzeittext' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string UeberlappungzeittextValue
		{
			get
			{
				return GetString(UeberlappungzeittextFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'Ueberlappungzeit' field.
		/// </summary>
		public decimal? Ueberlappungzeit
		{
			get
			{
				return GetNullableDecimal(UeberlappungzeitFieldID);
			}
			set
			{
				this[UeberlappungzeitFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'Ueberlappungzeit' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal UeberlappungzeitValue
		{
			get
			{
				return GetDecimal(UeberlappungzeitFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'Ueberlappungmenge' field.
		/// </summary>
		public decimal? Ueberlappungmenge
		{
			get
			{
				return GetNullableDecimal(UeberlappungmengeFieldID);
			}
			set
			{
				this[UeberlappungmengeFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'Ueberlappungmenge' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal UeberlappungmengeValue
		{
			get
			{
				return GetDecimal(UeberlappungmengeFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'Preis' field.
		/// </summary>
		public decimal? Preis
		{
			get
			{
				return GetNullableDecimal(PreisFieldID);
			}
			set
			{
				this[PreisFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'Preis' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal PreisValue
		{
			get
			{
				return GetDecimal(PreisFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'Lagermengeneinheit' field.
		/// </summary>
		public string Lagermengeneinheit
		{
			get
			{
				return GetNullableString(LagermengeneinheitFieldID);
			}
			set
			{
				this[LagermengeneinheitFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'Lagermengeneinheit' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string LagermengeneinheitValue
		{
			get
			{
				return GetString(LagermengeneinheitFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'IstVariante' field.
		/// </summary>
		public bool IstVariante
		{
			get
			{
				// Same rule as IstEinmalmenge: any nonzero stored value reads as true.
				return Convert.ToBoolean(GetInt16(IstVarianteFieldID));
			}
			set
			{
				// True is always written as -1, false as 0.
				if (value)
				this[IstVarianteFieldID] = (short)-1;
				else
				this[IstVarianteFieldID] = (short)0;
			}
		}
		
		/// <summary>
		/// Gets or sets the 'Sollmenge' field.
		/// </summary>
		public decimal? Sollmenge
		{
			get
			{
				return GetNullableDecimal(SollmengeFieldID);
			}
			set
			{
				this[SollmengeFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'Sollmenge' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal SollmengeValue
		{
			get
			{
				return GetDecimal(SollmengeFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'AusfuehrungsArtAG' field.
		/// </summary>
		public string AusfuehrungsArtAG
		{
			get
			{
				return GetNullableString(AusfuehrungsArtAGFieldID);
			}
			set
			{
				this[AusfuehrungsArtAGFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'AusfuehrungsArtAG' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string AusfuehrungsArtAGValue
		{
			get
			{
				return GetString(AusfuehrungsArtAGFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'Transportzeittext' field.
		/// </summary>
		public string Transportzeittext
		{
			get
			{
				return GetNullableString(TransportzeittextFieldID);
			}
			set
			{
				this[TransportzeittextFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'Transportzeittext' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string TransportzeittextValue
		{
			get
			{
				return GetString(TransportzeittextFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'Transportzeit' field.
		/// </summary>
		public decimal? Transportzeit
		{
			get
			{
				return GetNullableDecimal(TransportzeitFieldID);
			}
			set
			{
				this[TransportzeitFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'Transportzeit' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal TransportzeitValue
		{
			get
			{
				return GetDecimal(TransportzeitFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'PositionExtern' field.
		/// </summary>
		public int? PositionExtern
		{
			get
			{
				// PositionExtern is an int, while PositionExternAnzeige is a separate string
				// field; this class does not keep the two in step.
				return GetNullableInt32(PositionExternFieldID);
			}
			set
			{
				this[PositionExternFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'PositionExtern' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int PositionExternValue
		{
			get
			{
				return GetInt32(PositionExternFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'Materialteileart' field.
		/// </summary>
		public string Materialteileart
		{
			get
			{
				return GetNullableString(MaterialteileartFieldID);
			}
			set
			{
				this[MaterialteileartFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'Materialteileart' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string MaterialteileartValue
		{
			get
			{
				return GetString(MaterialteileartFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'TextPosition' field.
		/// </summary>
		public string TextPosition
		{
			get
			{
				return GetNullableString(TextPositionFieldID);
			}
			set
			{
				this[TextPositionFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'TextPosition' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string TextPositionValue
		{
			get
			{
				return GetString(TextPositionFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'Zaehler' field.
		/// </summary>
		public int? Zaehler
		{
			get
			{
				return GetNullableInt32(ZaehlerFieldID);
			}
			set
			{
				this[ZaehlerFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'Zaehler' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int ZaehlerValue
		{
			get
			{
				return GetInt32(ZaehlerFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'VorPosID' field.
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
		/// Gets the value of the 'VorPosID' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int VorPosIDValue
		{
			get
			{
				return GetInt32(VorPosIDFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'Planzeit' field.
		/// </summary>
		public decimal? Planzeit
		{
			get
			{
				return GetNullableDecimal(PlanzeitFieldID);
			}
			set
			{
				this[PlanzeitFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'Planzeit' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal PlanzeitValue
		{
			get
			{
				return GetDecimal(PlanzeitFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'Planzeittext' field.
		/// </summary>
		public string Planzeittext
		{
			get
			{
				return GetNullableString(PlanzeittextFieldID);
			}
			set
			{
				this[PlanzeittextFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'Planzeittext' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string PlanzeittextValue
		{
			get
			{
				return GetString(PlanzeittextFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'Lagerort' field.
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
		/// Gets the value of the 'Lagerort' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string LagerortValue
		{
			get
			{
				return GetString(LagerortFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'PositionCAD' field.
		/// </summary>
		public string PositionCAD
		{
			get
			{
				return GetNullableString(PositionCADFieldID);
			}
			set
			{
				this[PositionCADFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'PositionCAD' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string PositionCADValue
		{
			get
			{
				return GetString(PositionCADFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'Anzahl' field.
		/// </summary>
		public int? Anzahl
		{
			get
			{
				return GetNullableInt32(AnzahlFieldID);
			}
			set
			{
				this[AnzahlFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'Anzahl' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int AnzahlValue
		{
			get
			{
				return GetInt32(AnzahlFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'FormelID' field.
		/// </summary>
		public string FormelID
		{
			get
			{
				return GetNullableString(FormelIDFieldID);
			}
			set
			{
				this[FormelIDFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'FormelID' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string FormelIDValue
		{
			get
			{
				return GetString(FormelIDFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'DIM1' field.
		/// </summary>
		public decimal? DIM1
		{
			// DIM1, DIM2 and DIM3 are independent decimals; nothing here derives Dimensionstext or
			// MengeDimensionen from them.
			get
			{
				return GetNullableDecimal(DIM1FieldID);
			}
			set
			{
				this[DIM1FieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'DIM1' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal DIM1Value
		{
			get
			{
				return GetDecimal(DIM1FieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'DIM2' field.
		/// </summary>
		public decimal? DIM2
		{
			get
			{
				return GetNullableDecimal(DIM2FieldID);
			}
			set
			{
				this[DIM2FieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'DIM2' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal DIM2Value
		{
			get
			{
				return GetDecimal(DIM2FieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'DIM3' field.
		/// </summary>
		public decimal? DIM3
		{
			get
			{
				return GetNullableDecimal(DIM3FieldID);
			}
			set
			{
				this[DIM3FieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'DIM3' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal DIM3Value
		{
			get
			{
				return GetDecimal(DIM3FieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'PositionExternAnzeige' field.
		/// </summary>
		public string PositionExternAnzeige
		{
			get
			{
				return GetNullableString(PositionExternAnzeigeFieldID);
			}
			set
			{
				this[PositionExternAnzeigeFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the value of the 'PositionExternAnzeige' property. If it is not set gets its default value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string PositionExternAnzeigeValue
		{
			get
			{
				return GetString(PositionExternAnzeigeFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the 'Timestamp' field.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				// The byte array is handed back as the base class returns it; callers should not
				// assume they hold their own copy.
				return GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets a real type of this instance.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				// Reports this exact type even when called through the base class, so the adapter
				// can tell which entity it is handling.
				return typeof(TempPpsRessourcenpositionenItem);
			}
		}
		
		/// <summary>
		/// A static factory method which creates a new instance of <see cref="TempPpsRessourcenpositionenItem"/> and sets the values of key fields.
		/// </summary>
		public static TempPpsRessourcenpositionenItem Create(IEntityAdapter adapter, int connID,short mandant,short typ,int iD,int posID)
		{
			// The adapter is attached to the item so that later calls made through it can use it;
			// nothing is read from or written to the store here, and the record may not exist yet.
			return new TempPpsRessourcenpositionenItem(connID,mandant,typ,iD,posID) { Adapter = adapter };
		}
		
		/// <summary>
		/// A static factory method which creates a new instance and fills it with data specified via parameters.
		/// </summary>
		public static TempPpsRessourcenpositionenItem Fetch(IEntityAdapter adapter, int connID,short mandant,short typ,int iD,int posID)
		{
			// Passing false means the default read does not ask for an uncommitted snapshot.
			return Fetch(adapter, connID,mandant,typ,iD,posID,false);
		}
		
		/// <summary>
		/// A static factory method which creates a new instance and fills it with data specified via parameters.
		/// </summary>
		public static TempPpsRessourcenpositionenItem Fetch(IEntityAdapter adapter, int connID,short mandant,short typ,int iD,int posID, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			// Whatever the adapter does with an uncommitted snapshot is decided there; this method
			// only forwards the flag.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// All five key fields are added as clause parameters, so the query matches on the full
			// key and should return at most one record.
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(TypFieldID, typ);
			parameters.AddClauseParameter(IDFieldID, iD);
			parameters.AddClauseParameter(PosIDFieldID, posID);

			// Goes through the parameter-list overload, so both the key lookup and a caller-built
			// query end in the same adapter call.
			return Fetch (adapter, parameters);
		}
		
		/// <summary>
		/// A static factory method which creates a new instance and fills it with data specified via parameters.
		/// </summary>
		public static TempPpsRessourcenpositionenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// What comes back when no record matches is decided by the adapter, so callers should
			// be ready for either a null or an empty item.
			return adapter.Fetch<TempPpsRessourcenpositionenItem>(parameters);
		}
		
		/// <summary>
		/// A static method which tries to delete the entity item with data specified via parameters.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int connID,short mandant,short typ,int iD,int posID)
		{
			// The item carries only key values; other fields and the Timestamp are unset, so the
			// delete is keyed on the five fields alone.
			TempPpsRessourcenpositionenItem itemToDelete = new TempPpsRessourcenpositionenItem(connID,mandant,typ,iD,posID);
			// A failed delete is reported as false rather than thrown, and the reason for the
			// failure is not passed back to the caller.
			return adapter.TryDelete(itemToDelete).IsSucceeded;
		}
		
		/// <summary>
		/// Callback method called by the base class when the child persistent instance has been deleted.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			
		}
	}
}
