/*
 * Entity item for one ArtikelLieferantRabatte row, keyed by Lieferant, Artikelnummer, Mandant,
 * AuspraegungID and AbMenge, with a nullable Rabattsatz and a Timestamp. Each property goes
 * through a typed EntityItem getter and the indexer under a FieldID constant. The same constants
 * name the clauses in the loader's Fetch methods. Constructors create an empty item, an item with
 * the five key fields set, or a copy made through Clone.
 */
using System;
using System.Xml.Serialization;
using System.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace  Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// ArtikelLieferantRabatteItem process ArtikelLieferantRabatteItem table entries. 
	/// </summary>
	[Serializable]
	public partial class ArtikelLieferantRabatteItem : EntityItem 
	{
	
	    #region Constants
	    
	    /// <summary>
	    /// These constants are the field keys for the properties and for the loader's query
	    /// clauses; they must match each other.
	    /// </summary>
	    public const string LieferantFieldID = "Lieferant";
	    
	    public const string ArtikelnummerFieldID = "Artikelnummer";
	    
	    public const string MandantFieldID = "Mandant";
	    
	    public const string AuspraegungIDFieldID = "AuspraegungID";
	    
	    public const string AbMengeFieldID = "AbMenge";
	    
	    public const string RabattsatzFieldID = "Rabattsatz";
	    
	    public const string TimestampFieldID = "Timestamp";
	    
	
	    #endregion
	
		#region Constructors
	
		public ArtikelLieferantRabatteItem(): base()
		{
		}
		
		/// <summary>
		/// Only the key fields are set; Rabattsatz and Timestamp remain unset until they are
		/// assigned or loaded.
		/// </summary>
		public ArtikelLieferantRabatteItem(string lieferant, string artikelnummer, short mandant, int auspraegungID, decimal abMenge)
		: base()
		{
			Lieferant = lieferant;
			Artikelnummer = artikelnummer;
			Mandant = mandant;
			AuspraegungID = auspraegungID;
			AbMenge = abMenge;
		}
		
		public ArtikelLieferantRabatteItem(ArtikelLieferantRabatteItem source)
		: base()
		{
			// Copies field values from source through Clone and keeps its key values unchanged.
			Clone (source);
		}
		
		#endregion

	
	    #region Field Properties
	    
	    public string Lieferant
	    {
		    get { return GetString(LieferantFieldID); }
		    set { this[LieferantFieldID] = value; }
	    }
	    
	    public string Artikelnummer
	    {
		    get { return GetString(ArtikelnummerFieldID); }
		    set { this[ArtikelnummerFieldID] = value; }
	    }
	    
	    public short Mandant
	    {
		    get { return GetInt16(MandantFieldID); }
		    set { this[MandantFieldID] = value; }
	    }
	    
	    public int AuspraegungID
	    {
		    get { return GetInt32(AuspraegungIDFieldID); }
		    set { this[AuspraegungIDFieldID] = value; }
	    }
	    
	    public decimal AbMenge
	    {
		    // AbMenge completes the five-value key used by Fetch, Delete and the set's FindItem.
		    get { return GetDecimal(AbMengeFieldID); }
		    set { this[AbMengeFieldID] = value; }
	    }
	    
	    /// <summary>
	    /// insert/update value can be null.
	    /// </summary>
	    public decimal? Rabattsatz
	    {
		    // GetNullableDecimal returns null for an unset Rabattsatz, and the setter forwards
		    // null to the indexer unchanged.
		    get { return GetNullableDecimal(RabattsatzFieldID); }
		    set { this[RabattsatzFieldID] = value; }
	    }
	
		/// <summary>
		/// This Field cannot be set automaticly. 
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)] 
		public decimal RabattsatzValue
		{
			// Reads the Rabattsatz field through the non-nullable GetDecimal for callers that need
			// a plain decimal; it is read-only.
			get { return GetDecimal(RabattsatzFieldID); }
		}
	    
		/// <summary>
		/// Kept out of data binding and property browsing; it stores raw bytes under
		/// TimestampFieldID.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
		  get { return GetBytes(TimestampFieldID); }
		  set { this[TimestampFieldID] = value; }
		}
	
	    #endregion
		
		#region Type Info Properties
		
		/// <summary>
		/// Returns the item type, the same type the set's EntityType reports.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(ArtikelLieferantRabatteItem);	
			}
		}
		#endregion 
			
	} // class ArtikelLieferantRabatteItem	
}
