/*
 * Entity item for one ArtikelMEKAktualisierung row, whose fields are just the four keys
 * (Artikelnummer, AuspraegungID, Datum, Mandant) and a Timestamp. Properties read through typed
 * EntityItem getters and write through the indexer under FieldID constants that the loader also
 * uses for its clauses. None of the fields is nullable. Constructors create an empty item, a
 * key-filled item, or a Clone copy.
 */
using System;
using System.Xml.Serialization;
using System.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace  Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// ArtikelMEKAktualisierungItem process ArtikelMEKAktualisierungItem table entries. 
	/// </summary>
	[Serializable]
	public partial class ArtikelMEKAktualisierungItem : EntityItem 
	{
	
	    #region Constants
	    
	    /// <summary>
	    /// Keys shared by the properties and the loader's Fetch clauses; a mismatch would make the
	    /// query name a different field than the property.
	    /// </summary>
	    public const string ArtikelnummerFieldID = "Artikelnummer";
	    
	    public const string AuspraegungIDFieldID = "AuspraegungID";
	    
	    public const string DatumFieldID = "Datum";
	    
	    public const string MandantFieldID = "Mandant";
	    
	    public const string TimestampFieldID = "Timestamp";
	    
	
	    #endregion
	
		#region Constructors
	
		public ArtikelMEKAktualisierungItem(): base()
		{
		}
		
		/// <summary>
		/// The constructor's parameter order matches the Create, Fetch and Delete parameter order
		/// in the loader.
		/// </summary>
		public ArtikelMEKAktualisierungItem(string artikelnummer, int auspraegungID, DateTime datum, short mandant)
		: base()
		{
			Artikelnummer = artikelnummer;
			AuspraegungID = auspraegungID;
			Datum = datum;
			Mandant = mandant;
		}
		
		public ArtikelMEKAktualisierungItem(ArtikelMEKAktualisierungItem source)
		: base()
		{
			// Copies all field values from source through Clone, keys included.
			Clone (source);
		}
		
		#endregion

	
	    #region Field Properties
	    
	    public string Artikelnummer
	    {
		    get { return GetString(ArtikelnummerFieldID); }
		    set { this[ArtikelnummerFieldID] = value; }
	    }
	    
	    public int AuspraegungID
	    {
		    get { return GetInt32(AuspraegungIDFieldID); }
		    set { this[AuspraegungIDFieldID] = value; }
	    }
	    
	    public DateTime Datum
	    {
		    // Read with the non-nullable GetDateTime, so Datum has no null form on this item.
		    get { return GetDateTime(DatumFieldID); }
		    set { this[DatumFieldID] = value; }
	    }
	    
	    public short Mandant
	    {
		    get { return GetInt16(MandantFieldID); }
		    set { this[MandantFieldID] = value; }
	    }
	    
		/// <summary>
		/// Hidden from data binding and property browsing; it stores raw bytes under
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
		/// Returns the item type, which the set's EntityType also reports.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(ArtikelMEKAktualisierungItem);	
			}
		}
		#endregion 
	} // class ArtikelMEKAktualisierungItem	
}
