using System;
using System.ComponentModel;
using System.Xml.Serialization;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
/// <summary>
/// Stored calculation, keyed by KalkId, KalkIndex and client company. It owns object headers,
/// object schemes and placeholder rows that share the same key.
/// </summary>
[Serializable]
public class PpsKalkulationenItem : EntityItem
{
#region CONSTANTS

public const string KalkIdFieldID = "KalkId";

public const string KalkIndexFieldID = "KalkIndex";

public const string MandantFieldID = "Mandant";

public const string AngKalkIdFieldID = "AngKalkId";

public const string TypFieldID = "Typ";

public const string BezeichnungFieldID = "Bezeichnung";

public const string KalkschemaFieldID = "Kalkschema";

public const string ErstelltAmFieldID = "ErstelltAm";

public const string ErstelltDurchFieldID = "ErstelltDurch";

public const string GeaendertAmFieldID = "GeaendertAm";

public const string GeaendertDurchFieldID = "GeaendertDurch";

public const string SollIstFieldID = "SollIst";

public const string TimestampFieldID = "Timestamp";

#endregion

#region CONSTRUCTORS

    /// <summary>
    /// Constructs a new PpsKalkulationenItem.
    /// </summary>
    public PpsKalkulationenItem() : base()
    {
    }

    /// <summary>
    /// Constructs a new PpsKalkulationenItem.
    /// </summary>
    public PpsKalkulationenItem(int kalkId, int kalkIndex, short mandant)
        : base()
    {
        // Only the key is set here; the audit and description fields stay empty.
        KalkId = kalkId;
        KalkIndex = kalkIndex;
        Mandant = mandant;
    }

    /// <summary>
    /// Clone constructor.
    /// It creates a new PpsKalkulationenItem and initializes its data to the data
    /// of the the source item. It does not reference the object it inherits from!
    /// </summary>
    /// <param name="source">The PpsKalkulationenItem to clone</param>
    public PpsKalkulationenItem(PpsKalkulationenItem source) : base()
    {
        Clone(source);
        // The copy gets KalkId 0 so it does not collide with the source's key. KalkIndex and
        // Mandant are kept, so a new KalkId must be set before saving.
        KalkId = 0;
    }

#endregion

#region ENTITY ITEM CLASS INTERFACE: DATA FIELDS

    public int KalkId
    {
        get { return GetInt32(KalkIdFieldID); }
        set { this[KalkIdFieldID] = value; }
    }
    
    public int KalkIndex
    {
        get { return GetInt32(KalkIndexFieldID); }
        set { this[KalkIndexFieldID] = value; }
    }
    
    public short Mandant
    {
        get { return GetInt16(MandantFieldID); }
        set { this[MandantFieldID] = value; }
    }
    
    /// <summary>
    /// AngKalkId may be null; AngKalkIdValue gives the plain int read of the same field.
    /// </summary>
    public int? AngKalkId
    {
        get { return GetNullableInt32(AngKalkIdFieldID); }
        set { this[AngKalkIdFieldID] = value; }
    }

    [HiddenForDataBinding]
    [Browsable(false)]
    public int AngKalkIdValue
    {
        get { return GetInt32(AngKalkIdFieldID); }
    }
    
    public string Typ
    {
        get { return GetNullableString(TypFieldID); }
        set { this[TypFieldID] = value; }
    }

    [HiddenForDataBinding]
    [Browsable(false)]
    public string TypValue
    {
        get { return GetString(TypFieldID); }
    }
    
    public string Bezeichnung
    {
        get { return GetNullableString(BezeichnungFieldID); }
        set { this[BezeichnungFieldID] = value; }
    }

    [HiddenForDataBinding]
    [Browsable(false)]
    public string BezeichnungValue
    {
        get { return GetString(BezeichnungFieldID); }
    }
    
    public string Kalkschema
    {
        get { return GetNullableString(KalkschemaFieldID); }
        set { this[KalkschemaFieldID] = value; }
    }

    [HiddenForDataBinding]
    [Browsable(false)]
    public string KalkschemaValue
    {
        get { return GetString(KalkschemaFieldID); }
    }
    
    public DateTime? ErstelltAm
    {
        get { return GetNullableDateTime(ErstelltAmFieldID); }
        set { this[ErstelltAmFieldID] = value; }
    }

    [HiddenForDataBinding]
    [Browsable(false)]
    public DateTime ErstelltAmValue
    {
        get { return GetDateTime(ErstelltAmFieldID); }
    }
    
    public string ErstelltDurch
    {
        get { return GetNullableString(ErstelltDurchFieldID); }
        set { this[ErstelltDurchFieldID] = value; }
    }

    [HiddenForDataBinding]
    [Browsable(false)]
    public string ErstelltDurchValue
    {
        get { return GetString(ErstelltDurchFieldID); }
    }
    
    public DateTime? GeaendertAm
    {
        get { return GetNullableDateTime(GeaendertAmFieldID); }
        set { this[GeaendertAmFieldID] = value; }
    }

