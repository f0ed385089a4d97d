using System;
using System.ComponentModel;

using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Represents a single entry from the PpsBdeStempelLp table.
    /// </summary>
    [Serializable()] 
    public class PpsBdeStempelLpItem : EntityItem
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
        /// The Mandant field ID
        /// </summary>
        public const string MandantFieldID = "Mandant";

        /// <summary>
        /// The Kurzbezeichnung field ID
        /// </summary>
        public const string KurzbezeichnungFieldID = "Kurzbezeichnung";

        /// <summary>
        /// The Menge field ID
        /// </summary>
        public const string MengeFieldID = "Menge";

        /// <summary>
        /// The Timestamp field ID
        /// </summary>
        public const string TimestampFieldID = "Timestamp";

        /// <summary>
        /// Initializes a new instance of the <see cref="PpsBdeStempelLpItem"/> class. This default constructor will assign 
        /// values to all fields as specified in the data source
        /// </summary>
        public PpsBdeStempelLpItem() : base() {}

        /// <summary>
        /// Initializes a new instance of the <see cref="PpsBdeStempelLpItem"/> class. This constructor assigns the primary
        /// key value(s).
        /// </summary>
        /// <param name="stempelId">The stempelId.</param>
        /// <param name="artIndex">The artIndex.</param>
        /// <param name="platzId">The platzId.</param>
        /// <param name="mandant">The mandant.</param>
        public PpsBdeStempelLpItem(Int32 stempelId, Int16 artIndex, Int32 platzId, Int16 mandant) : base()
        {
            // The four key parts match the first four key parts of the Chargen rows and the
            // SerienNr rows.
            StempelId = stempelId;
            ArtIndex = artIndex;
            PlatzId = platzId;
            Mandant = mandant;
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="PpsBdeStempelLpItem"/> class. This constructor will build the
        /// item from the passed-in <see cref="EntityItem"/>.
        /// </summary>
        /// <param name="source">The source.</param>
        public PpsBdeStempelLpItem(PpsBdeStempelLpItem source) : base()
        {
            // The copy keeps all keys, so it refers to the same row as the source.
            Clone(source);
        }

        /// <summary>
        /// Gets or sets the StempelId field of the PpsBdeStempelLp table
        /// </summary>
        /// <value>This property gets or sets an Int32</value>
        /// <remarks>This field is a primary key</remarks>
        public Int32 StempelId
        {
            // This key and the next three are copied into both child types by
            // UpdateConstrainedData.
            get { return GetInt32(StempelIdFieldID); }
            set { this[StempelIdFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the ArtIndex field of the PpsBdeStempelLp table
        /// </summary>
        /// <value>This property gets or sets an Int16</value>
        /// <remarks>This field is a primary key</remarks>
        public Int16 ArtIndex
        {
            get { return GetInt16(ArtIndexFieldID); }
            set { this[ArtIndexFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the PlatzId field of the PpsBdeStempelLp table
        /// </summary>
        /// <value>This property gets or sets an Int32</value>
        /// <remarks>This field is a primary key</remarks>
        public Int32 PlatzId
        {
            get { return GetInt32(PlatzIdFieldID); }
            set { this[PlatzIdFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the Mandant field of the PpsBdeStempelLp table
        /// </summary>
        /// <value>This property gets or sets an Int16</value>
        /// <remarks>This field is a primary key</remarks>
        public Int16 Mandant
        {
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the Kurzbezeichnung field of the PpsBdeStempelLp table
        /// </summary>
        /// <value>This property gets or sets a String</value>
        public String Kurzbezeichnung
        {
            // The nullable getter. KurzbezeichnungValue gives the non-nullable read.
            get { return GetNullableString(KurzbezeichnungFieldID); }
            set { this[KurzbezeichnungFieldID] = value; }
        }

        /// <summary>
        /// Gets the Kurzbezeichnung field of the PpsBdeStempelLp table. This propery cannot be used for data binding.
        /// </summary>
        /// <value>This property gets a String</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public String KurzbezeichnungValue
        {
            get { return GetString(KurzbezeichnungFieldID); }
        }

        /// <summary>
        /// Gets or sets the Menge field of the PpsBdeStempelLp table
        /// </summary>
        /// <value>This property gets or sets a Decimal</value>
        public Decimal? Menge
        {
            // Menge here is independent of the Menge on the batch rows. No sum is checked in this
            // class.
            get { return GetNullableDecimal(MengeFieldID); }
            set { this[MengeFieldID] = value; }
        }

        /// <summary>
        /// Gets the Menge field of the PpsBdeStempelLp table. This propery cannot be used for data binding.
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
        /// Gets the System.Type of the associated <see cref="IEntity"/> object, in this case Renlarex.OfficeLine.Data.Entities.Main.PpsBdeStempelLpItem
        /// </summary>
        public override Type EntityType
        {
            get { return typeof(PpsBdeStempelLpItem); }
        }

        /// <summary>
        /// Get an <see cref="PpsBdeStempelLpChargenSet"/> of associated <see cref="PpsBdeStempelLpChargenItem"/> items (foreign key constraint)
        /// </summary>
        [TypeContained(typeof(PpsBdeStempelLpChargenItem))]
        public PpsBdeStempelLpChargenSet RelatedPpsBdeStempelLpChargen
        {
            get
            {
                // This is the cache key for the batch set. It is distinct from the serial number
                // relation name, so each set is cached separately.
                string relationName = "RelatedPpsBdeStempelLpChargen";
                // Once cached, the set is reused and not refetched.
                PpsBdeStempelLpChargenSet set = Container.GetChild(relationName) as PpsBdeStempelLpChargenSet;
                if (set == null)
                {
                    // For a new place row this gives an empty set. Otherwise it fetches by the
                    // four shared keys.
                    set = GetRelatedPpsBdeStempelLpChargen();
                    // Parent must be set so that new batch items get this row's keys.
                    set.Parent = this;
                    Container.AddChild(relationName, set);
                }
                return set;
            }
        }
        /// <summary>
        /// Get an <see cref="PpsBdeStempelLpSerienNrSet"/> of associated <see cref="PpsBdeStempelLpSerienNrItem"/> items (foreign key constraint)
        /// </summary>
        [TypeContained(typeof(PpsBdeStempelLpSerienNrItem))]
        public PpsBdeStempelLpSerienNrSet RelatedPpsBdeStempelLpSerienNr
        {
            get
            {
                // This is the cache key for the serial number set, separate from the batch set.
                string relationName = "RelatedPpsBdeStempelLpSerienNr";
                PpsBdeStempelLpSerienNrSet set = Container.GetChild(relationName) as PpsBdeStempelLpSerienNrSet;
                if (set == null)
                {
                    // This follows the same rule as the batch set: empty for a new row, otherwise
                    // a fetch by the four keys.
                    set = GetRelatedPpsBdeStempelLpSerienNr();
                    set.Parent = this;
                    Container.AddChild(relationName, set);
                }
                return set;
            }
        }
        #region Static utility members

        /// <summary>
        /// Creates a new <see cref="PpsBdeStempelLpItem"/> with a given <see cref="IEntityAdapter" />.
        /// </summary>
        /// <param name="adapter">The adapter from which to initialize the new item.</param>
        /// <param name="stempelId">The stempelId.</param>
        /// <param name="artIndex">The artIndex.</param>
        /// <param name="platzId">The platzId.</param>
        /// <param name="mandant">The mandant.</param>
        public static PpsBdeStempelLpItem Create(IEntityAdapter adapter, Int32 stempelId, Int16 artIndex, Int32 platzId, Int16 mandant)
        {
            // Only the keys and the adapter are set. Nothing is stored until a save.
            return new PpsBdeStempelLpItem(stempelId, artIndex, platzId, mandant) { Adapter = adapter };
        }

        /// <summary>
        /// Fetches an existing <see cref="PpsBdeStempelLpItem"/> using a given data adapter with the given keys.
        /// </summary>
        /// <param name="adapter">The adapter from which to fetch the item.</param>
        /// <param name="stempelId">The stempelId.</param>
        /// <param name="artIndex">The artIndex.</param>
        /// <param name="platzId">The platzId.</param>
        /// <param name="mandant">The mandant.</param>
        public static PpsBdeStempelLpItem Fetch(IEntityAdapter adapter, Int32 stempelId, Int16 artIndex, Int32 platzId, Int16 mandant)
        {
            // This defaults to a committed read.
            return Fetch(adapter, stempelId, artIndex, platzId, mandant, false);
        }

        /// <summary>
        /// Fetches an existing <see cref="PpsBdeStempelLpItem"/> using a given data adapter with the given keys.
        /// </summary>
        /// <param name="adapter">The adapter from which to fetch the item.</param>
        /// <param name="stempelId">The stempelId.</param>
        /// <param name="artIndex">The artIndex.</param>
        /// <param name="platzId">The platzId.</param>
        /// <param name="mandant">The mandant.</param>
        /// <param name="uncommittedSnapshot">Uses an uncommitted dirty read if supported</param>
        public static PpsBdeStempelLpItem Fetch(IEntityAdapter adapter, Int32 stempelId, Int16 artIndex, Int32 platzId, Int16 mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // All four key parts go into the clause, so the result is at most one row.
            parameters.AddClauseParameter(StempelIdFieldID, stempelId);
            parameters.AddClauseParameter(ArtIndexFieldID, artIndex);
            parameters.AddClauseParameter(PlatzIdFieldID, platzId);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches an existing <see cref="PpsBdeStempelLpItem"/> using a given data adapter with the specified collection of keys.
        /// </summary>
        /// <param name="adapter">The adapter from which to fetch the item.</param>
        /// <param name="parameters">The query parameters (i.e. keys).</param>
        public static PpsBdeStempelLpItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The result is whatever the adapter returns for these parameters.
            return adapter.Fetch<PpsBdeStempelLpItem>(parameters);
        }


        /// <summary>
        /// Deletes an entity from Data Store Location"
        /// </summary>
        /// <param name="adapter">The adapter from which to delete the item.</param>
        /// <param name="stempelId">The stempelId.</param>
        /// <param name="artIndex">The artIndex.</param>
        /// <param name="platzId">The platzId.</param>
        /// <param name="mandant">The mandant.</param>
        public static bool Delete(IEntityAdapter adapter, Int32 stempelId, Int16 artIndex, Int32 platzId, Int16 mandant)
        {
            // A key-only instance identifies the row for TryDelete.
            PpsBdeStempelLpItem source = new PpsBdeStempelLpItem(stempelId, artIndex, platzId, mandant);
            // Failure is reported as false, not thrown.
            return adapter.TryDelete(source).IsSucceeded;
        }
        #endregion
        #region Constrained Relations

        /// <summary>
        /// Get an <see cref="PpsBdeStempelLpChargenSet"/> of associated <see cref="PpsBdeStempelLpChargenItem"> items.</see>
        /// </summary>
        public PpsBdeStempelLpChargenSet GetRelatedPpsBdeStempelLpChargen()
        {
            // A new row is not stored yet, so an empty set is returned without a query.
            if (State == EntityDataState.New)
                return new PpsBdeStempelLpChargenSet();

            // Matching on four keys returns all charges and charge indexes stored under this
            // place.
            return PpsBdeStempelLpChargenSet.Fetch(Adapter, this.StempelId, this.ArtIndex, this.PlatzId, this.Mandant, false);
        }
        /// <summary>
        /// Get an <see cref="PpsBdeStempelLpSerienNrSet"/> of associated <see cref="PpsBdeStempelLpSerienNrItem"> items.</see>
        /// </summary>
        public PpsBdeStempelLpSerienNrSet GetRelatedPpsBdeStempelLpSerienNr()
        {
            // A new row gets an empty serial number set without a query.
            if (State == EntityDataState.New)
                return new PpsBdeStempelLpSerienNrSet();

            // Serial number rows are matched on the same four keys as the batches.
            return PpsBdeStempelLpSerienNrSet.Fetch(Adapter, this.StempelId, this.ArtIndex, this.PlatzId, this.Mandant, false);
        }
        #endregion

        /// <summary>
        /// Update references to this entity in constrained relations with data
        /// </summary>
        /// <param name="childEntity">constrained child entity</param>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
            // Each child type gets the four parent keys. Its own extra key parts, such as Charge
            // and ChargeIndex, are left untouched.
            if (childEntity is PpsBdeStempelLpChargenItem)

            {
                ((PpsBdeStempelLpChargenItem)childEntity).StempelId = this.StempelId;
                ((PpsBdeStempelLpChargenItem)childEntity).ArtIndex = this.ArtIndex;
                ((PpsBdeStempelLpChargenItem)childEntity).PlatzId = this.PlatzId;
                ((PpsBdeStempelLpChargenItem)childEntity).Mandant = this.Mandant;
            }
            else if (childEntity is PpsBdeStempelLpSerienNrItem)

            {
                ((PpsBdeStempelLpSerienNrItem)childEntity).StempelId = this.StempelId;
                ((PpsBdeStempelLpSerienNrItem)childEntity).ArtIndex = this.ArtIndex;
                ((PpsBdeStempelLpSerienNrItem)childEntity).PlatzId = this.PlatzId;
                ((PpsBdeStempelLpSerienNrItem)childEntity).Mandant = this.Mandant;
            }

        }
    }
}
