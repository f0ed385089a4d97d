using System;
using System.Xml.Serialization;
using System.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace  Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// ArtikelPlanungArchivItem process ArtikelPlanungArchivItem table entries. 
	/// </summary>
	[Serializable]
	public partial class ArtikelPlanungArchivItem : EntityItem 
	{
	
	    #region Constants
	    
	    public const string ArchivIDFieldID = "ArchivID";
	    
	    public const string PlanPosIDFieldID = "PlanPosID";
	    
	    public const string PlanIDFieldID = "PlanID";
	    
	    public const string MandantFieldID = "Mandant";
	    
	    public const string ArchivDatumUhrzeitFieldID = "ArchivDatumUhrzeit";
	    
	    public const string ArchivBenutzerFieldID = "ArchivBenutzer";
	    
	    public const string ArchivTextFieldID = "ArchivText";
	    
	    public const string ArtikelnummerFieldID = "Artikelnummer";
	    
	    public const string AuspraegungIDFieldID = "AuspraegungID";
	    
	    public const string DatumFieldID = "Datum";
	    
	    public const string MengeBasis0FieldID = "MengeBasis0";
	    
	    public const string MengeBasis1FieldID = "MengeBasis1";
	    
	    public const string DatumErstelltFieldID = "DatumErstellt";
	    
	    public const string BenutzerErstelltFieldID = "BenutzerErstellt";
	    
	    public const string DatumGeaendertFieldID = "DatumGeaendert";
	    
	    public const string BenutzerGeaendertFieldID = "BenutzerGeaendert";
	    
	    public const string TimestampFieldID = "Timestamp";
	    
	
	    #endregion
	
		#region Constructors
	
		public ArtikelPlanungArchivItem(): base()
		{
		}
		
		/// <summary>
		/// The four arguments form the key; ArchivID tells apart several archived copies of the
		/// same plan position.
		/// </summary>
		public ArtikelPlanungArchivItem(int archivID, int planPosID, int planID, short mandant)
		: base()
		{
			ArchivID = archivID;
			PlanPosID = planPosID;
			PlanID = planID;
			Mandant = mandant;
		}
		
		public ArtikelPlanungArchivItem(ArtikelPlanungArchivItem source)
		: base()
		{
			Clone (source);
			// The copy keeps all data but resets ArchivID to 0, so it does not share the source's
			// key and can be stored as a new archive entry.
			ArchivID = 0;
		}
		
		#endregion

	
	    #region Field Properties
	    
	    /// <summary>
	    /// 0 is the value the copy constructor leaves here.
	    /// </summary>
	    public int ArchivID
	    {
		    get { return GetInt32(ArchivIDFieldID); }
		    set { this[ArchivIDFieldID] = value; }
	    }
	    
	    public int PlanPosID
	    {
		    get { return GetInt32(PlanPosIDFieldID); }
		    set { this[PlanPosIDFieldID] = value; }
	    }
	    
	    public int PlanID
	    {
		    get { return GetInt32(PlanIDFieldID); }
		    set { this[PlanIDFieldID] = value; }
	    }
	    
	    public short Mandant
	    {
		    get { return GetInt16(MandantFieldID); }
		    set { this[MandantFieldID] = value; }
	    }
	    
	    /// <summary>
	    /// insert/update value can be null.
	    /// </summary>
	    public DateTime? ArchivDatumUhrzeit
	    {
		    // Null means no archive time was stored.
		    get { return GetNullableDateTime(ArchivDatumUhrzeitFieldID); }
		    set { this[ArchivDatumUhrzeitFieldID] = value; }
	    }
	
		/// <summary>
		/// This Field cannot be set automaticly. 
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)] 
		public DateTime ArchivDatumUhrzeitValue
		{
			// Skips the null check; read only when ArchivDatumUhrzeit holds a value.
			get { return GetDateTime(ArchivDatumUhrzeitFieldID); }
		}
	    
	    /// <summary>
	    /// insert/update value can be null.
	    /// </summary>
	    public string ArchivBenutzer
	    {
		    // Null stands for no archiving user stored.
		    get { return GetNullableString(ArchivBenutzerFieldID); }
		    set { this[ArchivBenutzerFieldID] = value; }
	    }
	
		/// <summary>
		/// This Field cannot be set automaticly. 
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)] 
		public string ArchivBenutzerValue
		{
			// Skips the null check; use only when a user is stored.
			get { return GetString(ArchivBenutzerFieldID); }
		}
	    
	    /// <summary>
	    /// insert/update value can be null.
	    /// </summary>
	    public string ArchivText
	    {
		    get { return GetNullableString(ArchivTextFieldID); }
		    set { this[ArchivTextFieldID] = value; }
	    }
	
		/// <summary>
		/// This Field cannot be set automaticly. 
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)] 
		public string ArchivTextValue
		{
			get { return GetString(ArchivTextFieldID); }
		}
	    
	    /// <summary>
	    /// insert/update value can be null.
	    /// </summary>
	    public string Artikelnummer
	    {
		    // Here the article number is nullable and not a key field, unlike in the supplier and
		    // cost entities.
		    get { return GetNullableString(ArtikelnummerFieldID); }
		    set { this[ArtikelnummerFieldID] = value; }
	    }
	
		/// <summary>
		/// This Field cannot be set automaticly. 
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)] 
		public string ArtikelnummerValue
		{
			get { return GetString(ArtikelnummerFieldID); }
		}
	    
	    /// <summary>
	    /// insert/update value can be null.
	    /// </summary>
	    public int? AuspraegungID
	    {
		    // Nullable here, while the other entities require it as a key part.
		    get { return GetNullableInt32(AuspraegungIDFieldID); }
		    set { this[AuspraegungIDFieldID] = value; }
	    }
	
		/// <summary>
		/// This Field cannot be set automaticly. 
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)] 
		public int AuspraegungIDValue
		{
			// Skips the null check; read only when AuspraegungID is set.
			get { return GetInt32(AuspraegungIDFieldID); }
		}
	    
	    /// <summary>
	    /// insert/update value can be null.
	    /// </summary>
	    public DateTime? Datum
	    {
		    // Null means no plan date stored.
		    get { return GetNullableDateTime(DatumFieldID); }
		    set { this[DatumFieldID] = value; }
	    }
	
		/// <summary>
		/// This Field cannot be set automaticly. 
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)] 
		public DateTime DatumValue
		{
			get { return GetDateTime(DatumFieldID); }
		}
	    
	    /// <summary>
	    /// insert/update value can be null.
	    /// </summary>
	    public decimal? MengeBasis0
	    {
		    // Null means no quantity stored, which differs from zero.
		    get { return GetNullableDecimal(MengeBasis0FieldID); }
		    set { this[MengeBasis0FieldID] = value; }
	    }
	
		/// <summary>
		/// This Field cannot be set automaticly. 
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)] 
		public decimal MengeBasis0Value
		{
			// Skips the null check; read only when MengeBasis0 is set.
			get { return GetDecimal(MengeBasis0FieldID); }
		}
	    
	    /// <summary>
	    /// insert/update value can be null.
	    /// </summary>
	    public decimal? MengeBasis1
	    {
		    // Null means no quantity stored, which differs from zero.
		    get { return GetNullableDecimal(MengeBasis1FieldID); }
		    set { this[MengeBasis1FieldID] = value; }
	    }
	
		/// <summary>
		/// This Field cannot be set automaticly. 
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)] 
		public decimal MengeBasis1Value
		{
			// Skips the null check; read only when MengeBasis1 is set.
			get { return GetDecimal(MengeBasis1FieldID); }
		}
	    
	    /// <summary>
	    /// insert/update value can be null.
	    /// </summary>
	    public DateTime? DatumErstellt
	    {
		    // Creation data are ordinary nullable fields and nothing here fills them.
		    get { return GetNullableDateTime(DatumErstelltFieldID); }
		    set { this[DatumErstelltFieldID] = value; }
	    }
	
		/// <summary>
		/// This Field cannot be set automaticly. 
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)] 
		public DateTime DatumErstelltValue
		{
			get { return GetDateTime(DatumErstelltFieldID); }
		}
	    
	    /// <summary>
	    /// insert/update value can be null.
	    /// </summary>
	    public string BenutzerErstellt
	    {
		    get { return GetNullableString(BenutzerErstelltFieldID); }
		    set { this[BenutzerErstelltFieldID] = value; }
	    }
	
		/// <summary>
		/// This Field cannot be set automaticly. 
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)] 
		public string BenutzerErstelltValue
		{
			get { return GetString(BenutzerErstelltFieldID); }
		}
	    
	    /// <summary>
	    /// insert/update value can be null.
	    /// </summary>
	    public DateTime? DatumGeaendert
	    {
		    // Change data are ordinary nullable fields and nothing here fills them.
		    get { return GetNullableDateTime(DatumGeaendertFieldID); }
		    set { this[DatumGeaendertFieldID] = value; }
	    }
	
		/// <summary>
		/// This Field cannot be set automaticly. 
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)] 
		public DateTime DatumGeaendertValue
		{
			get { return GetDateTime(DatumGeaendertFieldID); }
		}
	    
	    /// <summary>
	    /// insert/update value can be null.
	    /// </summary>
	    public string BenutzerGeaendert
	    {
		    get { return GetNullableString(BenutzerGeaendertFieldID); }
		    set { this[BenutzerGeaendertFieldID] = value; }
	    }
	
		/// <summary>
		/// This Field cannot be set automaticly. 
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)] 
		public string BenutzerGeaendertValue
		{
			get { return GetString(BenutzerGeaendertFieldID); }
		}
	    
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
		  // Row version, not part of the key and not reset by the copy constructor.
		  get { return GetBytes(TimestampFieldID); }
		  set { this[TimestampFieldID] = value; }
		}
	
		#endregion
		
		#region Type Info Properties
		
		public override Type EntityType
		{
			get
			{
				return typeof(ArtikelPlanungArchivItem);	
			}
		}
		#endregion 
	} // class ArtikelPlanungArchivItem	
}
