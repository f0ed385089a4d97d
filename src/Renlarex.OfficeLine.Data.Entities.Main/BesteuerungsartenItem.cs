/*
 * Maps one Besteuerungsarten record onto an EntityItem whose properties read through typed base
 * getters and write through the base indexer under the FieldID constants. The single column Nummer
 * is the key taken by the constructor, Create, the keyed Fetch and Delete. Dreiecksgeschaeft and
 * ReverseCharge are stored as short flags but exposed as bool, and UmkehrUmsatzsteuerschuldGrenze
 * is a non-nullable decimal. The static methods pass the key to an IEntityAdapter, which performs
 * the loading and deletion.
 */
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using System;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Encapsulates access to Besteuerungsarten entity records
    /// </summary>
    [Serializable()]
    public class BesteuerungsartenItem : EntityItem
    {
        #region Class constants

        /// <summary>
        /// Each string names both the stored field and the clause parameter used by Fetch, though
        /// only NummerFieldID goes into a query here.
        /// </summary>
        public const string NummerFieldID                         = "Nummer";
        public const string KurzbezeichnungFieldID                = "Kurzbezeichnung";
        public const string BezeichnungFieldID                    = "Bezeichnung";
        public const string ZusatztextFieldID                     = "Zusatztext";
        public const string UmkehrUmsatzsteuerschuldGrenzeFieldID = "UmkehrUmsatzsteuerschuldGrenze";
        public const string DreiecksgeschaeftFieldID              = "Dreiecksgeschaeft";
        public const string ReverseChargeFieldID                  = "ReverseCharge";
        public const string TimestampFieldID                      = "Timestamp";

        #endregion

        #region Constructors/destructors

        /// <summary>
        /// Default initialization constructor
        /// </summary>
        public BesteuerungsartenItem() : base() {}

        /// <summary>
        /// Initialization constructor
        /// </summary>
        public BesteuerungsartenItem(short nummer)
        {
            // Sets only Nummer; every other column is left as the base class has it until it is
            // assigned or loaded.
            this.Nummer = nummer;
        }

        /// <summary>
        /// Copy constructor
        /// </summary>
        public BesteuerungsartenItem(BesteuerungsartenItem source) : base()
        {
            base.Clone(source);
        }

        #endregion

        #region Public properties

        public short Nummer
        {
            get { return this.GetInt16(NummerFieldID); }
            set { this[NummerFieldID] = value; }
        }

        /// <summary>
        /// Read with the non-nullable GetString, unlike Bezeichnung and Zusatztext, which each have
        /// a nullable reading and a separate ...Value reading.
        /// </summary>
        public string Kurzbezeichnung
        {
            get { return this.GetString(KurzbezeichnungFieldID); }
            set { this[KurzbezeichnungFieldID] = value; }
        }



        public string Bezeichnung
        {
            get { return this.GetNullableString(BezeichnungFieldID); }
            set { this[BezeichnungFieldID] = value; }
        }

        /// <summary>
        /// Returns string.Empty when Bezeichnung property yields null reference
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string BezeichnungValue
        {
            get { return this.GetString(BezeichnungFieldID); }
        }

        public string Zusatztext
        {
            get { return this.GetNullableString(ZusatztextFieldID); }
            set { this[ZusatztextFieldID] = value; }
        }

        /// <summary>
        /// Returns string.Empty when Zusatztext property yields null reference
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string ZusatztextValue
        {
            get { return this.GetString(ZusatztextFieldID); }
        }

        /// <summary>
        /// Non-nullable decimal read with GetDecimal, with no nullable twin, so callers always see
        /// a plain decimal.
        /// </summary>
        public decimal UmkehrUmsatzsteuerschuldGrenze
        {
            get { return this.GetDecimal(UmkehrUmsatzsteuerschuldGrenzeFieldID); }
            set { this[UmkehrUmsatzsteuerschuldGrenzeFieldID] = value; }
        }

        /// <summary>
        /// Short flag: Convert.ToBoolean makes any nonzero stored value, such as 1, read true.
        /// Setting true writes -1 and false writes 0, so a value read as 1 is stored as -1 once it
        /// is set to true.
        /// </summary>
        public bool Dreiecksgeschaeft
        {
            get { return Convert.ToBoolean(this.GetInt16(DreiecksgeschaeftFieldID)); }
            set
            {
                if (value)
                    this[DreiecksgeschaeftFieldID] = (short)-1;
                else
                    this[DreiecksgeschaeftFieldID] = (short)0;
            }
        }

        /// <summary>
        /// Same flag scheme as Dreiecksgeschaeft: any nonzero value reads true, and the setter
        /// stores -1 or 0.
        /// </summary>
        public bool ReverseCharge
        {
            get { return Convert.ToBoolean(this.GetInt16(ReverseChargeFieldID)); }
            set
            {
                if (value)
                    this[ReverseChargeFieldID] = (short)-1;
                else
                    this[ReverseChargeFieldID] = (short)0;
            }
        }

        /// <summary>
        /// Hidden from property grids by Browsable(false) and marked HiddenForDataBinding, like the
        /// ...Value twins.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public byte[] Timestamp
        {
            get { return this.GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }
        
        /// <summary>
        /// Retrieves the entity type record to which this item record corresponds
        /// </summary>
        public override System.Type EntityType
        {
            get { return typeof(BesteuerungsartenItem); }
        }

        #endregion

        #region Static methods

        public static BesteuerungsartenItem Create(IEntityAdapter adapter,
            short nummer)
        {
            // Creates the item in memory and attaches the adapter through the object initializer;
            // nothing is sent to the adapter.
            return new BesteuerungsartenItem(nummer) {Adapter = adapter};
        }

        public static BesteuerungsartenItem Fetch(IEntityAdapter adapter,
            short nummer)
        {
            return BesteuerungsartenItem.Fetch(adapter, nummer, false);
        }

        public static BesteuerungsartenItem Fetch(IEntityAdapter adapter,
            short nummer,
            bool uncommittedSnapshot)
        {
            // Nummer is the only clause parameter, and the snapshot flag travels on the same list.
            QueryParameterList lookupParms = new QueryParameterList();
            lookupParms.UncommittedSnapshot = uncommittedSnapshot; 
            lookupParms.AddClauseParameter(BesteuerungsartenItem.NummerFieldID, nummer);
            return BesteuerungsartenItem.Fetch(adapter, lookupParms);
        }
        
        public static BesteuerungsartenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The only overload that calls the adapter.
            return adapter.Fetch<BesteuerungsartenItem>(parameters);
        }

        public static bool Delete(IEntityAdapter adapter,
            short nummer)
        {
            // TryDelete gets an item that carries only the key, and the method returns just the
            // IsSucceeded flag of the result.
            BesteuerungsartenItem deleteItem = new BesteuerungsartenItem(nummer);
            return adapter.TryDelete(deleteItem).IsSucceeded;
        }

        #endregion

        /// <summary>
        /// Does nothing with the child entity.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }

    }
}
