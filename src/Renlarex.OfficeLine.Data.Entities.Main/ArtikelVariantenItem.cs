/*
 * Wraps one stored variant row, identified by Artikelnummer, Mandant and AuspraegungID, as a typed
 * object whose values all live in the EntityItem base's field store. Each property reads through a
 * typed Get helper and writes through the base indexer, keyed by its FieldID string constant. Most
 * columns come in pairs: a nullable property for binding and a hidden non-nullable Value property.
 * Smallint flag columns appear as bool, written as -1 or 0. Static methods create, fetch and
 * delete items through an IEntityAdapter. Related child sets are fetched by this item's key on
 * first access and cached in the Container, and UpdateConstrainedData copies the key into child
 * items.
 */
using System;
using Renlarex.OfficeLine.Data;
using System.ComponentModel;
								
namespace Renlarex.OfficeLine.Data.Entities.Main
{        
	/// <summary>
	/// Serializable marks the class for runtime serializers; the class declares no instance fields
	/// of its own, so what gets serialized is whatever state the EntityItem base holds.
	/// </summary>
	[Serializable]			
    public class ArtikelVariantenItem : EntityItem
    {
	
        #region Constructors
		
        /// <summary>
        /// Sets no field values, so even the three key fields stay unassigned until they are set
        /// through their properties.
        /// </summary>
        public ArtikelVariantenItem()
        {
        }
        
        
        /// <summary>
        /// Writes the three key values through the property setters, so they enter the base field
        /// store the same way any later assignment would; Create and Delete both build their items
        /// through this constructor.
        /// </summary>
        public ArtikelVariantenItem(string artikelnummer, short mandant, int auspraegungID)
        {
            
            this.Artikelnummer = artikelnummer;
            this.Mandant = mandant;
            this.AuspraegungID = auspraegungID;
        }
        
        #endregion
        
        #region Clone Constructor
		
        /// <summary>
        /// Copies state from source through the base Clone method; how deep the copy goes is
        /// decided there, not in this class.
        /// </summary>
        public ArtikelVariantenItem(ArtikelVariantenItem source)
        {
            this.Clone(source);
        }
		
        #endregion
        
        #region Field Properties	
		
		#region Artikelnummer
		
		/// <summary>
		/// Each FieldID constant serves two purposes: it is the key into the base field store, and,
		/// for the key columns, it is also the column name that Fetch passes to AddClauseParameter.
		/// Changing one of these strings changes both lookups at once.
		/// </summary>
		public const string ArtikelnummerFieldID = "Artikelnummer";
		
		// type : nvarchar
		public string Artikelnummer {
			get
			{
				return this.GetString(ArtikelnummerFieldID);
			}
			set
			{
				this[ArtikelnummerFieldID] = value;
			}
		}
		
		#endregion
		#region Mandant
		
		public const string MandantFieldID = "Mandant";
		
