using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Archived tiered discount, keyed by AenderungsNr, BelID, RabattID and Mandant. Here the
	/// second key is BelID, not a line ID.
	/// </summary>
	[Serializable]
    public class ArchivEKStaffelrabatteItem : EntityItem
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
	    /// Discount type ID
	    /// </summary>
	    /// <value><see cref="int" />, Mandatory</value> 
	    public const string RabattIDFieldID = "RabattID";

        /// <summary>
	    /// Client
	    /// </summary>
	    /// <value><see cref="short" />, Mandatory</value> 
	    public const string MandantFieldID = "Mandant";

        /// <summary>
	    /// Rebate amount
	    /// </summary>
	    /// <value><see cref="decimal" />, Optional</value> 
	    public const string RabattwertFieldID = "Rabattwert";

        /// <summary>
	    /// Discount Percent
	    /// </summary>
	    /// <value><see cref="decimal" />, Optional</value> 
	    public const string RabattProzentFieldID = "RabattProzent";

        /// <summary>
	    /// Range
	    /// </summary>
	    /// <value><see cref="decimal" />, Optional</value> 
	    public const string AbWertFieldID = "AbWert";

        /// <summary>
	    /// Sequence
	    /// </summary>
	    /// <value><see cref="short" />, Optional</value> 
	    public const string SortierungFieldID = "Sortierung";

        /// <summary>
	    /// Discount Basis
	    /// </summary>
	    /// <value><see cref="decimal" />, Optional</value> 
	    public const string RabattbasisFieldID = "Rabattbasis";

        /// <summary>
	    /// Time stamp
	    /// </summary>
	    /// <value><see cref="byte[]" />, Optional</value> 
	    public const string TimestampFieldID = "Timestamp";
        #endregion
        #region constructors
        public ArchivEKStaffelrabatteItem()
		{
            // do nothing
		}
		
		/// <summary>
		/// Sets only the key. Discount value, percent, threshold, order and basis stay unset.
		/// </summary>
		public ArchivEKStaffelrabatteItem(int aenderungsNr, int belID, int rabattID, short mandant)
		{
			AenderungsNr = aenderungsNr;
			BelID = belID;
			RabattID = rabattID;
			Mandant = mandant;
			
		}
		
		public ArchivEKStaffelrabatteItem(ArchivEKStaffelrabatteItem source)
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
        /// Gets or Sets Discount type ID
        /// </summary>
        /// <value>Mandatory <see cref="int" /></value> 
        public int RabattID
        {
            get { return GetInt32(RabattIDFieldID); }
            set { this[RabattIDFieldID] = value; }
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
        /// Gets or Sets Rebate amount
        /// </summary>
        /// <value>Optional <see cref="decimal" /></value> 
        public decimal? Rabattwert
        {
            get { return GetNullableDecimal(RabattwertFieldID); }
            set { this[RabattwertFieldID] = value; }
        }
        /// <summary>
        /// This property returns the value of the property <see cref="Rabattwert" />
		/// or decimal.MinValue, if the property was null.
        /// </summary>
        /// <value>Optional <see cref="decimal" /></value> 
        [HiddenForDataBinding, Browsable(false)]
        public decimal RabattwertValue
        {
            // Returns decimal.MinValue when Rabattwert is null.
            get { return GetDecimal(RabattwertFieldID); }
        }
        /// <summary>
        /// Gets or Sets Discount Percent
        /// </summary>
        /// <value>Optional <see cref="decimal" /></value> 
        public decimal? RabattProzent
        {
            get { return GetNullableDecimal(RabattProzentFieldID); }
            set { this[RabattProzentFieldID] = value; }
        }
        /// <summary>
        /// This property returns the value of the property <see cref="RabattProzent" />
		/// or decimal.MinValue, if the property was null.
        /// </summary>
        /// <value>Optional <see cref="decimal" /></value> 
        [HiddenForDataBinding, Browsable(false)]
        public decimal RabattProzentValue
        {
            // Returns decimal.MinValue when RabattProzent is null.
            get { return GetDecimal(RabattProzentFieldID); }
        }
        /// <summary>
        /// Gets or Sets Range
        /// </summary>
        /// <value>Optional <see cref="decimal" /></value> 
        public decimal? AbWert
        {
            get { return GetNullableDecimal(AbWertFieldID); }
            set { this[AbWertFieldID] = value; }
        }
        /// <summary>
        /// This property returns the value of the property <see cref="AbWert" />
		/// or decimal.MinValue, if the property was null.
        /// </summary>
        /// <value>Optional <see cref="decimal" /></value> 
        [HiddenForDataBinding, Browsable(false)]
        public decimal AbWertValue
        {
            // A null AbWert yields decimal.MinValue. A threshold test such as "amount >=
            // AbWertValue" then holds for every amount.
            get { return GetDecimal(AbWertFieldID); }
        }
        /// <summary>
        /// Gets or Sets Sequence
        /// </summary>
        /// <value>Optional <see cref="short" /></value> 
        public short? Sortierung
        {
            get { return GetNullableInt16(SortierungFieldID); }
            set { this[SortierungFieldID] = value; }
        }
        /// <summary>
        /// This property returns the value of the property <see cref="Sortierung" />
		/// or short.MinValue, if the property was null.
        /// </summary>
        /// <value>Optional <see cref="short" /></value> 
        [HiddenForDataBinding, Browsable(false)]
        public short SortierungValue
        {
            // A null Sortierung yields short.MinValue, which sorts before every real value.
            get { return GetInt16(SortierungFieldID); }
        }
        /// <summary>
        /// Gets or Sets Discount Basis
        /// </summary>
        /// <value>Optional <see cref="decimal" /></value> 
        public decimal? Rabattbasis
        {
            get { return GetNullableDecimal(RabattbasisFieldID); }
            set { this[RabattbasisFieldID] = value; }
        }
        /// <summary>
        /// This property returns the value of the property <see cref="Rabattbasis" />
		/// or decimal.MinValue, if the property was null.
        /// </summary>
        /// <value>Optional <see cref="decimal" /></value> 
        [HiddenForDataBinding, Browsable(false)]
        public decimal RabattbasisValue
        {
            // Returns decimal.MinValue when Rabattbasis is null.
            get { return GetDecimal(RabattbasisFieldID); }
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
            get { return typeof(ArchivEKStaffelrabatteItem); }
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
		/// Returns a new unsaved entity bound to adapter.
		/// </summary>
		public static ArchivEKStaffelrabatteItem Create(IEntityAdapter adapter, 
		                                                             int aenderungsNr, 
		                                                             int belID, 
		                                                             int rabattID, 
		                                                             short mandant)
		{
			return new ArchivEKStaffelrabatteItem(aenderungsNr, belID, rabattID, mandant) { Adapter = adapter };  
		}
			
		public static ArchivEKStaffelrabatteItem Fetch(IEntityAdapter adapter, 
		                                                            int aenderungsNr, 
		                                                            int belID, 
		                                                            int rabattID, 
		                                                            short mandant)
		{
			return Fetch(adapter, 
				aenderungsNr, 
				belID, 
				rabattID, 
				mandant, 
				false);
		}
		
		/// <summary>
		/// All four key fields go into the clause. With uncommittedSnapshot set to true the read
		/// can see uncommitted rows.
		/// </summary>
		public static ArchivEKStaffelrabatteItem Fetch(IEntityAdapter adapter, 
		                                                            int aenderungsNr, 
		                                                            int belID, 
		                                                            int rabattID, 
		                                                            short mandant, 
		                                                            bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(AenderungsNrFieldID, aenderungsNr);
			parameters.AddClauseParameter(BelIDFieldID, belID);
			parameters.AddClauseParameter(RabattIDFieldID, rabattID);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			
			return Fetch(adapter, parameters);
		}

		public static ArchivEKStaffelrabatteItem Fetch(IEntityAdapter adapter, 
		                                                           QueryParameterList parameters)
		{
		
			return adapter.Fetch<ArchivEKStaffelrabatteItem>(parameters);
		}
		
		/// <summary>
		/// Deletes by key through a detached item and reports failure only as false.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, 
		                          int aenderungsNr, 
		                          int belID, 
		                          int rabattID, 
		                          short mandant)
		{
			var item = new ArchivEKStaffelrabatteItem(aenderungsNr, belID, rabattID, mandant);
			return adapter.TryDelete(item).IsSucceeded;
		}
		
		#endregion

        /// <summary>
        /// No child data, so the override does nothing.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
	}
}
