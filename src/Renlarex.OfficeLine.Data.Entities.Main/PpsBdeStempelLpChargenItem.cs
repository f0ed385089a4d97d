using System;
using System.ComponentModel;

using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Represents a single entry from the PpsBdeStempelLpChargen table.
    /// </summary>
    [Serializable()] 
    public class PpsBdeStempelLpChargenItem : EntityItem
    {
        /// <summary>
        /// The StempelId field ID
        /// </summary>
        public const string StempelIdFieldID = "StempelId";

        /// <summary>
        /// The ArtIndex field ID
        /// </summary>
        public const string ArtIndexFieldID = "ArtIndex";

        /// <summary>
        /// The PlatzId field ID
        /// </summary>
        public const string PlatzIdFieldID = "PlatzId";

        /// <summary>
        /// The Charge field ID
        /// </summary>
        public const string ChargeFieldID = "Charge";

        /// <summary>
        /// The Mandant field ID
        /// </summary>
        public const string MandantFieldID = "Mandant";

        /// <summary>
        /// The ChargeIndex field ID
        /// </summary>
        public const string ChargeIndexFieldID = "ChargeIndex";

        /// <summary>
        /// The Menge field ID
        /// </summary>
        public const string MengeFieldID = "Menge";

        /// <summary>
        /// The Timestamp field ID
        /// </summary>
        public const string TimestampFieldID = "Timestamp";

        /// <summary>
        /// Initializes a new instance of the <see cref="PpsBdeStempelLpChargenItem"/> class. This default constructor will assign 
        /// values to all fields as specified in the data source
        /// </summary>
        public PpsBdeStempelLpChargenItem() : base() {}

        /// <summary>
        /// Initializes a new instance of the <see cref="PpsBdeStempelLpChargenItem"/> class. This constructor assigns the primary
        /// key value(s).
        /// </summary>
        /// <param name="stempelId">The stempelId.</param>
        /// <param name="artIndex">The artIndex.</param>
        /// <param name="platzId">The platzId.</param>
        /// <param name="charge">The charge.</param>
        /// <param name="mandant">The mandant.</param>
        /// <param name="chargeIndex">The chargeIndex.</param>
        public PpsBdeStempelLpChargenItem(Int32 stempelId, Int16 artIndex, Int32 platzId, String charge, Int16 mandant, Int16 chargeIndex) : base()
        {
            // All six key parts are set. Charge is a string key, so a null or differently cased
            // value names a different row.
            StempelId = stempelId;
            ArtIndex = artIndex;
            PlatzId = platzId;
            Charge = charge;
            Mandant = mandant;
            ChargeIndex = chargeIndex;
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="PpsBdeStempelLpChargenItem"/> class. This constructor will build the
        /// item from the passed-in <see cref="EntityItem"/>.
        /// </summary>
        /// <param name="source">The source.</param>
        public PpsBdeStempelLpChargenItem(PpsBdeStempelLpChargenItem source) : base()
        {
            // Unlike PpsBdeStempelItem, this copy keeps every key. Saving it unchanged therefore
            // targets the same row as the source.
            Clone(source);
        }

        /// <summary>
        /// Gets or sets the StempelId field of the PpsBdeStempelLpChargen table
        /// </summary>
        /// <value>This property gets or sets an Int32</value>
        /// <remarks>This field is a primary key</remarks>
        public Int32 StempelId
        {
            // StempelId, ArtIndex, PlatzId and Mandant are filled from the parent
            // PpsBdeStempelLpItem by its UpdateConstrainedData.
            get { return GetInt32(StempelIdFieldID); }
            set { this[StempelIdFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the ArtIndex field of the PpsBdeStempelLpChargen table
        /// </summary>
        /// <value>This property gets or sets an Int16</value>
        /// <remarks>This field is a primary key</remarks>
        public Int16 ArtIndex
        {
            get { return GetInt16(ArtIndexFieldID); }
            set { this[ArtIndexFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the PlatzId field of the PpsBdeStempelLpChargen table
        /// </summary>
        /// <value>This property gets or sets an Int32</value>
        /// <remarks>This field is a primary key</remarks>
        public Int32 PlatzId
        {
            get { return GetInt32(PlatzIdFieldID); }
            set { this[PlatzIdFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the Charge field of the PpsBdeStempelLpChargen table
        /// </summary>
        /// <value>This property gets or sets a String</value>
        /// <remarks>This field is a primary key</remarks>
        public String Charge
        {
            // Charge is the only string among the key parts. It is read through GetString, not the
            // nullable getter.
            get { return GetString(ChargeFieldID); }
            set { this[ChargeFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the Mandant field of the PpsBdeStempelLpChargen table
        /// </summary>
        /// <value>This property gets or sets an Int16</value>
        /// <remarks>This field is a primary key</remarks>
        public Int16 Mandant
        {
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the ChargeIndex field of the PpsBdeStempelLpChargen table
        /// </summary>
        /// <value>This property gets or sets an Int16</value>
        /// <remarks>This field is a primary key</remarks>
        public Int16 ChargeIndex
        {
            // ChargeIndex is part of the key, so two rows with the same Charge on the same place
            // are told apart by this index.
            get { return GetInt16(ChargeIndexFieldID); }
            set { this[ChargeIndexFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the Menge field of the PpsBdeStempelLpChargen table
        /// </summary>
        /// <value>This property gets or sets a Decimal</value>
        public Decimal? Menge
        {
            // The nullable read of Menge. MengeValue gives the non-nullable read of the same
            // column.
            get { return GetNullableDecimal(MengeFieldID); }
            set { this[MengeFieldID] = value; }
        }

        /// <summary>
        /// Gets the Menge field of the PpsBdeStempelLpChargen table. This propery cannot be used for data binding.
        /// </summary>
        /// <value>This property gets a Decimal</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public Decimal MengeValue
        {
            get { return GetDecimal(MengeFieldID); }
        }

        /// <summary>
        /// Gets or sets the raw system field Timestamp
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public Byte[] Timestamp
        {
            // The raw Timestamp bytes are passed through unchanged and hidden from binding.
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }
        
        /// <summary>
        /// Gets the System.Type of the associated <see cref="IEntity"/> object, in this case Renlarex.OfficeLine.Data.Entities.Main.PpsBdeStempelLpChargenItem
        /// </summary>
        public override Type EntityType
        {
            get { return typeof(PpsBdeStempelLpChargenItem); }
        }
        #region Static utility members

        /// <summary>
        /// Creates a new <see cref="PpsBdeStempelLpChargenItem"/> with a given <see cref="IEntityAdapter" />.
        /// </summary>
        /// <param name="adapter">The adapter from which to initialize the new item.</param>
        /// <param name="stempelId">The stempelId.</param>
        /// <param name="artIndex">The artIndex.</param>
        /// <param name="platzId">The platzId.</param>
        /// <param name="charge">The charge.</param>
        /// <param name="mandant">The mandant.</param>
        /// <param name="chargeIndex">The chargeIndex.</param>
        public static PpsBdeStempelLpChargenItem Create(IEntityAdapter adapter, Int32 stempelId, Int16 artIndex, Int32 platzId, String charge, Int16 mandant, Int16 chargeIndex)
        {
            // This only builds the item with its keys and the adapter. Nothing is stored until a
            // save.
            return new PpsBdeStempelLpChargenItem(stempelId, artIndex, platzId, charge, mandant, chargeIndex) { Adapter = adapter };
        }

        /// <summary>
        /// Fetches an existing <see cref="PpsBdeStempelLpChargenItem"/> using a given data adapter with the given keys.
        /// </summary>
        /// <param name="adapter">The adapter from which to fetch the item.</param>
        /// <param name="stempelId">The stempelId.</param>
        /// <param name="artIndex">The artIndex.</param>
        /// <param name="platzId">The platzId.</param>
        /// <param name="charge">The charge.</param>
        /// <param name="mandant">The mandant.</param>
        /// <param name="chargeIndex">The chargeIndex.</param>
        public static PpsBdeStempelLpChargenItem Fetch(IEntityAdapter adapter, Int32 stempelId, Int16 artIndex, Int32 platzId, String charge, Int16 mandant, Int16 chargeIndex)
        {
            // This defaults to a committed read.
            return Fetch(adapter, stempelId, artIndex, platzId, charge, mandant, chargeIndex, false);
        }

        /// <summary>
        /// Fetches an existing <see cref="PpsBdeStempelLpChargenItem"/> using a given data adapter with the given keys.
        /// </summary>
        /// <param name="adapter">The adapter from which to fetch the item.</param>
        /// <param name="stempelId">The stempelId.</param>
        /// <param name="artIndex">The artIndex.</param>
        /// <param name="platzId">The platzId.</param>
        /// <param name="charge">The charge.</param>
        /// <param name="mandant">The mandant.</param>
        /// <param name="chargeIndex">The chargeIndex.</param>
        /// <param name="uncommittedSnapshot">Uses an uncommitted dirty read if supported</param>
        public static PpsBdeStempelLpChargenItem Fetch(IEntityAdapter adapter, Int32 stempelId, Int16 artIndex, Int32 platzId, String charge, Int16 mandant, Int16 chargeIndex, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // All six key parts go into the clause, so the result is at most one row.
            parameters.AddClauseParameter(StempelIdFieldID, stempelId);
            parameters.AddClauseParameter(ArtIndexFieldID, artIndex);
            parameters.AddClauseParameter(PlatzIdFieldID, platzId);
            // A null charge is passed as is. How it is matched is left to the adapter.
            parameters.AddClauseParameter(ChargeFieldID, charge);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            parameters.AddClauseParameter(ChargeIndexFieldID, chargeIndex);
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches an existing <see cref="PpsBdeStempelLpChargenItem"/> using a given data adapter with the specified collection of keys.
        /// </summary>
        /// <param name="adapter">The adapter from which to fetch the item.</param>
        /// <param name="parameters">The query parameters (i.e. keys).</param>
        public static PpsBdeStempelLpChargenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The result is whatever the adapter returns for these parameters.
            return adapter.Fetch<PpsBdeStempelLpChargenItem>(parameters);
        }


        /// <summary>
        /// Deletes an entity from Data Store Location"
        /// </summary>
        /// <param name="adapter">The adapter from which to delete the item.</param>
        /// <param name="stempelId">The stempelId.</param>
        /// <param name="artIndex">The artIndex.</param>
        /// <param name="platzId">The platzId.</param>
        /// <param name="charge">The charge.</param>
        /// <param name="mandant">The mandant.</param>
        /// <param name="chargeIndex">The chargeIndex.</param>
        public static bool Delete(IEntityAdapter adapter, Int32 stempelId, Int16 artIndex, Int32 platzId, String charge, Int16 mandant, Int16 chargeIndex)
        {
            // The item needs all six keys to identify the row to delete.
            PpsBdeStempelLpChargenItem source = new PpsBdeStempelLpChargenItem(stempelId, artIndex, platzId, charge, mandant, chargeIndex);
            // Failure is returned as false, not thrown.
            return adapter.TryDelete(source).IsSucceeded;
        }
        #endregion
        #region Constrained Relations
        #endregion

        /// <summary>
        /// Update references to this entity in constrained relations with data
        /// </summary>
        /// <param name="childEntity">constrained child entity</param>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
    }
}
