using System;

using System.Data;
using System.ComponentModel;

using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Implements the data access to the <i>ArtikelbewertungMEKHistory</i> database table.
	/// </summary>
	[Serializable]
    public class ArtikelbewertungMEKHistorieItem : EntityItem
     {  
        /// <summary>
        /// Defines the key field of the <i>Artikelnummer</i> database table column.
        /// </summary>
        public const string ArtikelnummerFieldID = "Artikelnummer";
        
        /// <summary>
        /// Defines the key field of the <i>AuspraegungID</i> database table column.
        /// </summary>
        public const string AuspraegungIDFieldID = "AuspraegungID";
        
        /// <summary>
        /// Defines the key field of the <i>Datum</i> database table column.
        /// </summary>
        public const string DatumFieldID = "Datum";
        
        /// <summary>
        /// Defines the key field of the <i>Mandant</i> database table column.
        /// </summary>
        public const string MandantFieldID = "Mandant";
        
        /// <summary>
        /// Defines the key field of the <i>MittlererEK</i> database table column.
        /// </summary>
        public const string MittlererEKFieldID = "MittlererEK";
        
        /// <summary>
        /// Defines the key field of the <i>Timestamp</i> database table column.
        /// </summary>
        public const string TimestampFieldID = "Timestamp";
        #region Construction
        
        /// <summary>
        /// Create a new instance.
        /// </summary>
        public ArtikelbewertungMEKHistorieItem () : base ()
        {}
        
        /// <summary>
        /// Create a new instance and fill it with the specified values.
        /// </summary>
        public ArtikelbewertungMEKHistorieItem ( string artikelnummer, int auspraegungID, System.DateTime datum, short mandant ) : base ()
        {
            // The four values form the key that Fetch and Delete match on, so an item built here
            // identifies exactly one history row.
            this.Artikelnummer = artikelnummer;
			this.AuspraegungID = auspraegungID;
			this.Datum = datum;
			this.Mandant = mandant;
        }
        
        /// <summary>
        /// Create a new instance based on another instance.
        /// </summary>
		public ArtikelbewertungMEKHistorieItem ( ArtikelbewertungMEKHistorieItem source ) : base ()
        {
            // Copies the field values of the source instead of sharing them, so edits to the new
            // instance stay off the source.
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
		
        public int AuspraegungID
        {
			get
			{
                return this.GetInt32(AuspraegungIDFieldID);
			}
			set
			{
				this[AuspraegungIDFieldID] = value;
			}
		}
		
        public System.DateTime Datum
        {
			get
			{
                return this.GetDateTime(DatumFieldID);
			}
			set
			{
				this[DatumFieldID] = value;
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
        /// Null means no average purchase price was stored for that date; read MittlererEKValue
        /// only where a non-null value is certain.
        /// </summary>
        public decimal? MittlererEK
        {
			get
			{
                return this.GetNullableDecimal(MittlererEKFieldID);
			}
			set
			{
				this[MittlererEKFieldID] = value;
			}
		}
		
        /// <summary>
        /// Represents the <i>not-nullable value</i> of the <see cref="MittlererEKFieldID"/> field.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal MittlererEKValue
        {
			get
			{
				// Unlike MittlererEK, this getter has no null result, so reading it on a row
				// without a price can fail or give a default value.
				return this.GetDecimal(MittlererEKFieldID);
			}
		}
		
        [HiddenForDataBinding()]
        [Browsable(false)]
        public byte [] Timestamp
        {
			get
			{
                // Row version of the record; keep it unchanged on a loaded item so the adapter can
                // match the row on save or delete.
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
				return typeof(ArtikelbewertungMEKHistorieItem);
			}
		} 
		#endregion EntityItem implementation

        #region Static members
		public static ArtikelbewertungMEKHistorieItem Create(IEntityAdapter adapter,  string artikelnummer, int auspraegungID, System.DateTime datum, short mandant )
		{
			// Only builds the item in memory and binds the adapter; nothing is written until the
			// adapter saves it.
			return new ArtikelbewertungMEKHistorieItem(artikelnummer, auspraegungID, datum, mandant) {Adapter = adapter};
		}

		public static ArtikelbewertungMEKHistorieItem Fetch(IEntityAdapter adapter, string artikelnummer, int auspraegungID, System.DateTime datum, short mandant )
		{
			return Fetch( adapter, artikelnummer, auspraegungID, datum, mandant, false );
		}

		public static ArtikelbewertungMEKHistorieItem Fetch(IEntityAdapter adapter,  string artikelnummer, int auspraegungID, System.DateTime datum, short mandant, bool uncommittedSnapshot )
		{
			QueryParameterList parameters = new QueryParameterList();
			// True reads without waiting for open transactions, so the result may include changes
			// that are later rolled back.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			parameters.AddClauseParameter(ArtikelnummerFieldID, artikelnummer);
			parameters.AddClauseParameter(AuspraegungIDFieldID, auspraegungID);
			parameters.AddClauseParameter(DatumFieldID, datum);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			
			// All four key fields are added as clause parameters, so this returns at most the one
			// row for that article, variant, date and client.
			return Fetch(adapter,parameters);
		}

		public static ArtikelbewertungMEKHistorieItem Fetch(IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<ArtikelbewertungMEKHistorieItem>(parameters);
		}

		public static bool Delete(IEntityAdapter adapter, string artikelnummer, int auspraegungID, System.DateTime datum, short mandant )
		{
			// Only the key fields are set, so the delete matches on the key and not on the row
			// version.
			ArtikelbewertungMEKHistorieItem item = new ArtikelbewertungMEKHistorieItem(artikelnummer, auspraegungID, datum, mandant);
			// Returns false instead of throwing when the delete does not succeed, so callers must
			// check the result.
			return adapter.TryDelete(item).IsSucceeded;
		}

        #endregion // Static members

		#region Private members

		/// <summary>
		/// Left empty because this table has no child entities to keep in step.
		/// </summary>
		protected override void UpdateConstrainedData( IEntityItem childEntity )
		{}
        #endregion // private members

    } // class ArtikelbewertungMEKHistorieItem
} // namespace Renlarex.OfficeLine.Data.Entities.Main
