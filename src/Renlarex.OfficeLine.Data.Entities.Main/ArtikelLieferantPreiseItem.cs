/*
 * Entity item for one ArtikelLieferantPreise row, keyed by Lieferant, Artikelnummer, Mandant,
 * AuspraegungID and AbMenge, with a nullable Einzelpreis and a Timestamp. Every property reads
 * through a typed EntityItem getter and writes through the indexer under a FieldID constant. Those
 * constants are the field names shared with the loader's Fetch methods. Constructors leave the
 * item empty, set the five key fields, or copy another item through Clone.
 */
using System;
using System.Xml.Serialization;
using System.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace  Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// ArtikelLieferantPreiseItem process ArtikelLieferantPreiseItem table entries. 
	/// </summary>
	[Serializable]
	public partial class ArtikelLieferantPreiseItem : EntityItem 
	{
	
	    #region Constants
	    
	    /// <summary>
	    /// Field keys used both by the properties below and by the Fetch clauses in the loader;
	    /// renaming one changes the key in both places.
	    /// </summary>
	    public const string LieferantFieldID = "Lieferant";
	    
	    public const string ArtikelnummerFieldID = "Artikelnummer";
	    
	    public const string MandantFieldID = "Mandant";
	    
	    public const string AuspraegungIDFieldID = "AuspraegungID";
	    
	    public const string AbMengeFieldID = "AbMenge";
	    
	    public const string EinzelpreisFieldID = "Einzelpreis";
	    
	    public const string TimestampFieldID = "Timestamp";
	    
	
	    #endregion
	
		#region Constructors
	
		public ArtikelLieferantPreiseItem(): base()
		{
		}
		
		/// <summary>
		/// Sets only the key fields; Einzelpreis and Timestamp stay unset until they are assigned
		/// or loaded.
		/// </summary>
		public ArtikelLieferantPreiseItem(string lieferant, string artikelnummer, short mandant, int auspraegungID, decimal abMenge)
		: base()
		{
			Lieferant = lieferant;
			Artikelnummer = artikelnummer;
			Mandant = mandant;
			AuspraegungID = auspraegungID;
			AbMenge = abMenge;
		}
		
		public ArtikelLieferantPreiseItem(ArtikelLieferantPreiseItem source)
		: base()
		{
			// Field values come from source through Clone, and no key is reset afterwards, so the
			// copy carries the same five key values.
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
		    // AbMenge is the fifth key value, used with the other four in Fetch, Delete and the
		    // set's FindItem.
		    get { return GetDecimal(AbMengeFieldID); }
		    set { this[AbMengeFieldID] = value; }
	    }
	    
	    /// <summary>
	    /// insert/update value can be null.
	    /// </summary>
	    public decimal? Einzelpreis
	    {
		    // GetNullableDecimal lets an unset Einzelpreis read as null, and assigning null passes
		    // null to the indexer.
		    get { return GetNullableDecimal(EinzelpreisFieldID); }
		    set { this[EinzelpreisFieldID] = value; }
	    }
	
		/// <summary>
		/// This Field cannot be set automaticly. 
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)] 
		public decimal EinzelpreisValue
		{
			// Reads the same field as Einzelpreis through the non-nullable GetDecimal, for callers
			// that need a plain decimal; it has no setter.
			get { return GetDecimal(EinzelpreisFieldID); }
		}
	    
		/// <summary>
		/// Hidden from data binding and from property browsing; it holds the raw bytes stored under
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
		/// Returns the item type; the set's EntityType returns the same type.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(ArtikelLieferantPreiseItem);	
			}
		}
		#endregion 
	} // class ArtikelLieferantPreiseItem	
}
