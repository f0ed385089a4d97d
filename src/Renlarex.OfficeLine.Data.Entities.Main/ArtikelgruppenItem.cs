using System;

using System.Data;
using System.ComponentModel;

using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Implements the data access to the <i>Artikelgruppen</i> database table.
	/// </summary>
	[Serializable]
    public class ArtikelgruppenItem : EntityItem
     {  
        /// <summary>
        /// Defines the key field of the <i>Mandant</i> database table column.
        /// </summary>
        public const string MandantFieldID = "Mandant";
        
        /// <summary>
        /// Defines the key field of the <i>Hauptartikelgruppe</i> database table column.
        /// </summary>
        public const string HauptartikelgruppeFieldID = "Hauptartikelgruppe";
        
        /// <summary>
        /// Defines the key field of the <i>Artikelgruppe</i> database table column.
        /// </summary>
        public const string ArtikelgruppeFieldID = "Artikelgruppe";
        
        /// <summary>
        /// Defines the key field of the <i>VaterArtikelgruppe</i> database table column.
        /// </summary>
        public const string VaterArtikelgruppeFieldID = "VaterArtikelgruppe";
        
        /// <summary>
        /// Defines the key field of the <i>Bezeichnung</i> database table column.
        /// </summary>
        public const string BezeichnungFieldID = "Bezeichnung";
        
        /// <summary>
        /// Defines the key field of the <i>Gruppenebene</i> database table column.
        /// </summary>
        public const string GruppenebeneFieldID = "Gruppenebene";
        
        /// <summary>
        /// Defines the key field of the <i>HatUntergruppen</i> database table column.
        /// </summary>
        public const string HatUntergruppenFieldID = "HatUntergruppen";
        
        /// <summary>
        /// Defines the key field of the <i>Lieferant</i> database table column.
        /// </summary>
        public const string LieferantFieldID = "Lieferant";
        
        /// <summary>
        /// Defines the key field of the <i>TempSelectKey</i> database table column.
        /// </summary>
        public const string TempSelectKeyFieldID = "TempSelectKey";
        
        /// <summary>
        /// Defines the key field of the <i>Timestamp</i> database table column.
        /// </summary>
        public const string TimestampFieldID = "Timestamp";
        #region Construction
        
        /// <summary>
        /// Create a new instance.
        /// </summary>
        public ArtikelgruppenItem () : base ()
        {}
        
        /// <summary>
        /// Create a new instance and fill it with the specified values.
        /// </summary>
        public ArtikelgruppenItem ( short mandant, string hauptartikelgruppe, string artikelgruppe, string vaterArtikelgruppe ) : base ()
        {
            // All four values, including the parent group, form the key, so the same group under
            // another parent is a different row.
            this.Mandant = mandant;
			this.Hauptartikelgruppe = hauptartikelgruppe;
			this.Artikelgruppe = artikelgruppe;
			this.VaterArtikelgruppe = vaterArtikelgruppe;
        }
        
        /// <summary>
        /// Create a new instance based on another instance.
        /// </summary>
		public ArtikelgruppenItem ( ArtikelgruppenItem source ) : base ()
        {
            // Copies the field values of the source into this new instance.
            this.Clone(source);
        }
		#endregion
		#region Properties
		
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
		
        public string Hauptartikelgruppe
        {
			get
			{
                return this.GetString(HauptartikelgruppeFieldID);
			}
			set
			{
				this[HauptartikelgruppeFieldID] = value;
			}
		}
		
        public string Artikelgruppe
        {
			get
			{
                return this.GetString(ArtikelgruppeFieldID);
			}
			set
			{
				this[ArtikelgruppeFieldID] = value;
			}
		}
		
        public string VaterArtikelgruppe
        {
			get
			{
                return this.GetString(VaterArtikelgruppeFieldID);
			}
			set
			{
				this[VaterArtikelgruppeFieldID] = value;
			}
		}
		
        public string Bezeichnung
        {
			get
			{
                return this.GetNullableString(BezeichnungFieldID);
			}
			set
			{
				this[BezeichnungFieldID] = value;
			}
		}
		
        /// <summary>
        /// Represents the <i>not-nullable value</i> of the <see cref="BezeichnungFieldID"/> field.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string BezeichnungValue
        {
			get
			{
				return this.GetString(BezeichnungFieldID);
			}
		}
		
        public System.Nullable<short> Gruppenebene
        {
			get
			{
                return this.GetNullableInt16(GruppenebeneFieldID);
			}
			set
			{
				this[GruppenebeneFieldID] = value;
			}
		}
		
        /// <summary>
        /// Represents the <i>not-nullable value</i> of the <see cref="GruppenebeneFieldID"/> field.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public short GruppenebeneValue
        {
			get
			{
				return this.GetInt16(GruppenebeneFieldID);
			}
		}
		
        public bool HatUntergruppen
        {
			get
			{
                // Any non-zero stored value reads as true, so both -1 and 1 count as having
                // subgroups.
                return Convert.ToBoolean(this.GetInt16(HatUntergruppenFieldID));
			}
			set
			{
                if (value == true)
				{
					// True is stored as -1, not 1; keep this when writing the column so other
					// readers of it see the same value.
					this[HatUntergruppenFieldID] = (short)-1;
				}
				else
				{
					this[HatUntergruppenFieldID] = (short)0;
				}
			}
		}
		
        public string Lieferant
        {
			get
			{
                return this.GetNullableString(LieferantFieldID);
			}
			set
			{
				this[LieferantFieldID] = value;
			}
		}
		
        /// <summary>
        /// Represents the <i>not-nullable value</i> of the <see cref="LieferantFieldID"/> field.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string LieferantValue
        {
			get
			{
				return this.GetString(LieferantFieldID);
			}
		}
		
        /// <summary>
        /// Read as a non-nullable int, so a row with no value in this column cannot be read safely
        /// here.
        /// </summary>
        public int TempSelectKey
        {
			get
			{
                return this.GetInt32(TempSelectKeyFieldID);
			}
			set
			{
				this[TempSelectKeyFieldID] = value;
			}
		}
		
        [HiddenForDataBinding()]
        [Browsable(false)]
        public byte [] Timestamp
        {
			get
			{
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
				return typeof(ArtikelgruppenItem);
			}
		} 
		#endregion EntityItem implementation

        #region Static members
		public static ArtikelgruppenItem Create(IEntityAdapter adapter,  short mandant, string hauptartikelgruppe, string artikelgruppe, string vaterArtikelgruppe )
		{
			// Builds the group in memory only; it is not stored until the adapter saves it.
			return new ArtikelgruppenItem(mandant, hauptartikelgruppe, artikelgruppe, vaterArtikelgruppe) {Adapter = adapter};
		}

		public static ArtikelgruppenItem Fetch(IEntityAdapter adapter, short mandant, string hauptartikelgruppe, string artikelgruppe, string vaterArtikelgruppe )
		{
			return Fetch( adapter, mandant, hauptartikelgruppe, artikelgruppe, vaterArtikelgruppe, false );
		}

		public static ArtikelgruppenItem Fetch(IEntityAdapter adapter,  short mandant, string hauptartikelgruppe, string artikelgruppe, string vaterArtikelgruppe, bool uncommittedSnapshot )
		{
			QueryParameterList parameters = new QueryParameterList();
			// True reads without waiting for open transactions, so the result may include
			// uncommitted changes.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(HauptartikelgruppeFieldID, hauptartikelgruppe);
			parameters.AddClauseParameter(ArtikelgruppeFieldID, artikelgruppe);
			parameters.AddClauseParameter(VaterArtikelgruppeFieldID, vaterArtikelgruppe);
			
			return Fetch(adapter,parameters);
		}

		public static ArtikelgruppenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<ArtikelgruppenItem>(parameters);
		}

		public static bool Delete(IEntityAdapter adapter, short mandant, string hauptartikelgruppe, string artikelgruppe, string vaterArtikelgruppe )
		{
			// Only the four key fields are set, so the delete matches on the key, parent group
			// included.
			ArtikelgruppenItem item = new ArtikelgruppenItem(mandant, hauptartikelgruppe, artikelgruppe, vaterArtikelgruppe);
			// Failure is reported as false, not as an exception.
			return adapter.TryDelete(item).IsSucceeded;
		}

        #endregion // Static members

		#region Private members

		/// <summary>
		/// Empty, so deleting or changing a group does not update its subgroups here.
		/// </summary>
		protected override void UpdateConstrainedData( IEntityItem childEntity )
		{}
        #endregion // private members

    } // class ArtikelgruppenItem
} // namespace Renlarex.OfficeLine.Data.Entities.Main