    [HiddenForDataBinding]
    [Browsable(false)]
    public DateTime GeaendertAmValue
    {
        get { return GetDateTime(GeaendertAmFieldID); }
    }
    
    public string GeaendertDurch
    {
        get { return GetNullableString(GeaendertDurchFieldID); }
        set { this[GeaendertDurchFieldID] = value; }
    }

    [HiddenForDataBinding]
    [Browsable(false)]
    public string GeaendertDurchValue
    {
        get { return GetString(GeaendertDurchFieldID); }
    }

    public bool SollIst
    {
        get { return Convert.ToBoolean(GetInt16(SollIstFieldID)); }
        // True is stored as -1 and false as 0, matching the other flag fields.
        set { if (value) this[SollIstFieldID] = (short) (-1); else this[SollIstFieldID] = (short) (0); }
    }

    [HiddenForDataBinding]
    [Browsable(false)]
    public byte[] Timestamp
    {
        get { return GetBytes(TimestampFieldID); }
        set { this[TimestampFieldID] = value; }
    }

#endregion

#region METHODS

    public override Type EntityType
    {
        get { return typeof(PpsKalkulationenItem); }
    }

    /// <summary>
    /// The first read loads the child set and caches it in Container under the property name. Later
    /// reads return the cached set, even if the database has changed meanwhile.
    /// </summary>
    [TypeContained(typeof(PpsKalkObjektKopfItem))]
    public PpsKalkObjektKopfSet RelatedPpsKalkObjektKopf
    {
        get 
        { 
            // Query if the containment has already been initialized.
            PpsKalkObjektKopfSet set = (PpsKalkObjektKopfSet) Container.GetChild("RelatedPpsKalkObjektKopf");
            if (set == null)
            {
                // The containment has not been initialized. Fill the containment
                // on demand. This happens once if the containment is accessed 
                // the first time
                set = this.GetRelatedPpsKalkObjektKopf();
                // Setting Parent lets UpdateConstrainedData copy this calculation's key into
                // children added to the set.
                set.Parent = this;

                // Save the containment in the container to avoid loading the set
                // again.
                Container.AddChild("RelatedPpsKalkObjektKopf", set);
            }
            return set;
        }
    }

    /// <summary>
    /// Same lazy caching as RelatedPpsKalkObjektKopf, using its own container key.
    /// </summary>
    [TypeContained(typeof(PpsKalkObjektSchemaItem))]
    public PpsKalkObjektSchemaSet RelatedPpsKalkObjektSchema
    {
        get 
        { 
            // Query if the containment has already been initialized.
            PpsKalkObjektSchemaSet set = (PpsKalkObjektSchemaSet) Container.GetChild("RelatedPpsKalkObjektSchema");
            if (set == null)
            {
                // The containment has not been initialized. Fill the containment
                // on demand. This happens once if the containment is accessed 
                // the first time
                set = this.GetRelatedPpsKalkObjektSchema();
                set.Parent = this;

                // Save the containment in the container to avoid loading the set
                // again.
                Container.AddChild("RelatedPpsKalkObjektSchema", set);
            }
            return set;
        }
    }

    /// <summary>
    /// Same lazy caching as RelatedPpsKalkObjektKopf, using its own container key.
    /// </summary>
    [TypeContained(typeof(PpsKalkObjektSchemaPlatzItem))]
    public PpsKalkObjektSchemaPlatzSet RelatedPpsKalkObjektSchemaPlatz
    {
        get 
        { 
            // Query if the containment has already been initialized.
            PpsKalkObjektSchemaPlatzSet set = (PpsKalkObjektSchemaPlatzSet) Container.GetChild("RelatedPpsKalkObjektSchemaPlatz");
            if (set == null)
            {
                // The containment has not been initialized. Fill the containment
                // on demand. This happens once if the containment is accessed 
                // the first time
                set = this.GetRelatedPpsKalkObjektSchemaPlatz();
                set.Parent = this;

                // Save the containment in the container to avoid loading the set
                // again.
                Container.AddChild("RelatedPpsKalkObjektSchemaPlatz", set);
            }
            return set;
        }
    }

    /// <summary>
    /// Static constructor. It constructs an item that belongs to the
    /// requested adapter
    /// </summary>
    /// <param name="adapter">The adapter this entity item belong to</param>
    /// <returns>The newly created entity.</returns>
    public static PpsKalkulationenItem Create(IEntityAdapter adapter, int kalkId, int kalkIndex, short mandant)
    {
        // In-memory item bound to the adapter; it is not saved until the adapter persists it.
        PpsKalkulationenItem result = new PpsKalkulationenItem(kalkId, kalkIndex, mandant);
        result.Adapter = adapter;
        return result;
    }

    /// <summary>
    /// This static function fetches an instance of the PpsKalkulationenItem type from the database specified by its
    /// adapter. The item is specified by its unique key. Transactions are used
    /// to ensure consistency.
    /// </summary>
    /// <param name="adapter">The adapter used for database access</param>
    /// <returns>A PpsKalkulationenItem which has been initialized with the requested data.</returns>
    public static PpsKalkulationenItem Fetch(IEntityAdapter adapter, int kalkId, int kalkIndex, short mandant)
    {
        return PpsKalkulationenItem.Fetch(adapter, kalkId, kalkIndex, mandant, false);
    }

