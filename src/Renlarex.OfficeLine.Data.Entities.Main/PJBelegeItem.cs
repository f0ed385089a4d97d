/*
 * Defines two entity item types, each a typed view over fields held by the EntityItem base and
 * addressed by string keys. Every property reads through a typed getter such as GetInt32 or
 * GetNullableDecimal and writes through the base indexer. The field-ID constants are therefore the
 * one link between properties, constructors and queries. PJBelegeItem is identified by three key
 * values and PJBelegePositionenChargenItem by seven. In both, the static Create, Fetch and Delete
 * methods route work through an IEntityAdapter, and the Fetch overloads funnel into one that
 * passes a QueryParameterList to adapter.Fetch<T>.
 */
#region Using

using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Configuration;
using Renlarex.Core.ComponentModel;

#endregion

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    #region PJBelegeItem class

    /// <summary>
    /// Represents a single PJBelege entity data item.
    /// </summary>
    [Serializable]
    public partial class PJBelegeItem : EntityItem
    {
        #region Field definition constants
        /// <summary>
        /// These strings are used both as indexer keys in the property accessors and as clause
        /// parameter names in Fetch, so changing one string changes both the field a property reads
        /// and the field a query filters on.
        /// </summary>
        public const string BelIDFieldID = "BelID";
        public const string ErfassungstypFieldID = "Erfassungstyp";
        public const string MandantFieldID = "Mandant";
        public const string ZwischensummeFieldID = "Zwischensumme";
        public const string NettobetragFieldID = "Nettobetrag";
        public const string NettobetragEWFieldID = "NettobetragEW";
        public const string SteuerbetragFieldID = "Steuerbetrag";
        public const string BruttobetragFieldID = "Bruttobetrag";
        public const string BruttobetragEWFieldID = "BruttobetragEW";
        public const string GewichtFieldID = "Gewicht";
        public const string BruttoOhneAZFieldID = "BruttoOhneAZ";
        public const string VorIDFieldID = "VorID";
        public const string TimestampFieldID = "Timestamp";
        #endregion
        
        #region Constructors
        /// <summary>
        /// Leaves every field unset, for callers that fill fields through the properties
        /// afterwards.
        /// </summary>
        public PJBelegeItem() 
        {
        }
        
        /// <summary>
        /// Sets only the three key fields; the decimal amounts, VorID and Timestamp stay unset.
        /// Create and Delete both build their items through this constructor.
        /// </summary>
        public PJBelegeItem(
            int belID, 
            int erfassungstyp, 
            short mandant)
        {
            this.BelID = belID;
            this.Erfassungstyp = erfassungstyp;
            this.Mandant = mandant;
        }
        
        public PJBelegeItem(PJBelegeItem source)
        {
            // Takes its values from source through the base Clone method instead of setting each
            // property here.
            this.Clone(source);
        }
        #endregion

        #region Public Properties
        public Int32 BelID
        {
            get { return GetInt32(BelIDFieldID); }
            set { this[BelIDFieldID] = value; }
        }
        
        public Int32 Erfassungstyp
        {
            get { return GetInt32(ErfassungstypFieldID); }
            set { this[ErfassungstypFieldID] = value; }
        }
        
        public Int16 Mandant
        {
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        /// <summary>
        /// Nullable view of the field, and setting null passes null to the indexer. The matching
        /// Value property below reads the same field as a plain Decimal.
        /// </summary>
        public Decimal? Zwischensumme
        {
            get { return GetNullableDecimal(ZwischensummeFieldID); }
            set { this[ZwischensummeFieldID] = value; }
        }

        /// <summary>
        /// Plain Decimal counterpart of Zwischensumme, read through GetDecimal and get-only.
        /// Browsable(false) keeps it out of property grids and designers. The same nullable/Value
        /// pairing repeats for each decimal field that follows.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public Decimal ZwischensummeValue
        {
            get { return GetDecimal(ZwischensummeFieldID); }
        }

        public Decimal? Nettobetrag
        {
            get { return GetNullableDecimal(NettobetragFieldID); }
            set { this[NettobetragFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public Decimal NettobetragValue
        {
            get { return GetDecimal(NettobetragFieldID); }
        }

        public Decimal? NettobetragEW
        {
            get { return GetNullableDecimal(NettobetragEWFieldID); }
            set { this[NettobetragEWFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public Decimal NettobetragEWValue
        {
            get { return GetDecimal(NettobetragEWFieldID); }
        }

        public Decimal? Steuerbetrag
        {
            get { return GetNullableDecimal(SteuerbetragFieldID); }
            set { this[SteuerbetragFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public Decimal SteuerbetragValue
        {
            get { return GetDecimal(SteuerbetragFieldID); }
        }

        public Decimal? Bruttobetrag
        {
            get { return GetNullableDecimal(BruttobetragFieldID); }
            set { this[BruttobetragFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public Decimal BruttobetragValue
        {
            get { return GetDecimal(BruttobetragFieldID); }
        }

        public Decimal? BruttobetragEW
        {
            get { return GetNullableDecimal(BruttobetragEWFieldID); }
            set { this[BruttobetragEWFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public Decimal BruttobetragEWValue
        {
            get { return GetDecimal(BruttobetragEWFieldID); }
        }

        public Decimal? Gewicht
        {
            get { return GetNullableDecimal(GewichtFieldID); }
            set { this[GewichtFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public Decimal GewichtValue
        {
            get { return GetDecimal(GewichtFieldID); }
        }

        public Decimal? BruttoOhneAZ
        {
            get { return GetNullableDecimal(BruttoOhneAZFieldID); }
            set { this[BruttoOhneAZFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public Decimal BruttoOhneAZValue
        {
            get { return GetDecimal(BruttoOhneAZFieldID); }
        }

        /// <summary>
        /// Unlike the amounts, VorID is read as a plain Int32 and has no nullable form or Value
        /// counterpart.
        /// </summary>
        public Int32 VorID
        {
            get { return GetInt32(VorIDFieldID); }
            set { this[VorIDFieldID] = value; }
        }

        /// <summary>
        /// Byte array field kept out of binding and designers. Neither the key constructor nor
        /// Delete sets it, so items built from key values alone carry no Timestamp.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public Byte[] Timestamp
        {
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }
        #endregion

        #region Public Methods
        /// <summary>
        /// Returns the concrete item type for code that works through the EntityItem base.
        /// </summary>
        public override Type EntityType
        {
            get { return typeof(PJBelegeItem); }
        }
        
        /// <summary>
        /// Builds a new in-memory item that holds only the key values and attaches adapter to it
        /// for later operations. The method itself makes no adapter call, so nothing is read or
        /// written here.
        /// </summary>
        public static PJBelegeItem Create(
            IEntityAdapter adapter, 
            int belID, 
            int erfassungstyp, 
            short mandant)
        {
            PJBelegeItem entity = new PJBelegeItem(
                belID, 
                erfassungstyp, 
                mandant);

            entity.Adapter = adapter;
            return entity;
        }

        /// <summary>
        /// Fixes uncommittedSnapshot to false and defers to the overload below.
        /// </summary>
        public static PJBelegeItem Fetch(
            IEntityAdapter adapter, 
            int belID, 
            int erfassungstyp, 
            short mandant)
        {
            return Fetch(adapter, belID, erfassungstyp, mandant, false);
        }

        /// <summary>
        /// Adds one clause parameter per key value, named by the field-ID constants, and sets
        /// UncommittedSnapshot from the flag before delegating. For example, (adapter, 10, 2, 1,
        /// true) yields BelID=10, Erfassungstyp=2 and Mandant=1 with UncommittedSnapshot true.
        /// </summary>
        public static PJBelegeItem Fetch(
            IEntityAdapter adapter, 
            int belID, 
            int erfassungstyp, 
            short mandant, 
            bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;

            parameters.AddClauseParameter(BelIDFieldID, belID);
            parameters.AddClauseParameter(ErfassungstypFieldID, erfassungstyp);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            
            return PJBelegeItem.Fetch(adapter, parameters);
        }

        /// <summary>
        /// Final step of every Fetch overload: the adapter runs the query and produces the
        /// PJBelegeItem. What comes back when nothing matches depends on the adapter.
        /// </summary>
        public static PJBelegeItem Fetch(
            IEntityAdapter adapter, 
            QueryParameterList parameters)
        {
            return adapter.Fetch<PJBelegeItem>(parameters);
        }

        /// <summary>
        /// Deletes by key without fetching first. A throwaway item carries only the three key
        /// values into TryDelete, and only the result's IsSucceeded flag reaches the caller.
        /// </summary>
        public static Boolean Delete(
            IEntityAdapter adapter, 
            int belID, 
            int erfassungstyp, 
            short mandant)
        {
            PJBelegeItem entity = new PJBelegeItem(belID, erfassungstyp, mandant);
            var deleteResult = adapter.TryDelete(entity);
            return deleteResult.IsSucceeded;
        }
        #endregion

        /// <summary>
        /// Empty override, so a child entity handed in here changes nothing on this item.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
    }
    #endregion
    #region PJBelegePositionenChargenItem class

    /// <summary>
    /// Represents a single PJBelegePositionenChargen entity data item.
    /// </summary>
    [Serializable]
    public partial class PJBelegePositionenChargenItem : EntityItem
    {
        #region Field definition constants
        /// <summary>
        /// Seven of these strings form the key, every one except Menge and Timestamp, and serve as
        /// both indexer keys and Fetch clause parameter names. The set class repeats the names as
        /// string literals, so a rename must be made in both places.
        /// </summary>
        public const string BelPosIDFieldID = "BelPosID";
        public const string BelPosStIDFieldID = "BelPosStID";
        public const string PlatzIDFieldID = "PlatzID";
        public const string ChargeFieldID = "Charge";
        public const string ErfassungstypFieldID = "Erfassungstyp";
        public const string MandantFieldID = "Mandant";
        public const string BestandsIDFieldID = "BestandsID";
        public const string MengeFieldID = "Menge";
        public const string TimestampFieldID = "Timestamp";
        #endregion
        
        #region Constructors
        public PJBelegePositionenChargenItem() 
        {
        }
        
        /// <summary>
        /// Sets all seven key fields, including the string Charge; Menge and Timestamp stay unset.
        /// </summary>
        public PJBelegePositionenChargenItem(
            int belPosID, 
            int belPosStID, 
            int platzID, 
            string charge, 
            int erfassungstyp, 
            short mandant, 
            int bestandsID)
        {
            this.BelPosID = belPosID;
            this.BelPosStID = belPosStID;
            this.PlatzID = platzID;
            this.Charge = charge;
            this.Erfassungstyp = erfassungstyp;
            this.Mandant = mandant;
            this.BestandsID = bestandsID;
        }
        
        public PJBelegePositionenChargenItem(PJBelegePositionenChargenItem source)
        {
            this.Clone(source);
        }
        #endregion

        #region Public Properties
        public Int32 BelPosID
        {
            get { return GetInt32(BelPosIDFieldID); }
            set { this[BelPosIDFieldID] = value; }
        }
        
        public Int32 BelPosStID
        {
            get { return GetInt32(BelPosStIDFieldID); }
            set { this[BelPosStIDFieldID] = value; }
        }
        
        public Int32 PlatzID
        {
            get { return GetInt32(PlatzIDFieldID); }
            set { this[PlatzIDFieldID] = value; }
        }
        
        /// <summary>
        /// Charge is the only string-typed key field. Whatever string a caller supplies, null
        /// included, reaches the constructor and clause parameters in Create, Fetch and Delete
        /// unchanged.
        /// </summary>
        public String Charge
        {
            get { return GetString(ChargeFieldID); }
            set { this[ChargeFieldID] = value; }
        }
        
        public Int32 Erfassungstyp
        {
            get { return GetInt32(ErfassungstypFieldID); }
            set { this[ErfassungstypFieldID] = value; }
        }
        
        public Int16 Mandant
        {
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }
        
        public Int32 BestandsID
        {
            get { return GetInt32(BestandsIDFieldID); }
            set { this[BestandsIDFieldID] = value; }
        }

        /// <summary>
        /// The only decimal field here and not part of the key. It is nullable, with MengeValue
        /// below as its plain Decimal reading.
        /// </summary>
        public Decimal? Menge
        {
            get { return GetNullableDecimal(MengeFieldID); }
            set { this[MengeFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public Decimal MengeValue
        {
            get { return GetDecimal(MengeFieldID); }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public Byte[] Timestamp
        {
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }
        #endregion

        #region Public Methods
        public override Type EntityType
        {
            get { return typeof(PJBelegePositionenChargenItem); }
        }
        
        /// <summary>
        /// Same pattern as PJBelegeItem.Create: key values are set and the adapter is attached, but
        /// no adapter call is made.
        /// </summary>
        public static PJBelegePositionenChargenItem Create(
            IEntityAdapter adapter, 
            int belPosID, 
            int belPosStID, 
            int platzID, 
            string charge, 
            int erfassungstyp, 
            short mandant, 
            int bestandsID)
        {
            PJBelegePositionenChargenItem entity = new PJBelegePositionenChargenItem(
                belPosID, 
                belPosStID, 
                platzID, 
                charge, 
                erfassungstyp, 
                mandant, 
                bestandsID);

            entity.Adapter = adapter;
            return entity;
        }

        public static PJBelegePositionenChargenItem Fetch(
            IEntityAdapter adapter, 
            int belPosID, 
            int belPosStID, 
            int platzID, 
            string charge, 
            int erfassungstyp, 
            short mandant, 
            int bestandsID)
        {
            // Fixes uncommittedSnapshot to false and forwards all seven key values unchanged.
            return Fetch(adapter, belPosID, belPosStID, platzID, charge, erfassungstyp, mandant, bestandsID, false);
        }

        /// <summary>
        /// Adds all seven key values as clause parameters, so the query selects by the full key. To
        /// look items up by position and place without Charge and BestandsID, use the five-field
        /// Fetch on the set class.
        /// </summary>
        public static PJBelegePositionenChargenItem Fetch(
            IEntityAdapter adapter, 
            int belPosID, 
            int belPosStID, 
            int platzID, 
            string charge, 
            int erfassungstyp, 
            short mandant, 
            int bestandsID, 
            bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;

            parameters.AddClauseParameter(BelPosIDFieldID, belPosID);
            parameters.AddClauseParameter(BelPosStIDFieldID, belPosStID);
            parameters.AddClauseParameter(PlatzIDFieldID, platzID);
            parameters.AddClauseParameter(ChargeFieldID, charge);
            parameters.AddClauseParameter(ErfassungstypFieldID, erfassungstyp);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            parameters.AddClauseParameter(BestandsIDFieldID, bestandsID);
            
            return PJBelegePositionenChargenItem.Fetch(adapter, parameters);
        }

        public static PJBelegePositionenChargenItem Fetch(
            IEntityAdapter adapter, 
            QueryParameterList parameters)
        {
            // The adapter builds the single item from the parameters; every Fetch overload above
            // ends here.
            return adapter.Fetch<PJBelegePositionenChargenItem>(parameters);
        }

        /// <summary>
        /// Builds a key-only item from all seven values and reports TryDelete's IsSucceeded. The
        /// delete is aimed at exactly that full key, so Charge and BestandsID must match as well.
        /// </summary>
        public static Boolean Delete(
            IEntityAdapter adapter, 
            int belPosID, 
            int belPosStID, 
            int platzID, 
            string charge, 
            int erfassungstyp, 
            short mandant, 
            int bestandsID)
        {
            PJBelegePositionenChargenItem entity = new PJBelegePositionenChargenItem(belPosID, belPosStID, platzID, charge, erfassungstyp, mandant, bestandsID);
            var deleteResult = adapter.TryDelete(entity);
            return deleteResult.IsSucceeded;
        }
        #endregion

        /// <summary>
        /// Empty override, so a child entity handed in here changes nothing on this item.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
    }
    #endregion
}
