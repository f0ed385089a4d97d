using System;
using System.Data;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// One resource list position, keyed by client and BelPosID. Most fields come in pairs: a
	/// nullable property that can hold and set a missing value, and a hidden Value property for
	/// code that needs a plain value.
	/// </summary>
	[Serializable]
	public class PpsRessourcenPositionenItem : EntityItem
	{
		/// <summary>
		/// The Artikelnummer field identifier.
		/// </summary>
		public const string ArtikelnummerFieldID = "Artikelnummer";
		/// <summary>
		/// The Variante field identifier.
		/// </summary>
		public const string VarianteFieldID = "Variante";
		/// <summary>
		/// The AuspraegungIDKopf field identifier.
		/// </summary>
		public const string AuspraegungIDKopfFieldID = "AuspraegungIDKopf";
		/// <summary>
		/// The Mandant field identifier.
		/// </summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// The Position field identifier.
		/// </summary>
		public const string PositionFieldID = "Position";
		/// <summary>
		/// The Ressourcetyp field identifier.
		/// </summary>
		public const string RessourcetypFieldID = "Ressourcetyp";
		/// <summary>
		/// The Ressourcenummer field identifier.
		/// </summary>
		public const string RessourcenummerFieldID = "Ressourcenummer";
		/// <summary>
		/// The Arbeitsgangnummer field identifier.
		/// </summary>
		public const string ArbeitsgangnummerFieldID = "Arbeitsgangnummer";
		/// <summary>
		/// The Matchcode field identifier.
		/// </summary>
		public const string MatchcodeFieldID = "Matchcode";
		/// <summary>
		/// The Dimensionstext field identifier.
		/// </summary>
		public const string DimensionstextFieldID = "Dimensionstext";
		/// <summary>
		/// The Menge field identifier.
		/// </summary>
		public const string MengeFieldID = "Menge";
		/// <summary>
		/// The MengeNKS field identifier.
		/// </summary>
		public const string MengeNKSFieldID = "MengeNKS";
		/// <summary>
		/// The MengeBerechnung field identifier.
		/// </summary>
		public const string MengeBerechnungFieldID = "MengeBerechnung";
		/// <summary>
		/// The MengeDimensionen field identifier.
		/// </summary>
		public const string MengeDimensionenFieldID = "MengeDimensionen";
		/// <summary>
		/// The Umrechnungsfaktor field identifier.
		/// </summary>
		public const string UmrechnungsfaktorFieldID = "Umrechnungsfaktor";
		/// <summary>
		/// The IstEinmalmenge field identifier.
		/// </summary>
		public const string IstEinmalmengeFieldID = "IstEinmalmenge";
		/// <summary>
		/// The Ruestzeittext field identifier.
		/// </summary>
		public const string RuestzeittextFieldID = "Ruestzeittext";
		/// <summary>
		/// The Ruestzeit field identifier.
		/// </summary>
		public const string RuestzeitFieldID = "Ruestzeit";
		/// <summary>
		/// The Stueckzeittext field identifier.
		/// </summary>
		public const string StueckzeittextFieldID = "Stueckzeittext";
		/// <summary>
		/// The Stueckzeit field identifier.
		/// </summary>
		public const string StueckzeitFieldID = "Stueckzeit";
		/// <summary>
		/// The Pufferzeittext field identifier.
		/// </summary>
		public const string PufferzeittextFieldID = "Pufferzeittext";
		/// <summary>
		/// The Pufferzeit field identifier.
		/// </summary>
		public const string PufferzeitFieldID = "Pufferzeit";
		/// <summary>
		/// The Ueberlappungzeittext field identifier.
		/// </summary>
		public const string UeberlappungzeittextFieldID = "Ueberlappungzeittext";
		/// <summary>
		/// The Ueberlappungzeit field identifier.
		/// </summary>
		public const string UeberlappungzeitFieldID = "Ueberlappungzeit";
		/// <summary>
		/// The Ueberlappungmenge field identifier.
		/// </summary>
		public const string UeberlappungmengeFieldID = "Ueberlappungmenge";
		/// <summary>
		/// The Preis field identifier.
		/// </summary>
		public const string PreisFieldID = "Preis";
		/// <summary>
		/// The Lagermengeneinheit field identifier.
		/// </summary>
		public const string LagermengeneinheitFieldID = "Lagermengeneinheit";
		/// <summary>
		/// The Transportzeittext field identifier.
		/// </summary>
		public const string TransportzeittextFieldID = "Transportzeittext";
		/// <summary>
		/// The Transportzeit field identifier.
		/// </summary>
		public const string TransportzeitFieldID = "Transportzeit";
		/// <summary>
		/// The AusfuehrungsArtAG field identifier.
		/// </summary>
		public const string AusfuehrungsArtAGFieldID = "AusfuehrungsArtAG";
		/// <summary>
		/// The AuspraegungID field identifier.
		/// </summary>
		public const string AuspraegungIDFieldID = "AuspraegungID";
		/// <summary>
		/// The PlatzID field identifier.
		/// </summary>
		public const string PlatzIDFieldID = "PlatzID";
		/// <summary>
		/// The BelPosID field identifier.
		/// </summary>
		public const string BelPosIDFieldID = "BelPosID";
		/// <summary>
		/// The IstGeloescht field identifier.
		/// </summary>
		public const string IstGeloeschtFieldID = "IstGeloescht";
		/// <summary>
		/// The IstOffen field identifier.
		/// </summary>
		public const string IstOffenFieldID = "IstOffen";
		/// <summary>
		/// The PositionExtern field identifier.
		/// </summary>
		public const string PositionExternFieldID = "PositionExtern";
		/// <summary>
		/// The PositionExternPraefix field identifier.
		/// </summary>
		public const string PositionExternPraefixFieldID = "PositionExternPraefix";
		/// <summary>
		/// The PositionExternSuffix field identifier.
		/// </summary>
		public const string PositionExternSuffixFieldID = "PositionExternSuffix";
		/// <summary>
		/// The Materialteileart field identifier.
		/// </summary>
		public const string MaterialteileartFieldID = "Materialteileart";
		/// <summary>
		/// The Auspraegungstyp field identifier.
		/// </summary>
		public const string AuspraegungstypFieldID = "Auspraegungstyp";
		/// <summary>
		/// The Planzeit field identifier.
		/// </summary>
		public const string PlanzeitFieldID = "Planzeit";
		/// <summary>
		/// The Planzeittext field identifier.
		/// </summary>
		public const string PlanzeittextFieldID = "Planzeittext";
		/// <summary>
		/// The Ueberlappungtyp field identifier.
		/// </summary>
		public const string UeberlappungtypFieldID = "Ueberlappungtyp";
		/// <summary>
		/// The Ueberlappungprozent field identifier.
		/// </summary>
		public const string UeberlappungprozentFieldID = "Ueberlappungprozent";
		/// <summary>
		/// The MengeNach field identifier.
		/// </summary>
		public const string MengeNachFieldID = "MengeNach";
		/// <summary>
		/// The IstTextuebergabe field identifier.
		/// </summary>
		public const string IstTextuebergabeFieldID = "IstTextuebergabe";
		/// <summary>
		/// The IstCadFixPos field identifier.
		/// </summary>
		public const string IstCadFixPosFieldID = "IstCadFixPos";
		/// <summary>
		/// The PosVariante field identifier.
		/// </summary>
		public const string PosVarianteFieldID = "PosVariante";
		/// <summary>
		/// The PositionCAD field identifier.
		/// </summary>
		public const string PositionCADFieldID = "PositionCAD";
		/// <summary>
		/// The Anzahl field identifier.
		/// </summary>
		public const string AnzahlFieldID = "Anzahl";
		/// <summary>
		/// The FormelID field identifier.
		/// </summary>
		public const string FormelIDFieldID = "FormelID";
		/// <summary>
		/// The DIM1 field identifier.
		/// </summary>
		public const string DIM1FieldID = "DIM1";
		/// <summary>
		/// The DIM2 field identifier.
		/// </summary>
		public const string DIM2FieldID = "DIM2";
		/// <summary>
		/// The DIM3 field identifier.
		/// </summary>
		public const string DIM3FieldID = "DIM3";
		/// <summary>
		/// The Fremdfertiger field identifier.
		/// </summary>
		public const string FremdfertigerFieldID = "Fremdfertiger";
		/// <summary>
		/// The SollEinzelpreis field identifier.
		/// </summary>
		public const string SollEinzelpreisFieldID = "SollEinzelpreis";
		/// <summary>
		/// The Leistungsgrad field identifier.
		/// </summary>
		public const string LeistungsgradFieldID = "Leistungsgrad";
		/// <summary>
		/// The RessourceTypAg field identifier.
		/// </summary>
		public const string RessourceTypAgFieldID = "RessourceTypAg";
		/// <summary>
		/// The RessourceNummerAg field identifier.
		/// </summary>
		public const string RessourceNummerAgFieldID = "RessourceNummerAg";
		/// <summary>
		/// The PositionExternAnzeige field identifier.
		/// </summary>
		public const string PositionExternAnzeigeFieldID = "PositionExternAnzeige";
		/// <summary>
		/// The KapazAnzahlMax field identifier.
		/// </summary>
		public const string KapazAnzahlMaxFieldID = "KapazAnzahlMax";
		/// <summary>
		/// The MindestmengeAG field identifier.
		/// </summary>
		public const string MindestmengeAGFieldID = "MindestmengeAG";
		/// <summary>
		/// The Timestamp field identifier.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";


		/// <summary>
		/// Initializes a new instance of the <see cref="PpsRessourcenPositionenItem"/> class.
		/// </summary>
		public PpsRessourcenPositionenItem()
		{
		}


        /// <summary>
        /// Initializes a new instance of the <see cref="PpsRessourcenPositionenItem" /> class.
        /// </summary>
        /// <param name="mandant">The mandant.</param>
        /// <param name="belPosID">The belPosID.</param>
        public PpsRessourcenPositionenItem( short mandant, int belPosID )
        {
            // Only the key fields are set, which is enough for Delete and Create to address the
            // row.
            this.Mandant = mandant;
            this.BelPosID = belPosID;
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="PpsRessourcenPositionenItem"/> class.
        /// </summary>
        /// <param name="source">The object where to clone from.</param>
        public PpsRessourcenPositionenItem( PpsRessourcenPositionenItem source )
        {
            // Copies every field of the source, then clears BelPosID, so the copy is never taken
            // for the source row when saved.
            this.Clone(source);
            // Zero marks the copy as not yet bound to a stored position.
            this.BelPosID = 0;
        }


		/// <summary>
		/// Gets or sets the Artikelnummer value.
		/// </summary>
		public string Artikelnummer 
		{
			get { return this.GetString(ArtikelnummerFieldID); }
			set { this[ArtikelnummerFieldID] = value; }
		}


		/// <summary>
		/// Gets or sets the Variante value.
		/// </summary>
		public string Variante 
		{
			get { return this.GetString(VarianteFieldID); }
			set { this[VarianteFieldID] = value; }
		}


		/// <summary>
		/// Gets or sets the AuspraegungIDKopf value.
		/// </summary>
		public int AuspraegungIDKopf 
		{
			get { return this.GetInt32(AuspraegungIDKopfFieldID); }
			set { this[AuspraegungIDKopfFieldID] = value; }
		}


		/// <summary>
		/// Gets or sets the Mandant value.
		/// </summary>
		public short Mandant 
		{
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}


		/// <summary>
		/// Gets or sets the Position value.
		/// </summary>
		public short Position 
		{
			get { return this.GetInt16(PositionFieldID); }
			set { this[PositionFieldID] = value; }
		}


		/// <summary>
		/// Gets or sets the Ressourcetyp value.
		/// </summary>
		public string Ressourcetyp
		{
			// Returns null for a missing value, unlike RessourcetypValue, which reads the same
			// field without the nullable mapping.
			get { return this.GetNullableString(RessourcetypFieldID); }
			set { this[RessourcetypFieldID] = value; }
		}

		/// <summary>
		/// Kept out of designers and data binding so bound views show only the nullable property
		/// and never two columns for one field.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string RessourcetypValue 
		{
			get { return this.GetString(RessourcetypFieldID); }
		}


		/// <summary>
		/// Gets or sets the Ressourcenummer value.
		/// </summary>
		public string Ressourcenummer
		{
			get { return this.GetNullableString(RessourcenummerFieldID); }
			set { this[RessourcenummerFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string RessourcenummerValue 
		{
			get { return this.GetString(RessourcenummerFieldID); }
		}


		/// <summary>
		/// Gets or sets the Arbeitsgangnummer value.
		/// </summary>
		public string Arbeitsgangnummer
		{
			get { return this.GetNullableString(ArbeitsgangnummerFieldID); }
			set { this[ArbeitsgangnummerFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string ArbeitsgangnummerValue 
		{
			get { return this.GetString(ArbeitsgangnummerFieldID); }
		}


		/// <summary>
		/// Gets or sets the Matchcode value.
		/// </summary>
		public string Matchcode
		{
			get { return this.GetNullableString(MatchcodeFieldID); }
			set { this[MatchcodeFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string MatchcodeValue 
		{
			get { return this.GetString(MatchcodeFieldID); }
		}


		/// <summary>
		/// Gets or sets the Dimensionstext value.
		/// </summary>
		public string Dimensionstext
		{
			get { return this.GetNullableString(DimensionstextFieldID); }
			set { this[DimensionstextFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string DimensionstextValue 
		{
			get { return this.GetString(DimensionstextFieldID); }
		}


		/// <summary>
		/// Gets or sets the Menge value.
		/// </summary>
		public decimal? Menge
		{
			// Null means no quantity was stored; use MengeValue where a plain decimal is needed.
			get { return this.GetNullableDecimal(MengeFieldID); }
			set { this[MengeFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public decimal MengeValue 
		{
			get { return this.GetDecimal(MengeFieldID); }
		}


		/// <summary>
		/// Gets or sets the MengeNKS value.
		/// </summary>
		public int? MengeNKS
		{
			get { return this.GetNullableInt32(MengeNKSFieldID); }
			set { this[MengeNKSFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public int MengeNKSValue 
		{
			get { return this.GetInt32(MengeNKSFieldID); }
		}


		/// <summary>
		/// Gets or sets the MengeBerechnung value.
		/// </summary>
		public string MengeBerechnung
		{
			get { return this.GetNullableString(MengeBerechnungFieldID); }
			set { this[MengeBerechnungFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string MengeBerechnungValue 
		{
			get { return this.GetString(MengeBerechnungFieldID); }
		}


		/// <summary>
		/// Gets or sets the MengeDimensionen value.
		/// </summary>
		public string MengeDimensionen
		{
			get { return this.GetNullableString(MengeDimensionenFieldID); }
			set { this[MengeDimensionenFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string MengeDimensionenValue 
		{
			get { return this.GetString(MengeDimensionenFieldID); }
		}


		/// <summary>
		/// Gets or sets the Umrechnungsfaktor value.
		/// </summary>
		public decimal? Umrechnungsfaktor
		{
			get { return this.GetNullableDecimal(UmrechnungsfaktorFieldID); }
			set { this[UmrechnungsfaktorFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public decimal UmrechnungsfaktorValue 
		{
			get { return this.GetDecimal(UmrechnungsfaktorFieldID); }
		}


		/// <summary>
		/// Gets or sets the IstEinmalmenge value.
		/// </summary>
		public bool IstEinmalmenge 
		{
			// The field is stored as a short; any nonzero value, including -1, reads as true.
			get { return Convert.ToBoolean(this.GetInt16(IstEinmalmengeFieldID)); }
			set 
			{ 
				// True is written as -1 and false as 0; other code reading the raw column must
				// treat nonzero as true, not only 1.
				if (value) 
					this[IstEinmalmengeFieldID] = (short) -1;
				else
					this[IstEinmalmengeFieldID] = (short) 0;
			}
		}


		/// <summary>
		/// Gets or sets the Ruestzeittext value.
		/// </summary>
		public string Ruestzeittext
		{
			get { return this.GetNullableString(RuestzeittextFieldID); }
			set { this[RuestzeittextFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string RuestzeittextValue 
		{
			get { return this.GetString(RuestzeittextFieldID); }
		}


		/// <summary>
		/// Gets or sets the Ruestzeit value.
		/// </summary>
		public decimal? Ruestzeit
		{
			get { return this.GetNullableDecimal(RuestzeitFieldID); }
			set { this[RuestzeitFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public decimal RuestzeitValue 
		{
			get { return this.GetDecimal(RuestzeitFieldID); }
		}


		/// <summary>
		/// Gets or sets the Stueckzeittext value.
		/// </summary>
		public string Stueckzeittext
		{
			get { return this.GetNullableString(StueckzeittextFieldID); }
			set { this[StueckzeittextFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string StueckzeittextValue 
		{
			get { return this.GetString(StueckzeittextFieldID); }
		}


		/// <summary>
		/// Gets or sets the Stueckzeit value.
		/// </summary>
		public decimal? Stueckzeit
		{
			get { return this.GetNullableDecimal(StueckzeitFieldID); }
			set { this[StueckzeitFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public decimal StueckzeitValue 
		{
			get { return this.GetDecimal(StueckzeitFieldID); }
		}


		/// <summary>
		/// Gets or sets the Pufferzeittext value.
		/// </summary>
		public string Pufferzeittext
		{
			get { return this.GetNullableString(PufferzeittextFieldID); }
			set { this[PufferzeittextFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string PufferzeittextValue 
		{
			get { return this.GetString(PufferzeittextFieldID); }
		}


		/// <summary>
		/// Gets or sets the Pufferzeit value.
		/// </summary>
		public decimal? Pufferzeit
		{
			get { return this.GetNullableDecimal(PufferzeitFieldID); }
			set { this[PufferzeitFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public decimal PufferzeitValue 
		{
			get { return this.GetDecimal(PufferzeitFieldID); }
		}


		/// <summary>
		/// Gets or sets the Ueberlappungzeittext value.
		/// </summary>
		public string Ueberlappungzeittext
		{
			get { return this.GetNullableString(UeberlappungzeittextFieldID); }
			set { this[UeberlappungzeittextFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string UeberlappungzeittextValue 
		{
			get { return this.GetString(UeberlappungzeittextFieldID); }
		}


		/// <summary>
		/// Gets or sets the Ueberlappungzeit value.
		/// </summary>
		public decimal? Ueberlappungzeit
		{
			get { return this.GetNullableDecimal(UeberlappungzeitFieldID); }
			set { this[UeberlappungzeitFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public decimal UeberlappungzeitValue 
		{
			get { return this.GetDecimal(UeberlappungzeitFieldID); }
		}


		/// <summary>
		/// Gets or sets the Ueberlappungmenge value.
		/// </summary>
		public decimal? Ueberlappungmenge
		{
			get { return this.GetNullableDecimal(UeberlappungmengeFieldID); }
			set { this[UeberlappungmengeFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public decimal UeberlappungmengeValue 
		{
			get { return this.GetDecimal(UeberlappungmengeFieldID); }
		}


		/// <summary>
		/// Gets or sets the Preis value.
		/// </summary>
		public decimal? Preis
		{
			get { return this.GetNullableDecimal(PreisFieldID); }
			set { this[PreisFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public decimal PreisValue 
		{
			get { return this.GetDecimal(PreisFieldID); }
		}


		/// <summary>
		/// Gets or sets the Lagermengeneinheit value.
		/// </summary>
		public string Lagermengeneinheit
		{
			get { return this.GetNullableString(LagermengeneinheitFieldID); }
			set { this[LagermengeneinheitFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string LagermengeneinheitValue 
		{
			get { return this.GetString(LagermengeneinheitFieldID); }
		}


		/// <summary>
		/// Gets or sets the Transportzeittext value.
		/// </summary>
		public string Transportzeittext
		{
			get { return this.GetNullableString(TransportzeittextFieldID); }
			set { this[TransportzeittextFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string TransportzeittextValue 
		{
			get { return this.GetString(TransportzeittextFieldID); }
		}


		/// <summary>
		/// Gets or sets the Transportzeit value.
		/// </summary>
		public decimal? Transportzeit
		{
			get { return this.GetNullableDecimal(TransportzeitFieldID); }
			set { this[TransportzeitFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public decimal TransportzeitValue 
		{
			get { return this.GetDecimal(TransportzeitFieldID); }
		}


		/// <summary>
		/// Gets or sets the AusfuehrungsArtAG value.
		/// </summary>
		public string AusfuehrungsArtAG
		{
			get { return this.GetNullableString(AusfuehrungsArtAGFieldID); }
			set { this[AusfuehrungsArtAGFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string AusfuehrungsArtAGValue 
		{
			get { return this.GetString(AusfuehrungsArtAGFieldID); }
		}


		/// <summary>
		/// Gets or sets the AuspraegungID value.
		/// </summary>
		public int? AuspraegungID
		{
			// AuspraegungID is nullable on the position, while the header search in
			// PpsRessourcenkopfSet always takes a plain int.
			get { return this.GetNullableInt32(AuspraegungIDFieldID); }
			set { this[AuspraegungIDFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public int AuspraegungIDValue 
		{
			get { return this.GetInt32(AuspraegungIDFieldID); }
		}


		/// <summary>
		/// Gets or sets the PlatzID value.
		/// </summary>
		public int? PlatzID
		{
			get { return this.GetNullableInt32(PlatzIDFieldID); }
			set { this[PlatzIDFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public int PlatzIDValue 
		{
			get { return this.GetInt32(PlatzIDFieldID); }
		}


		/// <summary>
		/// Gets or sets the BelPosID value.
		/// </summary>
		public int BelPosID 
		{
			// Key field together with Mandant; Fetch, Delete and the child positions all address
			// the row by these two.
			get { return this.GetInt32(BelPosIDFieldID); }
			set { this[BelPosIDFieldID] = value; }
		}


		/// <summary>
		/// Gets or sets the IstGeloescht value.
		/// </summary>
		public bool IstGeloescht 
		{
			// Same -1 / 0 storage as IstEinmalmenge; setting this flag changes the column and does
			// not remove the row.
			get { return Convert.ToBoolean(this.GetInt16(IstGeloeschtFieldID)); }
			set 
			{ 
				if (value) 
					this[IstGeloeschtFieldID] = (short) -1;
				else
					this[IstGeloeschtFieldID] = (short) 0;
			}
		}


		/// <summary>
		/// Gets or sets the IstOffen value.
		/// </summary>
		public bool IstOffen 
		{
			// Same -1 / 0 storage as the other flag fields.
			get { return Convert.ToBoolean(this.GetInt16(IstOffenFieldID)); }
			set 
			{ 
				if (value) 
					this[IstOffenFieldID] = (short) -1;
				else
					this[IstOffenFieldID] = (short) 0;
			}
		}


		/// <summary>
		/// Gets or sets the PositionExtern value.
		/// </summary>
		public int? PositionExtern
		{
			get { return this.GetNullableInt32(PositionExternFieldID); }
			set { this[PositionExternFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public int PositionExternValue 
		{
			get { return this.GetInt32(PositionExternFieldID); }
		}


		/// <summary>
		/// Gets or sets the PositionExternPraefix value.
		/// </summary>
		public string PositionExternPraefix
		{
			get { return this.GetNullableString(PositionExternPraefixFieldID); }
			set { this[PositionExternPraefixFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string PositionExternPraefixValue 
		{
			get { return this.GetString(PositionExternPraefixFieldID); }
		}


		/// <summary>
		/// Gets or sets the PositionExternSuffix value.
		/// </summary>
		public string PositionExternSuffix
		{
			get { return this.GetNullableString(PositionExternSuffixFieldID); }
			set { this[PositionExternSuffixFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string PositionExternSuffixValue 
		{
			get { return this.GetString(PositionExternSuffixFieldID); }
		}


		/// <summary>
		/// Gets or sets the Materialteileart value.
		/// </summary>
		public string Materialteileart
		{
			get { return this.GetNullableString(MaterialteileartFieldID); }
			set { this[MaterialteileartFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string MaterialteileartValue 
		{
			get { return this.GetString(MaterialteileartFieldID); }
		}


		/// <summary>
		/// Gets or sets the Auspraegungstyp value.
		/// </summary>
		public string Auspraegungstyp
		{
			get { return this.GetNullableString(AuspraegungstypFieldID); }
			set { this[AuspraegungstypFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string AuspraegungstypValue 
		{
			get { return this.GetString(AuspraegungstypFieldID); }
		}


		/// <summary>
		/// Gets or sets the Planzeit value.
		/// </summary>
		public decimal? Planzeit
		{
			get { return this.GetNullableDecimal(PlanzeitFieldID); }
			set { this[PlanzeitFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public decimal PlanzeitValue 
		{
			get { return this.GetDecimal(PlanzeitFieldID); }
		}


		/// <summary>
		/// Gets or sets the Planzeittext value.
		/// </summary>
		public string Planzeittext
		{
			get { return this.GetNullableString(PlanzeittextFieldID); }
			set { this[PlanzeittextFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string PlanzeittextValue 
		{
			get { return this.GetString(PlanzeittextFieldID); }
		}


		/// <summary>
		/// Gets or sets the Ueberlappungtyp value.
		/// </summary>
		public string Ueberlappungtyp
		{
			get { return this.GetNullableString(UeberlappungtypFieldID); }
			set { this[UeberlappungtypFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string UeberlappungtypValue 
		{
			get { return this.GetString(UeberlappungtypFieldID); }
		}


		/// <summary>
		/// Gets or sets the Ueberlappungprozent value.
		/// </summary>
		public decimal? Ueberlappungprozent
		{
			get { return this.GetNullableDecimal(UeberlappungprozentFieldID); }
			set { this[UeberlappungprozentFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public decimal UeberlappungprozentValue 
		{
			get { return this.GetDecimal(UeberlappungprozentFieldID); }
		}


		/// <summary>
		/// Gets or sets the MengeNach value.
		/// </summary>
		public decimal? MengeNach
		{
			get { return this.GetNullableDecimal(MengeNachFieldID); }
			set { this[MengeNachFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public decimal MengeNachValue 
		{
			get { return this.GetDecimal(MengeNachFieldID); }
		}


		/// <summary>
		/// Gets or sets the IstTextuebergabe value.
		/// </summary>
		public short? IstTextuebergabe
		{
			// Unlike the other Ist fields, this one is a nullable short, not a bool, so callers
			// see the raw stored number and null.
			get { return this.GetNullableInt16(IstTextuebergabeFieldID); }
			set { this[IstTextuebergabeFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public short IstTextuebergabeValue 
		{
			get { return this.GetInt16(IstTextuebergabeFieldID); }
		}


		/// <summary>
		/// Gets or sets the IstCadFixPos value.
		/// </summary>
		public bool IstCadFixPos 
		{
			// Same -1 / 0 storage as the other flag fields.
			get { return Convert.ToBoolean(this.GetInt16(IstCadFixPosFieldID)); }
			set 
			{ 
				if (value) 
					this[IstCadFixPosFieldID] = (short) -1;
				else
					this[IstCadFixPosFieldID] = (short) 0;
			}
		}


		/// <summary>
		/// Gets or sets the PosVariante value.
		/// </summary>
		public string PosVariante
		{
			get { return this.GetNullableString(PosVarianteFieldID); }
			set { this[PosVarianteFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string PosVarianteValue 
		{
			get { return this.GetString(PosVarianteFieldID); }
		}


		/// <summary>
		/// Gets or sets the PositionCAD value.
		/// </summary>
		public string PositionCAD
		{
			get { return this.GetNullableString(PositionCADFieldID); }
			set { this[PositionCADFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string PositionCADValue 
		{
			get { return this.GetString(PositionCADFieldID); }
		}


		/// <summary>
		/// Gets or sets the Anzahl value.
		/// </summary>
		public int? Anzahl
		{
			get { return this.GetNullableInt32(AnzahlFieldID); }
			set { this[AnzahlFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public int AnzahlValue 
		{
			get { return this.GetInt32(AnzahlFieldID); }
		}


		/// <summary>
		/// Gets or sets the FormelID value.
		/// </summary>
		public string FormelID
		{
			get { return this.GetNullableString(FormelIDFieldID); }
			set { this[FormelIDFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string FormelIDValue 
		{
			get { return this.GetString(FormelIDFieldID); }
		}


		/// <summary>
		/// Gets or sets the DIM1 value.
		/// </summary>
		public decimal? DIM1
		{
			get { return this.GetNullableDecimal(DIM1FieldID); }
			set { this[DIM1FieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public decimal DIM1Value 
		{
			get { return this.GetDecimal(DIM1FieldID); }
		}


		/// <summary>
		/// Gets or sets the DIM2 value.
		/// </summary>
		public decimal? DIM2
		{
			get { return this.GetNullableDecimal(DIM2FieldID); }
			set { this[DIM2FieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public decimal DIM2Value 
		{
			get { return this.GetDecimal(DIM2FieldID); }
		}


		/// <summary>
		/// Gets or sets the DIM3 value.
		/// </summary>
		public decimal? DIM3
		{
			get { return this.GetNullableDecimal(DIM3FieldID); }
			set { this[DIM3FieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public decimal DIM3Value 
		{
			get { return this.GetDecimal(DIM3FieldID); }
		}


		/// <summary>
		/// Gets or sets the Fremdfertiger value.
		/// </summary>
		public string Fremdfertiger
		{
			get { return this.GetNullableString(FremdfertigerFieldID); }
			set { this[FremdfertigerFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string FremdfertigerValue 
		{
			get { return this.GetString(FremdfertigerFieldID); }
		}


		/// <summary>
		/// Gets or sets the SollEinzelpreis value.
		/// </summary>
		public decimal? SollEinzelpreis
		{
			get { return this.GetNullableDecimal(SollEinzelpreisFieldID); }
			set { this[SollEinzelpreisFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public decimal SollEinzelpreisValue 
		{
			get { return this.GetDecimal(SollEinzelpreisFieldID); }
		}


		/// <summary>
		/// Gets or sets the Leistungsgrad value.
		/// </summary>
		public decimal? Leistungsgrad
		{
			get { return this.GetNullableDecimal(LeistungsgradFieldID); }
			set { this[LeistungsgradFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public decimal LeistungsgradValue 
		{
			get { return this.GetDecimal(LeistungsgradFieldID); }
		}


		/// <summary>
		/// Gets or sets the RessourceTypAg value.
		/// </summary>
		public short? RessourceTypAg
		{
			get { return this.GetNullableInt16(RessourceTypAgFieldID); }
			set { this[RessourceTypAgFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public short RessourceTypAgValue 
		{
			get { return this.GetInt16(RessourceTypAgFieldID); }
		}


		/// <summary>
		/// Gets or sets the RessourceNummerAg value.
		/// </summary>
		public string RessourceNummerAg
		{
			get { return this.GetNullableString(RessourceNummerAgFieldID); }
			set { this[RessourceNummerAgFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string RessourceNummerAgValue 
		{
			get { return this.GetString(RessourceNummerAgFieldID); }
		}


		/// <summary>
		/// Gets or sets the PositionExternAnzeige value.
		/// </summary>
		public string PositionExternAnzeige
		{
			get { return this.GetNullableString(PositionExternAnzeigeFieldID); }
			set { this[PositionExternAnzeigeFieldID] = value; }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string PositionExternAnzeigeValue 
		{
			get { return this.GetString(PositionExternAnzeigeFieldID); }
		}


		/// <summary>
		/// Gets or sets the KapazAnzahlMax value.
		/// </summary>
		public short KapazAnzahlMax 
		{
			// Non-nullable and has no Value companion; it is read with the plain short getter.
			get { return this.GetInt16(KapazAnzahlMaxFieldID); }
			set { this[KapazAnzahlMaxFieldID] = value; }
		}


		/// <summary>
		/// Gets or sets the MindestmengeAG value.
		/// </summary>
		public decimal MindestmengeAG 
		{
			// Non-nullable decimal with no Value companion, unlike the other quantity fields.
			get { return this.GetDecimal(MindestmengeAGFieldID); }
			set { this[MindestmengeAGFieldID] = value; }
		}


		/// <summary>
		/// Gets or sets the Timestamp value.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public byte[] Timestamp 
		{
			// Raw bytes of the Timestamp column, hidden from binding so views never edit it.
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		public override Type EntityType 
		{
			// Reports the concrete item type so the adapter maps this item to its table.
			get { return typeof(PpsRessourcenPositionenItem); }
		}


		/// <summary>
		/// Gets the related set of <see cref="PpsRessourcenAGPositionenItem" /> values.
		/// </summary>
		[TypeContained(typeof(PpsRessourcenAGPositionenItem))]
		public PpsRessourcenAGPositionenSet RelatedPpsRessourcenAGPositionen
		{
			get
			{
				// The child set is cached in the container under this name, so the database is
				// read only on first access.
				PpsRessourcenAGPositionenSet childSet = (PpsRessourcenAGPositionenSet) this.Container.GetChild("RelatedPpsRessourcenAGPositionen");
				if (childSet == null)
				{
					// A new item gets an empty set here, and one already stored gets its work step
					// positions from the database.
					childSet = GetRelatedPpsRessourcenAGPositionen();
					// Setting the parent links the child set to this item, whose
					// UpdateConstrainedData fills in the child keys.
					childSet.Parent = this;
					// Stores the set under the same name used for the lookup above; a mismatch
					// would reload the set on every access.
					this.Container.AddChild("RelatedPpsRessourcenAGPositionen", childSet);
				}

				return childSet;
			}
		}


        /// <summary>
        /// Creates the specified instance and populates it with the specifid key values.
        /// </summary>
        /// <param name="adapter">Adapter to be used for item creation.</param>
        /// <param name="mandant">The mandant.</param>
        /// <param name="belPosID">The belPosID.</param>
        /// <returns>
        /// The new instance of the entity.
        /// </returns>
        public static PpsRessourcenPositionenItem Create( IEntityAdapter adapter, short mandant, int belPosID )
        {
            // Builds the item in memory only; nothing is written until the adapter saves it.
            PpsRessourcenPositionenItem item;
            item = new PpsRessourcenPositionenItem( mandant, belPosID );
            // Attaches the adapter so lazy child loading and saving use the same connection
            // context.
            item.Adapter = adapter;

            return item;
        }

        /// <summary>
		/// Fetches the supplied instance.
		/// </summary>
		/// <param name="adapter">Adapter to be used for fetch.</param>
		/// <param name="mandant">The mandant.</param>
		/// <param name="belPosID">The belPosID.</param>
		/// <returns>The fetched item.</returns>
		public static PpsRessourcenPositionenItem Fetch( IEntityAdapter adapter, short mandant, int belPosID )
        {
            // Uses a normal locking read; pass the flag through the other overload to read past
            // locks.
            return Fetch( adapter, mandant, belPosID, false );
        }

        /// <summary>
        /// Fetches the supplied instance.
        /// </summary>
        /// <param name="adapter">Adapter to be used for fetch.</param>
        /// <param name="mandant">The mandant.</param>
        /// <param name="belPosID">The belPosID.</param>
        /// <param name="uncommittedSnapshot">True if the fetch can ignore locks set by other transactions.</param>
        /// <returns>
        /// The fetched item.
        /// </returns>
        public static PpsRessourcenPositionenItem Fetch( IEntityAdapter adapter, short mandant, int belPosID, bool uncommittedSnapshot )
        {
            // The client and BelPosID together select at most one position.
            QueryParameterList parameters = new QueryParameterList();
            // When true, the read may see rows another transaction has not committed yet, in
            // exchange for not waiting on its locks.
            parameters.UncommittedSnapshot = uncommittedSnapshot;

            // Uses the field ID constants so the clause names match the property mappings.
            parameters.AddClauseParameter( MandantFieldID, mandant );
            parameters.AddClauseParameter( BelPosIDFieldID, belPosID );

            return PpsRessourcenPositionenItem.Fetch( adapter, parameters );
        }
	
		/// <summary>
		/// Fetches the supplied instance.
		/// </summary>
		/// <param name="adapter">Adapter to be used for fetch.</param>
		/// <param name="parameters">Parameters for query.</param>
		/// <returns>
		/// The fetched item.
		/// </returns>
		public static PpsRessourcenPositionenItem Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
            // The adapter builds and runs the query; the generic type picks the table and item
            // class.
            return adapter.Fetch<PpsRessourcenPositionenItem>( parameters );
		}

		/// <summary>
		/// Deletes the identified element from the database.
		/// </summary>
		/// <param name="adapter">Adapter to be used for delete.</param>
		/// <param name="mandant">The mandant.</param>
		/// <param name="belPosID">The belPosID.</param>
		/// <returns>
		/// True, if the specified record has beed successfully deleted.
		/// </returns>
		public static bool Delete( IEntityAdapter adapter, short mandant, int belPosID )
		{
			// A key-only item is enough to address the row, so the position is not loaded before
			// deleting.
			PpsRessourcenPositionenItem item = new PpsRessourcenPositionenItem( mandant, belPosID );
			// Failure is reported as false, not as an exception; callers that ignore the result
			// will not notice a row that was not deleted.
			return adapter.TryDelete( item ).IsSucceeded;
		}


		/// <summary>
		///  Gets the related set of <see cref="PpsRessourcenAGPositionenItem" /> values directly from the database.
		/// </summary>
		public PpsRessourcenAGPositionenSet GetRelatedPpsRessourcenAGPositionen()
		{
			// A new item has no stored key yet, so it returns an empty set instead of querying the
			// database.
			if (State == EntityDataState.New) return new PpsRessourcenAGPositionenSet();
			// Always a locking read; the child positions share the parent's client and BelPosID as
			// their link.
			return PpsRessourcenAGPositionenSet.Fetch( this.Adapter, this.Mandant, this.BelPosID , false);
		}		

		/// <summary>
		/// Updates constrained data of the specified item under the current constraint of this parent item.
		/// </summary>
		/// <param name="childEntity">The child entity.</param>
		protected override void UpdateConstrainedData( IEntityItem childEntity )
		{
			// Copies the parent key into a work step position, so children added to the related
			// set always point at this position.
			if (childEntity is PpsRessourcenAGPositionenItem) { 
				((PpsRessourcenAGPositionenItem) childEntity).Mandant = Mandant;
				((PpsRessourcenAGPositionenItem) childEntity).BelPosID = BelPosID;
				// Other child types pass through unchanged.
				return;
			}
		}
	}
}