		// type : smallint
		public short Mandant {
			get
			{
				return this.GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}
		
		#endregion
		#region AuspraegungID
		
		public const string AuspraegungIDFieldID = "AuspraegungID";
		
		// type : integer
		public int AuspraegungID {
			get
			{
				return this.GetInt32(AuspraegungIDFieldID);
			}
			set
			{
				this[AuspraegungIDFieldID] = value;
			}
		}
		
		#endregion
		#region EANNummer
			
		public const string EANNummerFieldID = "EANNummer";
		
		// type : nvarchar
		public string EANNummer {
			get
			{
				return this.GetNullableString(EANNummerFieldID);
			}
			set
			{
				this[EANNummerFieldID] = value;
			}
		}
		// type : nvarchar
		[HiddenForDataBinding]
		[Browsable(false)]
		public string EANNummerValue {
			get
			{
				return this.GetString(EANNummerFieldID);
			}
		}
		
		#endregion
		#region ABCKlasse
			
		public const string ABCKlasseFieldID = "ABCKlasse";
		
		// type : nvarchar
		public string ABCKlasse {
			get
			{
				return this.GetNullableString(ABCKlasseFieldID);
			}
			set
			{
				this[ABCKlasseFieldID] = value;
			}
		}
		// type : nvarchar
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ABCKlasseValue {
			get
			{
				return this.GetString(ABCKlasseFieldID);
			}
		}
		
		#endregion
		#region Lagerbestand
			
		public const string LagerbestandFieldID = "Lagerbestand";
		
		// type : decimal
		public decimal? Lagerbestand {
			get
			{
				return this.GetNullableDecimal(LagerbestandFieldID);
			}
			set
			{
				this[LagerbestandFieldID] = value;
			}
		}
		// type : decimal
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal LagerbestandValue {
			get
			{
				return this.GetDecimal(LagerbestandFieldID);
			}
		}
		
		#endregion
		#region LagerbestandOhneDispo
			
		public const string LagerbestandOhneDispoFieldID = "LagerbestandOhneDispo";
		
		// type : decimal
		public decimal? LagerbestandOhneDispo {
			get
			{
				return this.GetNullableDecimal(LagerbestandOhneDispoFieldID);
			}
			set
			{
				this[LagerbestandOhneDispoFieldID] = value;
			}
		}
		// type : decimal
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal LagerbestandOhneDispoValue {
			get
			{
				return this.GetDecimal(LagerbestandOhneDispoFieldID);
			}
		}
		
		#endregion
		#region LagerbestandVerfuegbar
			
		public const string LagerbestandVerfuegbarFieldID = "LagerbestandVerfuegbar";
		
		// type : decimal
		public decimal? LagerbestandVerfuegbar {
			get
			{
				return this.GetNullableDecimal(LagerbestandVerfuegbarFieldID);
			}
			set
			{
				this[LagerbestandVerfuegbarFieldID] = value;
			}
		}
		// type : decimal
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal LagerbestandVerfuegbarValue {
			get
			{
				return this.GetDecimal(LagerbestandVerfuegbarFieldID);
			}
		}
		
		#endregion
		#region Gewicht
			
		public const string GewichtFieldID = "Gewicht";
		
		// type : decimal
		public decimal? Gewicht {
			get
			{
				return this.GetNullableDecimal(GewichtFieldID);
			}
			set
			{
				this[GewichtFieldID] = value;
			}
		}
		// type : decimal
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal GewichtValue {
			get
			{
				return this.GetDecimal(GewichtFieldID);
			}
		}
		
		#endregion
		#region GewichtLME
			
		public const string GewichtLMEFieldID = "GewichtLME";
		
		// type : decimal
		public decimal? GewichtLME {
			get
			{
				return this.GetNullableDecimal(GewichtLMEFieldID);
			}
			set
			{
				this[GewichtLMEFieldID] = value;
			}
		}
		// type : decimal
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal GewichtLMEValue {
			get
			{
				return this.GetDecimal(GewichtLMEFieldID);
			}
		}
		
		#endregion
		#region LetzterEK
			
		public const string LetzterEKFieldID = "LetzterEK";
		
		// type : decimal
		public decimal? LetzterEK {
			get
			{
				return this.GetNullableDecimal(LetzterEKFieldID);
			}
			set
			{
				this[LetzterEKFieldID] = value;
			}
		}
		// type : decimal
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal LetzterEKValue {
			get
			{
				return this.GetDecimal(LetzterEKFieldID);
			}
		}
		
		#endregion
		#region MittlererEK
			
		public const string MittlererEKFieldID = "MittlererEK";
		
		// type : decimal
		public decimal? MittlererEK {
			get
			{
				return this.GetNullableDecimal(MittlererEKFieldID);
			}
			set
			{
				this[MittlererEKFieldID] = value;
			}
		}
		// type : decimal
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal MittlererEKValue {
			get
			{
				return this.GetDecimal(MittlererEKFieldID);
			}
		}
		
		#endregion
		#region KalkulatorischerEK
			
		public const string KalkulatorischerEKFieldID = "KalkulatorischerEK";
		
		// type : decimal
		public decimal? KalkulatorischerEK {
			get
			{
				return this.GetNullableDecimal(KalkulatorischerEKFieldID);
			}
			set
			{
				this[KalkulatorischerEKFieldID] = value;
			}
		}
		// type : decimal
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal KalkulatorischerEKValue {
			get
			{
				return this.GetDecimal(KalkulatorischerEKFieldID);
			}
		}
		
		#endregion
		#region LetzterFEK
			
		public const string LetzterFEKFieldID = "LetzterFEK";
		
		// type : decimal
		public decimal? LetzterFEK {
			get
			{
				return this.GetNullableDecimal(LetzterFEKFieldID);
			}
			set
			{
				this[LetzterFEKFieldID] = value;
			}
		}
		// type : decimal
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal LetzterFEKValue {
			get
			{
				return this.GetDecimal(LetzterFEKFieldID);
			}
		}
		
		#endregion
		#region HatZubehoer
			
		public const string HatZubehoerFieldID = "HatZubehoer";
		
		// type : smallint
		public short? HatZubehoer {
			get
			{
				return this.GetNullableInt16(HatZubehoerFieldID);
			}
			set
			{
				this[HatZubehoerFieldID] = value;
			}
		}
		// type : smallint
		[HiddenForDataBinding]
		[Browsable(false)]
		public short HatZubehoerValue {
			get
			{
				return this.GetInt16(HatZubehoerFieldID);
			}
		}
		
		#endregion
		#region EARMeldepflicht
			
		public const string EARMeldepflichtFieldID = "EARMeldepflicht";
		
		// type : smallint
		public short? EARMeldepflicht {
			get
			{
				return this.GetNullableInt16(EARMeldepflichtFieldID);
			}
			set
			{
				this[EARMeldepflichtFieldID] = value;
			}
		}
		// type : smallint
		[HiddenForDataBinding]
		[Browsable(false)]
		public short EARMeldepflichtValue {
			get
			{
				return this.GetInt16(EARMeldepflichtFieldID);
			}
		}
		
		#endregion
		#region EARRegNr
			
		public const string EARRegNrFieldID = "EARRegNr";
		
		// type : nvarchar
		public string EARRegNr {
			get
			{
				return this.GetNullableString(EARRegNrFieldID);
			}
			set
			{
				this[EARRegNrFieldID] = value;
			}
		}
		// type : nvarchar
		[HiddenForDataBinding]
		[Browsable(false)]
		public string EARRegNrValue {
			get
			{
				return this.GetString(EARRegNrFieldID);
			}
		}
		
		#endregion
		#region EARMarke
			
		public const string EARMarkeFieldID = "EARMarke";
		
		// type : nvarchar
		public string EARMarke {
			get
			{
				return this.GetNullableString(EARMarkeFieldID);
			}
			set
			{
				this[EARMarkeFieldID] = value;
			}
		}
		// type : nvarchar
		[HiddenForDataBinding]
		[Browsable(false)]
		public string EARMarkeValue {
			get
			{
				return this.GetString(EARMarkeFieldID);
			}
		}
		
		#endregion
		#region EARKategorie
			
		public const string EARKategorieFieldID = "EARKategorie";
		
		// type : nvarchar
		public string EARKategorie {
			get
			{
				return this.GetNullableString(EARKategorieFieldID);
			}
			set
			{
				this[EARKategorieFieldID] = value;
			}
		}
		// type : nvarchar
		[HiddenForDataBinding]
		[Browsable(false)]
		public string EARKategorieValue {
			get
			{
				return this.GetString(EARKategorieFieldID);
			}
		}
		
		#endregion
		#region EARGeraeteart
			
		public const string EARGeraeteartFieldID = "EARGeraeteart";
		
		// type : nvarchar
		public string EARGeraeteart {
			get
			{
				return this.GetNullableString(EARGeraeteartFieldID);
			}
			set
			{
				this[EARGeraeteartFieldID] = value;
			}
		}
		// type : nvarchar
		[HiddenForDataBinding]
		[Browsable(false)]
		public string EARGeraeteartValue {
			get
			{
				return this.GetString(EARGeraeteartFieldID);
			}
		}
		
		#endregion
		#region EARProduktgruppe
			
		public const string EARProduktgruppeFieldID = "EARProduktgruppe";
		
		// type : nvarchar
		public string EARProduktgruppe {
			get
			{
				return this.GetNullableString(EARProduktgruppeFieldID);
			}
			set
			{
				this[EARProduktgruppeFieldID] = value;
			}
		}
		// type : nvarchar
		[HiddenForDataBinding]
		[Browsable(false)]
		public string EARProduktgruppeValue {
			get
			{
				return this.GetString(EARProduktgruppeFieldID);
			}
		}
		
		#endregion
		#region EARGewicht
			
		public const string EARGewichtFieldID = "EARGewicht";
		
		// type : decimal
		public decimal? EARGewicht {
			get
			{
				return this.GetNullableDecimal(EARGewichtFieldID);
			}
			set
			{
				this[EARGewichtFieldID] = value;
			}
		}
		// type : decimal
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal EARGewichtValue {
			get
			{
				return this.GetDecimal(EARGewichtFieldID);
			}
		}
		
		#endregion
		#region FormelID
			
		public const string FormelIDFieldID = "FormelID";
		
		// type : nvarchar
		public string FormelID {
			get
			{
				return this.GetNullableString(FormelIDFieldID);
			}
			set
			{
				this[FormelIDFieldID] = value;
			}
		}
		// type : nvarchar
		[HiddenForDataBinding]
		[Browsable(false)]
		public string FormelIDValue {
			get
			{
				return this.GetString(FormelIDFieldID);
			}
		}
		
		#endregion
		#region Hauptlieferant
			
		public const string HauptlieferantFieldID = "Hauptlieferant";
		
		// type : nvarchar
		public string Hauptlieferant {
			get
			{
				return this.GetNullableString(HauptlieferantFieldID);
			}
			set
			{
				this[HauptlieferantFieldID] = value;
			}
		}
		// type : nvarchar
		[HiddenForDataBinding]
		[Browsable(false)]
		public string HauptlieferantValue {
			get
			{
				return this.GetString(HauptlieferantFieldID);
			}
		}
		
		#endregion
		#region LetzterLieferant
			
		public const string LetzterLieferantFieldID = "LetzterLieferant";
		
		// type : nvarchar
		public string LetzterLieferant {
			get
			{
				return this.GetNullableString(LetzterLieferantFieldID);
			}
			set
			{
				this[LetzterLieferantFieldID] = value;
			}
		}
		// type : nvarchar
		[HiddenForDataBinding]
		[Browsable(false)]
		public string LetzterLieferantValue {
			get
			{
				return this.GetString(LetzterLieferantFieldID);
			}
		}
		
		#endregion
		#region Dispoformel
			
		public const string DispoformelFieldID = "Dispoformel";
		
		// type : smallint
		public short? Dispoformel {
			get
			{
				return this.GetNullableInt16(DispoformelFieldID);
			}
			set
			{
				this[DispoformelFieldID] = value;
			}
		}
		// type : smallint
		[HiddenForDataBinding]
		[Browsable(false)]
		public short DispoformelValue {
			get
			{
				return this.GetInt16(DispoformelFieldID);
			}
		}
		
		#endregion
		#region Dispofaktor
			
		public const string DispofaktorFieldID = "Dispofaktor";
		
		// type : decimal
		public decimal? Dispofaktor {
			get
			{
				return this.GetNullableDecimal(DispofaktorFieldID);
			}
			set
			{
				this[DispofaktorFieldID] = value;
			}
		}
		// type : decimal
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal DispofaktorValue {
			get
			{
				return this.GetDecimal(DispofaktorFieldID);
			}
		}
		
		#endregion
		#region Bestellmenge
			
		public const string BestellmengeFieldID = "Bestellmenge";
		
		// type : decimal
		public decimal? Bestellmenge {
			get
			{
				return this.GetNullableDecimal(BestellmengeFieldID);
			}
			set
			{
				this[BestellmengeFieldID] = value;
			}
		}
		// type : decimal
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal BestellmengeValue {
			get
			{
				return this.GetDecimal(BestellmengeFieldID);
			}
		}
		
		#endregion
		#region Bestellzeitpunkt
			
		public const string BestellzeitpunktFieldID = "Bestellzeitpunkt";
		
		// type : integer
		public int? Bestellzeitpunkt {
			get
			{
				return this.GetNullableInt32(BestellzeitpunktFieldID);
			}
			set
			{
				this[BestellzeitpunktFieldID] = value;
			}
		}
		// type : integer
		[HiddenForDataBinding]
		[Browsable(false)]
		public int BestellzeitpunktValue {
			get
			{
				return this.GetInt32(BestellzeitpunktFieldID);
			}
		}
		
		#endregion
		#region Meldebestand
			
		public const string MeldebestandFieldID = "Meldebestand";
		
		// type : decimal
		public decimal? Meldebestand {
			get
			{
				return this.GetNullableDecimal(MeldebestandFieldID);
			}
			set
			{
				this[MeldebestandFieldID] = value;
			}
		}
		// type : decimal
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal MeldebestandValue {
			get
			{
				return this.GetDecimal(MeldebestandFieldID);
			}
		}
		
		#endregion
		#region Wiederbeschaffungszeit
			
		public const string WiederbeschaffungszeitFieldID = "Wiederbeschaffungszeit";
		
		// type : smallint
		public short? Wiederbeschaffungszeit {
			get
			{
				return this.GetNullableInt16(WiederbeschaffungszeitFieldID);
			}
			set
			{
				this[WiederbeschaffungszeitFieldID] = value;
			}
		}
		// type : smallint
		[HiddenForDataBinding]
		[Browsable(false)]
		public short WiederbeschaffungszeitValue {
			get
			{
				return this.GetInt16(WiederbeschaffungszeitFieldID);
			}
		}
		
		#endregion
		#region WSIstWebshopArtikel
			
		public const string WSIstWebshopArtikelFieldID = "WSIstWebshopArtikel";
		
		// type : smallint
		public bool WSIstWebshopArtikel {
			get
			{
				return System.Convert.ToBoolean(this.GetInt16(WSIstWebshopArtikelFieldID));
			}
			set
			{
				// Stores -1 instead of 1 for true. Code elsewhere that compares this column with a
				// specific number has to expect -1.
				if((value == true))
				{
					this[WSIstWebshopArtikelFieldID] = ((short)(-1));
				}
				else
				{
					this[WSIstWebshopArtikelFieldID] = ((short)(0));
				}
			}
		}	
		
		#endregion
		#region WSIstVerkaufsArtikel
			
		public const string WSIstVerkaufsArtikelFieldID = "WSIstVerkaufsArtikel";
		
		// type : smallint
		public bool WSIstVerkaufsArtikel {
			get
			{
				return System.Convert.ToBoolean(this.GetInt16(WSIstVerkaufsArtikelFieldID));
			}
			set
			{
				if((value == true))
				{
					this[WSIstVerkaufsArtikelFieldID] = ((short)(-1));
				}
				else
				{
					this[WSIstVerkaufsArtikelFieldID] = ((short)(0));
				}
			}
		}	
		
		#endregion
		#region WSTerminVerkaufAb
			
		public const string WSTerminVerkaufAbFieldID = "WSTerminVerkaufAb";
		
		// type : datetime
		public DateTime? WSTerminVerkaufAb {
			get
			{
				return this.GetNullableDateTime(WSTerminVerkaufAbFieldID);
			}
			set
			{
				this[WSTerminVerkaufAbFieldID] = value;
			}
		}
		// type : datetime
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime WSTerminVerkaufAbValue {
			get
			{
				return this.GetDateTime(WSTerminVerkaufAbFieldID);
			}
		}
		
		#endregion
		#region WSTerminVerkaufBis
			
		public const string WSTerminVerkaufBisFieldID = "WSTerminVerkaufBis";
		
		// type : datetime
		public DateTime? WSTerminVerkaufBis {
			get
			{
				return this.GetNullableDateTime(WSTerminVerkaufBisFieldID);
			}
			set
			{
				this[WSTerminVerkaufBisFieldID] = value;
			}
		}
		// type : datetime
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime WSTerminVerkaufBisValue {
			get
			{
				return this.GetDateTime(WSTerminVerkaufBisFieldID);
			}
		}
		
		#endregion
		#region WSIstSichtbar
			
		public const string WSIstSichtbarFieldID = "WSIstSichtbar";
		
		// type : smallint
		public bool WSIstSichtbar {
			get
			{
				return System.Convert.ToBoolean(this.GetInt16(WSIstSichtbarFieldID));
			}
			set
			{
				if((value == true))
				{
					this[WSIstSichtbarFieldID] = ((short)(-1));
				}
				else
				{
					this[WSIstSichtbarFieldID] = ((short)(0));
				}
			}
		}	
		
		#endregion
		#region WSIstNeu
			
		public const string WSIstNeuFieldID = "WSIstNeu";
		
		// type : smallint
		public bool WSIstNeu {
			get
			{
				return System.Convert.ToBoolean(this.GetInt16(WSIstNeuFieldID));
			}
			set
			{
				if((value == true))
				{
					this[WSIstNeuFieldID] = ((short)(-1));
				}
				else
				{
					this[WSIstNeuFieldID] = ((short)(0));
				}
			}
		}	
		
		#endregion
		#region WSTerminNeuBis
			
		public const string WSTerminNeuBisFieldID = "WSTerminNeuBis";
		
		// type : datetime
		public DateTime? WSTerminNeuBis {
			get
			{
				return this.GetNullableDateTime(WSTerminNeuBisFieldID);
			}
			set
			{
				this[WSTerminNeuBisFieldID] = value;
			}
		}
		// type : datetime
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime WSTerminNeuBisValue {
			get
			{
				return this.GetDateTime(WSTerminNeuBisFieldID);
			}
		}
		
		#endregion
		#region WSLagerAnzeige
			
		public const string WSLagerAnzeigeFieldID = "WSLagerAnzeige";
		
		// type : smallint
		public short WSLagerAnzeige {
			get
			{
				return this.GetInt16(WSLagerAnzeigeFieldID);
			}
			set
			{
				this[WSLagerAnzeigeFieldID] = value;
			}
		}
		
		#endregion
		#region WSZeigeHersteller
			
		public const string WSZeigeHerstellerFieldID = "WSZeigeHersteller";
		
		// type : smallint
		public bool WSZeigeHersteller {
			get
			{
				return System.Convert.ToBoolean(this.GetInt16(WSZeigeHerstellerFieldID));
			}
			set
			{
				if((value == true))
				{
					this[WSZeigeHerstellerFieldID] = ((short)(-1));
				}
				else
				{
					this[WSZeigeHerstellerFieldID] = ((short)(0));
				}
			}
		}	
		
		#endregion
		#region WSGuid
			
		public const string WSGuidFieldID = "WSGuid";
		
		// type : nvarchar
		public string WSGuid {
			get
			{
				return this.GetNullableString(WSGuidFieldID);
			}
			set
			{
				this[WSGuidFieldID] = value;
			}
		}
		// type : nvarchar
		[HiddenForDataBinding]
		[Browsable(false)]
		public string WSGuidValue {
			get
			{
				return this.GetString(WSGuidFieldID);
			}
		}
		
		#endregion
		#region WSIstGeaendert
			
		public const string WSIstGeaendertFieldID = "WSIstGeaendert";
		
		// type : smallint
		public bool WSIstGeaendert {
			get
			{
				return System.Convert.ToBoolean(this.GetInt16(WSIstGeaendertFieldID));
			}
			set
			{
				if((value == true))
				{
					this[WSIstGeaendertFieldID] = ((short)(-1));
				}
				else
				{
					this[WSIstGeaendertFieldID] = ((short)(0));
				}
			}
		}	
		
		#endregion
		#region WSIstHauptbildGeaendert
			
		public const string WSIstHauptbildGeaendertFieldID = "WSIstHauptbildGeaendert";
		
		// type : smallint
		public bool WSIstHauptbildGeaendert {
			get
			{
				return System.Convert.ToBoolean(this.GetInt16(WSIstHauptbildGeaendertFieldID));
			}
			set
			{
				if((value == true))
				{
					this[WSIstHauptbildGeaendertFieldID] = ((short)(-1));
				}
				else
				{
					this[WSIstHauptbildGeaendertFieldID] = ((short)(0));
				}
			}
		}	
		
		#endregion
		#region WSIstGalerieGeaendert
			
		public const string WSIstGalerieGeaendertFieldID = "WSIstGalerieGeaendert";
		
		// type : smallint
		public bool WSIstGalerieGeaendert {
			get
			{
				return System.Convert.ToBoolean(this.GetInt16(WSIstGalerieGeaendertFieldID));
			}
			set
			{
				if((value == true))
				{
					this[WSIstGalerieGeaendertFieldID] = ((short)(-1));
				}
				else
				{
					this[WSIstGalerieGeaendertFieldID] = ((short)(0));
				}
			}
		}	
		
		#endregion
		#region WSAktuellesHauptbild
			
		public const string WSAktuellesHauptbildFieldID = "WSAktuellesHauptbild";
		
		// type : nvarchar
		public string WSAktuellesHauptbild {
			get
			{
				return this.GetNullableString(WSAktuellesHauptbildFieldID);
			}
			set
			{
				this[WSAktuellesHauptbildFieldID] = value;
			}
		}
		// type : nvarchar
		[HiddenForDataBinding]
		[Browsable(false)]
		public string WSAktuellesHauptbildValue {
			get
			{
				return this.GetString(WSAktuellesHauptbildFieldID);
			}
		}
		
		#endregion
		#region WSAktuelleGaleriebilder
			
		public const string WSAktuelleGaleriebilderFieldID = "WSAktuelleGaleriebilder";
		
		// type : nvarchar
		public string WSAktuelleGaleriebilder {
			get
			{
				return this.GetNullableString(WSAktuelleGaleriebilderFieldID);
			}
			set
			{
				this[WSAktuelleGaleriebilderFieldID] = value;
			}
		}
		// type : nvarchar
		[HiddenForDataBinding]
		[Browsable(false)]
		public string WSAktuelleGaleriebilderValue {
			get
			{
				return this.GetString(WSAktuelleGaleriebilderFieldID);
			}
		}
		
		#endregion
		#region WSIstStandardvariante
			
		public const string WSIstStandardvarianteFieldID = "WSIstStandardvariante";
		
		// type : smallint
		public bool WSIstStandardvariante {
			get
			{
				return System.Convert.ToBoolean(this.GetInt16(WSIstStandardvarianteFieldID));
			}
			set
			{
				if((value == true))
				{
					this[WSIstStandardvarianteFieldID] = ((short)(-1));
				}
				else
				{
					this[WSIstStandardvarianteFieldID] = ((short)(0));
				}
			}
		}	
		
		#endregion
		#region WSMindestbestellmenge
			
		public const string WSMindestbestellmengeFieldID = "WSMindestbestellmenge";
		
		// type : decimal
		public decimal WSMindestbestellmenge {
			get
			{
				return this.GetDecimal(WSMindestbestellmengeFieldID);
			}
			set
			{
				this[WSMindestbestellmengeFieldID] = value;
			}
		}
		
		#endregion
		#region WSStaffelung
			
		public const string WSStaffelungFieldID = "WSStaffelung";
		
		// type : decimal
		public decimal WSStaffelung {
			get
			{
				return this.GetDecimal(WSStaffelungFieldID);
			}
			set
			{
				this[WSStaffelungFieldID] = value;
			}
		}
		
		#endregion
		#region Timestamp
			
		public const string TimestampFieldID = "Timestamp";
		
		// type : timestamp
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp {
			get
			{
				return this.GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}
		
		#endregion
		#endregion
		
		#region Override Properties
		
		/// <summary>
		/// Reports this class to the base as the concrete entity type.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(ArtikelVariantenItem);
			}
		}
		
