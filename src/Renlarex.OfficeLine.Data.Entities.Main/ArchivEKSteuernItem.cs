using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Archived tax row, keyed by AenderungsNr, BelID, Mandant and Steuercode, so there is one row
	/// for each tax code.
	/// </summary>
	[Serializable]
    public class ArchivEKSteuernItem : EntityItem
	{
        #region FieldID Constants
        /// <summary>
	    /// Changenumber
	    /// </summary>
	    /// <value><see cref="int" />, Mandatory</value> 
	    public const string AenderungsNrFieldID = "AenderungsNr";

        /// <summary>
	    /// Position ID
	    /// </summary>
	    /// <value><see cref="int" />, Mandatory</value> 
	    public const string BelIDFieldID = "BelID";

        /// <summary>
	    /// Client
	    /// </summary>
	    /// <value><see cref="short" />, Mandatory</value> 
	    public const string MandantFieldID = "Mandant";

        /// <summary>
	    /// Tax Code
	    /// </summary>
	    /// <value><see cref="short" />, Mandatory</value> 
	    public const string SteuercodeFieldID = "Steuercode";

        /// <summary>
	    /// Tax/VAT Basis
	    /// </summary>
	    /// <value><see cref="decimal" />, Optional</value> 
	    public const string SteuerbasisFieldID = "Steuerbasis";

        /// <summary>
	    /// Taxable amount
	    /// </summary>
	    /// <value><see cref="decimal" />, Optional</value> 
	    public const string SteuerbetragFieldID = "Steuerbetrag";

        /// <summary>
	    /// Time stamp
	    /// </summary>
	    /// <value><see cref="byte[]" />, Optional</value> 
	    public const string TimestampFieldID = "Timestamp";
        #endregion
        #region constructors
        public ArchivEKSteuernItem()
		{
            // do nothing
		}
		
		/// <summary>
		/// The parameter order puts mandant before steuercode, unlike the other entities. Mixing up
		/// the two shorts compiles without any warning.
		/// </summary>
		public ArchivEKSteuernItem(int aenderungsNr, int belID, short mandant, short steuercode)
		{
			AenderungsNr = aenderungsNr;
			BelID = belID;
			Mandant = mandant;
			Steuercode = steuercode;
			
		}
		
		public ArchivEKSteuernItem(ArchivEKSteuernItem source)
		{
		    Clone(source);
		}
		
		#endregion

        #region properties

        /// <summary>
        /// Gets or Sets Changenumber
        /// </summary>
        /// <value>Mandatory <see cref="int" /></value> 
        public int AenderungsNr
        {
            get { return GetInt32(AenderungsNrFieldID); }
            set { this[AenderungsNrFieldID] = value; }
        }
        /// <summary>
        /// Gets or Sets Position ID
        /// </summary>
        /// <value>Mandatory <see cref="int" /></value> 
        public int BelID
        {
            get { return GetInt32(BelIDFieldID); }
            set { this[BelIDFieldID] = value; }
        }
        /// <summary>
        /// Gets or Sets Client
        /// </summary>
        /// <value>Mandatory <see cref="short" /></value> 
        public short Mandant
        {
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }
        /// <summary>
        /// Gets or Sets Tax Code
        /// </summary>
        /// <value>Mandatory <see cref="short" /></value> 
        public short Steuercode
        {
            get { return GetInt16(SteuercodeFieldID); }
            set { this[SteuercodeFieldID] = value; }
        }
        /// <summary>
        /// Gets or Sets Tax/VAT Basis
        /// </summary>
        /// <value>Optional <see cref="decimal" /></value> 
        public decimal? Steuerbasis
        {
            get { return GetNullableDecimal(SteuerbasisFieldID); }
            set { this[SteuerbasisFieldID] = value; }
        }
        /// <summary>
        /// This property returns the value of the property <see cref="Steuerbasis" />
		/// or decimal.MinValue, if the property was null.
        /// </summary>
        /// <value>Optional <see cref="decimal" /></value> 
        [HiddenForDataBinding, Browsable(false)]
        public decimal SteuerbasisValue
        {
            // Returns decimal.MinValue when Steuerbasis is null.
            get { return GetDecimal(SteuerbasisFieldID); }
        }
        /// <summary>
        /// Gets or Sets Taxable amount
        /// </summary>
        /// <value>Optional <see cref="decimal" /></value> 
        public decimal? Steuerbetrag
        {
            get { return GetNullableDecimal(SteuerbetragFieldID); }
            set { this[SteuerbetragFieldID] = value; }
        }
        /// <summary>
        /// This property returns the value of the property <see cref="Steuerbetrag" />
		/// or decimal.MinValue, if the property was null.
        /// </summary>
        /// <value>Optional <see cref="decimal" /></value> 
        [HiddenForDataBinding, Browsable(false)]
        public decimal SteuerbetragValue
        {
            // Returns decimal.MinValue when Steuerbetrag is null. Adding these values up unchecked
            // distorts the total.
            get { return GetDecimal(SteuerbetragFieldID); }
        }
        /// <summary>
        /// Gets or Sets Time stamp
        /// </summary>
        /// <value>Optional <see cref="byte[]" /></value> 
        [HiddenForDataBinding, Browsable(false)]
        public byte[] Timestamp
        {
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }

         #endregion
        #region public members
        public override Type EntityType
        {
            get { return typeof(ArchivEKSteuernItem); }
        }

        #endregion
        #region internal members

        #endregion
        #region protected members
        #endregion
        #region private members
        #endregion

        #region factory methods
		/// <summary>
		/// Returns a new unsaved entity bound to adapter with only the key set.
		/// </summary>
		public static ArchivEKSteuernItem Create(IEntityAdapter adapter, 
		                                                      int aenderungsNr, 
		                                                      int belID, 
		                                                      short mandant, 
		                                                      short steuercode)
		{
			return new ArchivEKSteuernItem(aenderungsNr, belID, mandant, steuercode) { Adapter = adapter };  
		}
			
		public static ArchivEKSteuernItem Fetch(IEntityAdapter adapter, 
		                                                     int aenderungsNr, 
		                                                     int belID, 
		                                                     short mandant, 
		                                                     short steuercode)
		{
			return Fetch(adapter, 
				aenderungsNr, 
				belID, 
				mandant, 
				steuercode, 
				false);
		}
		
		/// <summary>
		/// The clause holds the full four-part key. With uncommittedSnapshot set to true
		/// uncommitted data is included.
		/// </summary>
		public static ArchivEKSteuernItem Fetch(IEntityAdapter adapter, 
		                                                     int aenderungsNr, 
		                                                     int belID, 
		                                                     short mandant, 
		                                                     short steuercode, 
		                                                     bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(AenderungsNrFieldID, aenderungsNr);
			parameters.AddClauseParameter(BelIDFieldID, belID);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(SteuercodeFieldID, steuercode);
			
			return Fetch(adapter, parameters);
		}

		public static ArchivEKSteuernItem Fetch(IEntityAdapter adapter, 
		                                                    QueryParameterList parameters)
		{
		
			return adapter.Fetch<ArchivEKSteuernItem>(parameters);
		}
		
		/// <summary>
		/// Deletes by key through a detached item and reports failure only as false.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, 
		                          int aenderungsNr, 
		                          int belID, 
		                          short mandant, 
		                          short steuercode)
		{
			var item = new ArchivEKSteuernItem(aenderungsNr, belID, mandant, steuercode);
			return adapter.TryDelete(item).IsSucceeded;
		}
		
		#endregion

        /// <summary>
        /// No dependent data, so the override does nothing.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
	}
}