    /// <summary>
    /// This static function fetches an instance of the PpsKalkulationenItem type from the database specified by its
    /// adapter. The item is specified by its unique key. 
    /// </summary>
    /// <param name="adapter">The adapter used for database access</param>
    /// <param name="uncommittedSnapshot">True if uncommitted and committed (newest) data should be used</param>
    /// <returns>A PpsKalkulationenItem which has been initialized with the requested data.</returns>
    public static PpsKalkulationenItem Fetch(IEntityAdapter adapter, int kalkId, int kalkIndex, short mandant, bool uncommittedSnapshot)
    {
        QueryParameterList qpl = new QueryParameterList();
        qpl.UncommittedSnapshot = uncommittedSnapshot;
        qpl.AddClauseParameter(PpsKalkulationenItem.KalkIdFieldID, kalkId);
        qpl.AddClauseParameter(PpsKalkulationenItem.KalkIndexFieldID, kalkIndex);
        qpl.AddClauseParameter(PpsKalkulationenItem.MandantFieldID, mandant);
        // All three key columns are given, so at most one calculation matches.
        return PpsKalkulationenItem.Fetch(adapter, qpl);
    }

    /// <summary>
    /// This static function fetches an instance of the PpsKalkulationenItem type from the database specified by its
    /// adapter. Transactions are used to ensure consistency.
    /// </summary>
    /// <param name="adapter">The adapter used for database access</param>
    /// <returns>A PpsKalkulationenItem which has been initialized with the requested data.</returns>
    public static PpsKalkulationenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
        return adapter.Fetch<PpsKalkulationenItem>(parameters);
    }

    /// <summary>
    /// This static function deletes an instance of the PpsKalkulationenItem type
    /// </summary>
    /// <param name="adapter">The adapter used for database access</param>
    public static bool Delete(IEntityAdapter adapter, int kalkId, int kalkIndex, short mandant)
    {
        // Delete needs only the key. The result is false on failure instead of an exception.
        PpsKalkulationenItem entity = new PpsKalkulationenItem(kalkId, kalkIndex, mandant);
        var result = adapter.TryDelete(entity);
        return result.IsSucceeded;
    }

    public PpsKalkObjektKopfSet GetRelatedPpsKalkObjektKopf()
    {
        // An item that has never been stored has no child rows, so an empty set is returned
        // without querying the database.
        if (State == EntityDataState.New)
        {
            return new PpsKalkObjektKopfSet();
        }
        // Always reads committed data; the child rows are matched on this item's full key.
        return PpsKalkObjektKopfSet.Fetch(Adapter, KalkId, KalkIndex, Mandant, false);
    }

    public PpsKalkObjektSchemaSet GetRelatedPpsKalkObjektSchema()
    {
        if (State == EntityDataState.New)
        {
            return new PpsKalkObjektSchemaSet();
        }
        return PpsKalkObjektSchemaSet.Fetch(Adapter, KalkId, KalkIndex, Mandant, false);
    }

    public PpsKalkObjektSchemaPlatzSet GetRelatedPpsKalkObjektSchemaPlatz()
    {
        if (State == EntityDataState.New)
        {
            return new PpsKalkObjektSchemaPlatzSet();
        }
        return PpsKalkObjektSchemaPlatzSet.Fetch(Adapter, KalkId, KalkIndex, Mandant, false);
    }

    protected override void UpdateConstrainedData(IEntityItem childEntity)
    {
        // Keeps children in step with the parent: each child of a known type gets the parent's
        // KalkId, KalkIndex and Mandant. Children of other types are left unchanged.
        if (childEntity is PpsKalkObjektKopfItem)
        {
            ((PpsKalkObjektKopfItem) childEntity).KalkId = this.KalkId;
            ((PpsKalkObjektKopfItem) childEntity).KalkIndex = this.KalkIndex;
            ((PpsKalkObjektKopfItem) childEntity).Mandant = this.Mandant;
            return;
        }

        if (childEntity is PpsKalkObjektSchemaItem)
        {
            ((PpsKalkObjektSchemaItem) childEntity).KalkId = this.KalkId;
            ((PpsKalkObjektSchemaItem) childEntity).KalkIndex = this.KalkIndex;
            ((PpsKalkObjektSchemaItem) childEntity).Mandant = this.Mandant;
            return;
        }

        if (childEntity is PpsKalkObjektSchemaPlatzItem)
        {
            ((PpsKalkObjektSchemaPlatzItem) childEntity).KalkId = this.KalkId;
            ((PpsKalkObjektSchemaPlatzItem) childEntity).KalkIndex = this.KalkIndex;
            ((PpsKalkObjektSchemaPlatzItem) childEntity).Mandant = this.Mandant;
            return;
        }

    }

#endregion // METHODS

}
}