		#endregion
		
		#region Dependent Entity Set Properties
		
		/// <summary>
		/// Lazily loads and caches the related ArtikelKunden rows. The first read finds nothing in
		/// the Container under the name RelatedArtikelKunden, so it fetches, sets Parent and
		/// registers the set; later reads return that same cached instance. The name passed to
		/// GetChild and AddChild must match, or every read fetches again.
		/// </summary>
		[TypeContained(typeof(ArtikelKundenItem))]
		public ArtikelKundenSet RelatedArtikelKunden {
			get
			{
				// The cast assumes only an ArtikelKundenSet is ever stored under this name; any
				// other type there makes the cast throw.
				ArtikelKundenSet list = (ArtikelKundenSet)this.Container.GetChild("RelatedArtikelKunden");
				if (list == null)
				{		
					// For a New item this yields an empty set without a query, and that empty set
					// is still cached, so rows added to it stay visible on the next read.
					list = GetRelatedArtikelKunden();
                    // Parent ties the set back to this item before it is cached, so its members
                    // can be tied to this variant's key.
                    list.Parent = this;
                    // Registering the set in the Container is what makes later reads skip the
                    // fetch.
                    this.Container.AddChild("RelatedArtikelKunden", list);
				}
				return list;
			}
		}
		
		/// <summary>
		/// Same lazy fetch-and-cache pattern, under the Container name RelatedArtikelLieferant.
		/// </summary>
		[TypeContained(typeof(ArtikelLieferantItem))]
		public ArtikelLieferantSet RelatedArtikelLieferant {
			get
			{
				ArtikelLieferantSet list = (ArtikelLieferantSet)this.Container.GetChild("RelatedArtikelLieferant");
				if (list == null)
				{		
					list = GetRelatedArtikelLieferant();
                    list.Parent = this;
                    this.Container.AddChild("RelatedArtikelLieferant", list);
				}
				return list;
			}
		}
		
