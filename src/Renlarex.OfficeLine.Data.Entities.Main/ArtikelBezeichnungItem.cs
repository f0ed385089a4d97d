using System;

using System.Data;
using System.ComponentModel;

using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Implements the data access to the <i>ArtikelBezeichnung</i> database table.
	/// </summary>
	[Serializable]
    public class ArtikelBezeichnungItem : EntityItem
     {  
        /// <summary>
        /// Defines the key field of the <i>Artikelnummer</i> database table column.
        /// </summary>
        public const string ArtikelnummerFieldID = "Artikelnummer";
        
        /// <summary>
        /// Defines the key field of the <i>Sprache</i> database table column.
        /// </summary>
        public const string SpracheFieldID = "Sprache";
        
        /// <summary>
        /// Defines the key field of the <i>Mandant</i> database table column.
        /// </summary>
        public const string MandantFieldID = "Mandant";
        
        /// <summary>
        /// Defines the key field of the <i>Bezeichnung1</i> database table column.
        /// </summary>
        public const string Bezeichnung1FieldID = "Bezeichnung1";
        
        /// <summary>
        /// Defines the key field of the <i>Bezeichnung2</i> database table column.
        /// </summary>
        public const string Bezeichnung2FieldID = "Bezeichnung2";
        
        /// <summary>
        /// Defines the key field of the <i>Dimensionstext</i> database table column.
        /// </summary>
        public const string DimensionstextFieldID = "Dimensionstext";
        
        /// <summary>
        /// Defines the key field of the <i>DimensionstextHTML</i> database table column.
        /// </summary>
        public const string DimensionstextHTMLFieldID = "DimensionstextHTML";
        
        /// <summary>
        /// Defines the key field of the <i>DimensionstextRTF</i> database table column.
        /// </summary>
        public const string DimensionstextRTFFieldID = "DimensionstextRTF";
        
        /// <summary>
        /// Defines the key field of the <i>Langtext</i> database table column.
        /// </summary>
        public const string LangtextFieldID = "Langtext";
        
        /// <summary>
        /// Defines the key field of the <i>LangtextHTML</i> database table column.
        /// </summary>
        public const string LangtextHTMLFieldID = "LangtextHTML";
        
        /// <summary>
        /// Defines the key field of the <i>LangtextRTF</i> database table column.
        /// </summary>
        public const string LangtextRTFFieldID = "LangtextRTF";
        
        /// <summary>
        /// Defines the key field of the <i>Timestamp</i> database table column.
        /// </summary>
        public const string TimestampFieldID = "Timestamp";
        #region Construction
        
        /// <summary>
        /// Create a new instance.
        /// </summary>
        public ArtikelBezeichnungItem () : base ()
        {}
        
        /// <summary>
        /// Create a new instance and fill it with the specified values.
        /// </summary>
        public ArtikelBezeichnungItem ( string artikelnummer, short mandant, string sprache ) : base ()
        {
            // Article number, client and language form the key, one description row per article
            // and language.
            this.Artikelnummer = artikelnummer;
			this.Mandant = mandant;
			this.Sprache = sprache;
        }
        
        /// <summary>
        /// Create a new instance based on another instance.
        /// </summary>
		public ArtikelBezeichnungItem ( ArtikelBezeichnungItem source ) : base ()
        {
            // Copies the field values of the source, so the new item can be changed without
            // touching it.
            this.Clone(source);
        }
		#endregion
		#region Properties
		
        public string Artikelnummer
        {
			get
			{
                return this.GetString(ArtikelnummerFieldID);
			}
			set
			{
				this[ArtikelnummerFieldID] = value;
			}
		}
		
        public string Sprache
        {
			get
			{
                return this.GetString(SpracheFieldID);
			}
			set
			{
				this[SpracheFieldID] = value;
			}
		}
		
        public short Mandant
        {
			get
			{
                return this.GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}
		
        /// <summary>
        /// Null means no text is stored; the matching Value property reads the same field without
        /// null handling.
        /// </summary>
        public string Bezeichnung1
        {
			get
			{
                return this.GetNullableString(Bezeichnung1FieldID);
			}
			set
			{
				this[Bezeichnung1FieldID] = value;
			}
		}
		
        /// <summary>
        /// Represents the <i>not-nullable value</i> of the <see cref="Bezeichnung1FieldID"/> field.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string Bezeichnung1Value
        {
			get
			{
				// No null result here, so use Bezeichnung1 where the column can be empty.
				return this.GetString(Bezeichnung1FieldID);
			}
		}
		
        public string Bezeichnung2
        {
			get
			{
                return this.GetNullableString(Bezeichnung2FieldID);
			}
			set
			{
				this[Bezeichnung2FieldID] = value;
			}
		}
		
        /// <summary>
        /// Represents the <i>not-nullable value</i> of the <see cref="Bezeichnung2FieldID"/> field.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string Bezeichnung2Value
        {
			get
			{
				return this.GetString(Bezeichnung2FieldID);
			}
		}
		
        public string Dimensionstext
        {
			get
			{
                return this.GetNullableString(DimensionstextFieldID);
			}
			set
			{
				this[DimensionstextFieldID] = value;
			}
		}
		
        /// <summary>
        /// Represents the <i>not-nullable value</i> of the <see cref="DimensionstextFieldID"/> field.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string DimensionstextValue
        {
			get
			{
				return this.GetString(DimensionstextFieldID);
			}
		}
		
        public string DimensionstextHTML
        {
			get
			{
                return this.GetNullableString(DimensionstextHTMLFieldID);
			}
			set
			{
				this[DimensionstextHTMLFieldID] = value;
			}
		}
		
        /// <summary>
        /// Represents the <i>not-nullable value</i> of the <see cref="DimensionstextHTMLFieldID"/> field.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string DimensionstextHTMLValue
        {
			get
			{
				return this.GetString(DimensionstextHTMLFieldID);
			}
		}
		
        public string DimensionstextRTF
        {
			get
			{
                return this.GetNullableString(DimensionstextRTFFieldID);
			}
			set
			{
				this[DimensionstextRTFFieldID] = value;
			}
		}
		
        /// <summary>
        /// Represents the <i>not-nullable value</i> of the <see cref="DimensionstextRTFFieldID"/> field.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string DimensionstextRTFValue
        {
			get
			{
				return this.GetString(DimensionstextRTFFieldID);
			}
		}
		
        public string Langtext
        {
			get
			{
                // The plain, HTML and RTF long texts are separate columns and are not kept in step
                // by this class.
                return this.GetNullableString(LangtextFieldID);
			}
			set
			{
				this[LangtextFieldID] = value;
			}
		}
		
        /// <summary>
        /// Represents the <i>not-nullable value</i> of the <see cref="LangtextFieldID"/> field.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string LangtextValue
        {
			get
			{
				return this.GetString(LangtextFieldID);
			}
		}
		
        public string LangtextHTML
        {
			get
			{
                return this.GetNullableString(LangtextHTMLFieldID);
			}
			set
			{
				this[LangtextHTMLFieldID] = value;
			}
		}
		
        /// <summary>
        /// Represents the <i>not-nullable value</i> of the <see cref="LangtextHTMLFieldID"/> field.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string LangtextHTMLValue
        {
			get
			{
				return this.GetString(LangtextHTMLFieldID);
			}
		}
		
        public string LangtextRTF
        {
			get
			{
                return this.GetNullableString(LangtextRTFFieldID);
			}
			set
			{
				this[LangtextRTFFieldID] = value;
			}
		}
		
        /// <summary>
        /// Represents the <i>not-nullable value</i> of the <see cref="LangtextRTFFieldID"/> field.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string LangtextRTFValue
        {
			get
			{
				return this.GetString(LangtextRTFFieldID);
			}
		}
		
        [HiddenForDataBinding()]
        [Browsable(false)]
        public byte [] Timestamp
        {
			get
			{
                // Row version of the record; keep it unchanged on a loaded item so the adapter can
                // match it on save or delete.
                return this.GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}
		#endregion Properties
		#region Public - EntityItem implementation
		
		public override Type EntityType 
		{ 
			get 
			{
				return typeof(ArtikelBezeichnungItem);
			}
		} 
		#endregion EntityItem implementation

        #region Static members
		public static ArtikelBezeichnungItem Create(IEntityAdapter adapter,  string artikelnummer, short mandant, string sprache )
		{
			// Builds the item in memory only; no row exists until the adapter saves it.
			return new ArtikelBezeichnungItem(artikelnummer, mandant, sprache) {Adapter = adapter};
		}

		public static ArtikelBezeichnungItem Fetch(IEntityAdapter adapter, string artikelnummer, short mandant, string sprache )
		{
			return Fetch( adapter, artikelnummer, mandant, sprache, false );
		}

		public static ArtikelBezeichnungItem Fetch(IEntityAdapter adapter,  string artikelnummer, short mandant, string sprache, bool uncommittedSnapshot )
		{
			QueryParameterList parameters = new QueryParameterList();
			// True reads data not yet committed by other transactions, which may later be rolled
			// back.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			parameters.AddClauseParameter(ArtikelnummerFieldID, artikelnummer);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(SpracheFieldID, sprache);
			
			return Fetch(adapter,parameters);
		}

		public static ArtikelBezeichnungItem Fetch(IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<ArtikelBezeichnungItem>(parameters);
		}

		public static bool Delete(IEntityAdapter adapter, string artikelnummer, short mandant, string sprache )
		{
			// Only the key fields are set, so the delete matches on article, client and language.
			ArtikelBezeichnungItem item = new ArtikelBezeichnungItem(artikelnummer, mandant, sprache);
			// Failure is reported as false, not as an exception.
			return adapter.TryDelete(item).IsSucceeded;
		}

        #endregion // Static members

		#region Private members

		/// <summary>
		/// Empty because this table has no child entities to update.
		/// </summary>
		protected override void UpdateConstrainedData( IEntityItem childEntity )
		{}
        #endregion // private members

    } // class ArtikelBezeichnungItem
} // namespace Renlarex.OfficeLine.Data.Entities.Main