		/// <summary>
		/// Same pattern for packaging rows; its loader calls the set's Fetch rather than
		/// FetchByArtikelVarianten.
		/// </summary>
		[TypeContained(typeof(ArtikelVariantenVerpackungenItem))]
		public ArtikelVariantenVerpackungenSet RelatedArtikelVariantenVerpackungen {
			get
			{
				ArtikelVariantenVerpackungenSet list = (ArtikelVariantenVerpackungenSet)this.Container.GetChild("RelatedArtikelVariantenVerpackungen");
				if (list == null)
				{		
					list = GetRelatedArtikelVariantenVerpackungen();
                    list.Parent = this;
                    this.Container.AddChild("RelatedArtikelVariantenVerpackungen", list);
				}
				return list;
			}
		}
		
		/// <summary>
		/// Same pattern for split rows. On the child side the link uses the ArtikelnummerQuelle and
		/// AuspraegungIDQuelle fields, as UpdateConstrainedData shows.
		/// </summary>
		[TypeContained(typeof(PpsArtikelSplitItem))]
		public PpsArtikelSplitSet RelatedPpsArtikelSplit {
			get
			{
				PpsArtikelSplitSet list = (PpsArtikelSplitSet)this.Container.GetChild("RelatedPpsArtikelSplit");
				if (list == null)
				{		
					list = GetRelatedPpsArtikelSplit();
                    list.Parent = this;
                    this.Container.AddChild("RelatedPpsArtikelSplit", list);
				}
				return list;
			}
		}
		
		/// <summary>
		/// Same lazy fetch-and-cache pattern, under the Container name RelatedPpsFfMeldebestand.
		/// </summary>
		[TypeContained(typeof(PpsFfMeldebestandItem))]
		public PpsFfMeldebestandSet RelatedPpsFfMeldebestand {
			get
			{
				PpsFfMeldebestandSet list = (PpsFfMeldebestandSet)this.Container.GetChild("RelatedPpsFfMeldebestand");
				if (list == null)
				{		
					list = GetRelatedPpsFfMeldebestand();
                    list.Parent = this;
                    this.Container.AddChild("RelatedPpsFfMeldebestand", list);
				}
				return list;
			}
		}
		
		/// <summary>
		/// Same pattern for price-list rows, cached under RelatedPreislistenArtikel.
		/// </summary>
		[TypeContained(typeof(PreislistenArtikelItem))]
		public PreislistenArtikelSet RelatedPreislistenArtikel {
			get
			{
				PreislistenArtikelSet list = (PreislistenArtikelSet)this.Container.GetChild("RelatedPreislistenArtikel");
				if (list == null)
				{		
					list = GetRelatedPreislistenArtikel();
                    list.Parent = this;
                    this.Container.AddChild("RelatedPreislistenArtikel", list);
				}
				return list;
			}
		}
		
		/// <summary>
		/// Same pattern for discount-list rows, cached under RelatedRabattlistenArtikel.
		/// </summary>
		[TypeContained(typeof(RabattlistenArtikelItem))]
		public RabattlistenArtikelSet RelatedRabattlistenArtikel {
			get
			{
				RabattlistenArtikelSet list = (RabattlistenArtikelSet)this.Container.GetChild("RelatedRabattlistenArtikel");
				if (list == null)
				{		
					list = GetRelatedRabattlistenArtikel();
                    list.Parent = this;
                    this.Container.AddChild("RelatedRabattlistenArtikel", list);
				}
				return list;
			}
		}
		
		#endregion
		#region Static Factory Methods
		
		/// <summary>
		/// Builds an item in memory with the given key and attaches the adapter so later
		/// related-set loads have one to use. Nothing is written to storage here.
		/// </summary>
		public static ArtikelVariantenItem Create(IEntityAdapter adapter, string artikelnummer, short mandant, int auspraegungID)
	    {
			ArtikelVariantenItem newItem = new ArtikelVariantenItem(artikelnummer, mandant, auspraegungID);
			newItem.Adapter = adapter;
            return newItem;
	    }
        
		/// <summary>
		/// Convenience overload that passes false for uncommittedSnapshot.
		/// </summary>
		public static ArtikelVariantenItem Fetch(IEntityAdapter adapter, string artikelnummer, short mandant, int auspraegungID)
		{
		    return Fetch(adapter, artikelnummer, mandant, auspraegungID, false);
		}
		
		/// <summary>
		/// Builds an equality filter on the three key columns, naming them with the FieldID
		/// constants, and carries the uncommittedSnapshot flag on the filter. Example: ("A1", 1, 5)
		/// gives clauses Artikelnummer=A1, Mandant=1 and AuspraegungID=5.
		/// </summary>
		public static ArtikelVariantenItem Fetch(IEntityAdapter adapter, string artikelnummer, short mandant, int auspraegungID, bool uncommittedSnapshot)
		{
			QueryParameterList filter = new QueryParameterList();
			filter.UncommittedSnapshot = uncommittedSnapshot;
				filter.AddClauseParameter(ArtikelnummerFieldID, artikelnummer);
			filter.AddClauseParameter(MandantFieldID, mandant);
				filter.AddClauseParameter(AuspraegungIDFieldID, auspraegungID);
			return Fetch(adapter, filter);
		}
		
		/// <summary>
		/// All the typed Fetch overloads end here. The adapter runs the query and materializes the
		/// result, so what a miss returns is decided by the adapter.
		/// </summary>
		public static ArtikelVariantenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{		
				return adapter.Fetch<ArtikelVariantenItem>(parameters);
		}
		
		/// <summary>
		/// Deletes by key alone. It builds an item that holds only the three key values, with no
		/// row loaded and no Timestamp set, and hands it to TryDelete. The result reports only
		/// IsSucceeded, so a failed delete comes back as false rather than as an exception thrown
		/// here.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, string artikelnummer, short mandant, int auspraegungID)
		{
			ArtikelVariantenItem item = new ArtikelVariantenItem(artikelnummer, mandant, auspraegungID);
			var itemlock = adapter.TryDelete(item);
			return itemlock.IsSucceeded;
		}
		
		#endregion
		
		#region Fetch methods for dependent entity sets
		
		/// <summary>
		/// Loader behind RelatedArtikelKunden. A New item gets an empty set without querying;
		/// otherwise the set is fetched with this item's Adapter and three key values. Calling this
		/// directly bypasses the Container cache and returns a fresh set each time.
		/// </summary>
		public ArtikelKundenSet GetRelatedArtikelKunden()
		{
			// This check needs State to reflect whether the row is stored; a stored item wrongly
			// left in the New state would show no related rows.
			if (State == EntityDataState.New) 
			{
				return new ArtikelKundenSet();
			}
			
			return Renlarex.OfficeLine.Data.Entities.Main.ArtikelKundenSet.FetchByArtikelVarianten(Adapter, Artikelnummer, Mandant, AuspraegungID, false);
		}
		
		/// <summary>
		/// Same New-versus-fetch logic as GetRelatedArtikelKunden, here for the supplier set.
		/// </summary>
		public ArtikelLieferantSet GetRelatedArtikelLieferant()
		{
			if (State == EntityDataState.New) 
			{
				return new ArtikelLieferantSet();
			}
			
			return Renlarex.OfficeLine.Data.Entities.Main.ArtikelLieferantSet.FetchByArtikelVarianten(Adapter, Artikelnummer, Mandant, AuspraegungID, false);
		}
		
		/// <summary>
		/// Same New check; the stored case calls the set's Fetch with the key values and false.
		/// </summary>
		public ArtikelVariantenVerpackungenSet GetRelatedArtikelVariantenVerpackungen()
		{
			if (State == EntityDataState.New) 
			{
				return new ArtikelVariantenVerpackungenSet();
			}
			
			return Renlarex.OfficeLine.Data.Entities.Main.ArtikelVariantenVerpackungenSet.Fetch(Adapter, Artikelnummer, Mandant, AuspraegungID, false);
		}
		
		/// <summary>
		/// Same New check. The stored case passes this item's key to PpsArtikelSplitSet.Fetch,
		/// which matches it against the child's Quelle fields.
		/// </summary>
		public PpsArtikelSplitSet GetRelatedPpsArtikelSplit()
		{
			if (State == EntityDataState.New) 
			{
				return new PpsArtikelSplitSet();
			}
			
			return Renlarex.OfficeLine.Data.Entities.Main.PpsArtikelSplitSet.Fetch(Adapter, Artikelnummer, Mandant, AuspraegungID, false);
		}
		
		/// <summary>
		/// Same New-versus-fetch logic, using FetchByArtikelVarianten with this item's key.
		/// </summary>
		public PpsFfMeldebestandSet GetRelatedPpsFfMeldebestand()
		{
			if (State == EntityDataState.New) 
			{
				return new PpsFfMeldebestandSet();
			}
			
			return Renlarex.OfficeLine.Data.Entities.Main.PpsFfMeldebestandSet.FetchByArtikelVarianten(Adapter, Artikelnummer, Mandant, AuspraegungID, false);
		}
		
		/// <summary>
		/// Same New-versus-fetch logic, here for price-list rows.
		/// </summary>
		public PreislistenArtikelSet GetRelatedPreislistenArtikel()
		{
			if (State == EntityDataState.New) 
			{
				return new PreislistenArtikelSet();
			}
			
			return Renlarex.OfficeLine.Data.Entities.Main.PreislistenArtikelSet.FetchByArtikelVarianten(Adapter, Artikelnummer, Mandant, AuspraegungID, false);
		}
		
		/// <summary>
		/// Same New-versus-fetch logic, here for discount-list rows.
		/// </summary>
		public RabattlistenArtikelSet GetRelatedRabattlistenArtikel()
		{
			if (State == EntityDataState.New) 
			{
				return new RabattlistenArtikelSet();
			}
			
			return Renlarex.OfficeLine.Data.Entities.Main.RabattlistenArtikelSet.FetchByArtikelVarianten(Adapter, Artikelnummer, Mandant, AuspraegungID, false);
		}
		
		#endregion
		
		#region Override Methods
		/// <summary>
		/// Copies this item's key into a child entity so the child points at this variant. The type
		/// checks run in order and each branch returns, so only the first matching type is handled,
		/// and a child of any other type is left unchanged. Example: for parent ("A1", 1, 5), an
		/// ArtikelKundenItem ends with Artikelnummer "A1", Mandant 1 and AuspraegungID 5.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			if (childEntity is ArtikelKundenItem)
			{
				ArtikelKundenItem derived = (ArtikelKundenItem)childEntity;
				derived.Artikelnummer = this.Artikelnummer;
				derived.Mandant = this.Mandant;
				derived.AuspraegungID = this.AuspraegungID;
				return;
			}
			if (childEntity is ArtikelLieferantItem)
			{
				ArtikelLieferantItem derived = (ArtikelLieferantItem)childEntity;
				derived.Artikelnummer = this.Artikelnummer;
				derived.Mandant = this.Mandant;
				derived.AuspraegungID = this.AuspraegungID;
				return;
			}
			if (childEntity is ArtikelVariantenVerpackungenItem)
			{
				ArtikelVariantenVerpackungenItem derived = (ArtikelVariantenVerpackungenItem)childEntity;
				derived.Artikelnummer = this.Artikelnummer;
				derived.Mandant = this.Mandant;
				derived.AuspraegungID = this.AuspraegungID;
				return;
			}
			if (childEntity is PpsArtikelSplitItem)
			{
				PpsArtikelSplitItem derived = (PpsArtikelSplitItem)childEntity;
				// Split rows hold this variant in their source fields, so the parent key goes into
				// ArtikelnummerQuelle and AuspraegungIDQuelle rather than fields with the same
				// names as here.
				derived.ArtikelnummerQuelle = this.Artikelnummer;
				derived.Mandant = this.Mandant;
				derived.AuspraegungIDQuelle = this.AuspraegungID;
				return;
			}
			if (childEntity is PpsFfMeldebestandItem)
			{
				PpsFfMeldebestandItem derived = (PpsFfMeldebestandItem)childEntity;
				derived.Artikelnummer = this.Artikelnummer;
				derived.Mandant = this.Mandant;
				// The child property is spelled AuspraegungId, with a lower-case d, unlike
				// AuspraegungID on this class.
				derived.AuspraegungId = this.AuspraegungID;
				return;
			}
			if (childEntity is PreislistenArtikelItem)
			{
				PreislistenArtikelItem derived = (PreislistenArtikelItem)childEntity;
				derived.Artikelnummer = this.Artikelnummer;
				derived.Mandant = this.Mandant;
				derived.AuspraegungID = this.AuspraegungID;
				return;
			}
			if (childEntity is RabattlistenArtikelItem)
			{
				RabattlistenArtikelItem derived = (RabattlistenArtikelItem)childEntity;
				derived.Artikelnummer = this.Artikelnummer;
				derived.Mandant = this.Mandant;
				derived.AuspraegungID = this.AuspraegungID;
				return;
			}
		}
		#endregion
    }	
}
