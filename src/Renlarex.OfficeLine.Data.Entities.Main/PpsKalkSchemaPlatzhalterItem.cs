using System;
using System.ComponentModel;
using System.Xml.Serialization;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
/// <summary>
/// Entity for one placeholder of a calculation scheme, keyed by the placeholder name together with
/// the client company (Mandant).
/// </summary>
[Serializable]
public class PpsKalkSchemaPlatzhalterItem : EntityItem
{
#region CONSTANTS

/// <summary>
/// Field IDs name the stored columns; FindItem and the fetch methods in the set classes use the
/// same literal names, so a rename must change both places.
/// </summary>
public const string PlatzhalterFieldID = "Platzhalter";

public const string MandantFieldID = "Mandant";

public const string BezeichnungFieldID = "Bezeichnung";

public const string WertFieldID = "Wert";

public const string FixwertFieldID = "Fixwert";

public const string WertAustauschFieldID = "WertAustausch";

public const string VorgabewertFieldID = "Vorgabewert";

public const string TimestampFieldID = "Timestamp";

#endregion

#region CONSTRUCTORS

    /// <summary>
    /// Constructs a new PpsKalkSchemaPlatzhalterItem.
    /// </summary>
    public PpsKalkSchemaPlatzhalterItem() : base()
    {
    }

    /// <summary>
    /// Constructs a new PpsKalkSchemaPlatzhalterItem.
    /// </summary>
    public PpsKalkSchemaPlatzhalterItem(string platzhalter, short mandant)
        : base()
    {
        // Sets only the key fields, so an item built this way carries no other data until it is
        // filled or fetched.
        Platzhalter = platzhalter;
        Mandant = mandant;
    }

    /// <summary>
    /// Clone constructor.
    /// It creates a new PpsKalkSchemaPlatzhalterItem and initializes its data to the data
    /// of the the source item. It does not reference the object it inherits from!
    /// </summary>
    /// <param name="source">The PpsKalkSchemaPlatzhalterItem to clone</param>
    public PpsKalkSchemaPlatzhalterItem(PpsKalkSchemaPlatzhalterItem source) : base()
    {
        // Unlike the position and calculation clones, this one keeps the key, so the copy has the
        // same Platzhalter and Mandant as the source.
        Clone(source);
    }

#endregion

#region ENTITY ITEM CLASS INTERFACE: DATA FIELDS

    public string Platzhalter
    {
        get { return GetString(PlatzhalterFieldID); }
        set { this[PlatzhalterFieldID] = value; }
    }
    
    public short Mandant
    {
        get { return GetInt16(MandantFieldID); }
        set { this[MandantFieldID] = value; }
    }
    
    public string Bezeichnung
    {
        // Returns null when the column holds no value; BezeichnungValue below reads the same field
        // without the nullable wrapper.
        get { return GetNullableString(BezeichnungFieldID); }
        set { this[BezeichnungFieldID] = value; }
    }

    [HiddenForDataBinding]
    [Browsable(false)]
    public string BezeichnungValue
    {
        get { return GetString(BezeichnungFieldID); }
    }

    public decimal? Wert
    {
        get { return GetNullableDecimal(WertFieldID); }
        set { this[WertFieldID] = value; }
    }

    [HiddenForDataBinding]
    [Browsable(false)]
    public decimal WertValue
    {
        // Non-nullable read of Wert for callers that need a plain decimal; what it yields for a
        // null column is decided by GetDecimal.
        get { return GetDecimal(WertFieldID); }
    }

    public bool Fixwert
    {
        // Flags are stored as short: true is written as -1 and false as 0. Convert.ToBoolean
        // treats any nonzero value as true, so a stored 1 also reads as true.
        get { return Convert.ToBoolean(GetInt16(FixwertFieldID)); }
        set { if (value) this[FixwertFieldID] = (short) (-1); else this[FixwertFieldID] = (short) (0); }
    }

    public bool WertAustausch
    {
        get { return Convert.ToBoolean(GetInt16(WertAustauschFieldID)); }
        set { if (value) this[WertAustauschFieldID] = (short) (-1); else this[WertAustauschFieldID] = (short) (0); }
    }

    public bool Vorgabewert
    {
        get { return Convert.ToBoolean(GetInt16(VorgabewertFieldID)); }
        set { if (value) this[VorgabewertFieldID] = (short) (-1); else this[VorgabewertFieldID] = (short) (0); }
    }

    [HiddenForDataBinding]
    [Browsable(false)]
    public byte[] Timestamp
    {
        // Row version used by the data layer; it is hidden from binding and the property grid so
        // that UI edits cannot overwrite it.
        get { return GetBytes(TimestampFieldID); }
        set { this[TimestampFieldID] = value; }
    }

#endregion

#region METHODS

    public override Type EntityType
    {
        get { return typeof(PpsKalkSchemaPlatzhalterItem); }
    }

    /// <summary>
    /// Static constructor. It constructs an item that belongs to the
    /// requested adapter
    /// </summary>
    /// <param name="adapter">The adapter this entity item belong to</param>
    /// <returns>The newly created entity.</returns>
    public static PpsKalkSchemaPlatzhalterItem Create(IEntityAdapter adapter, string platzhalter, short mandant)
    {
        // The item is created in memory only and tied to the adapter; nothing is written until the
        // adapter saves it.
        PpsKalkSchemaPlatzhalterItem result = new PpsKalkSchemaPlatzhalterItem(platzhalter, mandant);
        result.Adapter = adapter;
        return result;
    }

    /// <summary>
    /// This static function fetches an instance of the PpsKalkSchemaPlatzhalterItem type from the database specified by its
    /// adapter. The item is specified by its unique key. Transactions are used
    /// to ensure consistency.
    /// </summary>
    /// <param name="adapter">The adapter used for database access</param>
    /// <returns>A PpsKalkSchemaPlatzhalterItem which has been initialized with the requested data.</returns>
    public static PpsKalkSchemaPlatzhalterItem Fetch(IEntityAdapter adapter, string platzhalter, short mandant)
    {
        // The short overload always reads committed data only.
        return PpsKalkSchemaPlatzhalterItem.Fetch(adapter, platzhalter, mandant, false);
    }

    /// <summary>
    /// This static function fetches an instance of the PpsKalkSchemaPlatzhalterItem type from the database specified by its
    /// adapter. The item is specified by its unique key. 
    /// </summary>
    /// <param name="adapter">The adapter used for database access</param>
    /// <param name="uncommittedSnapshot">True if uncommitted and committed (newest) data should be used</param>
    /// <returns>A PpsKalkSchemaPlatzhalterItem which has been initialized with the requested data.</returns>
    public static PpsKalkSchemaPlatzhalterItem Fetch(IEntityAdapter adapter, string platzhalter, short mandant, bool uncommittedSnapshot)
    {
        QueryParameterList qpl = new QueryParameterList();
        qpl.UncommittedSnapshot = uncommittedSnapshot;
        qpl.AddClauseParameter(PpsKalkSchemaPlatzhalterItem.PlatzhalterFieldID, platzhalter);
        qpl.AddClauseParameter(PpsKalkSchemaPlatzhalterItem.MandantFieldID, mandant);
        // Both key columns are added as clause parameters, so the query matches at most one row.
        return PpsKalkSchemaPlatzhalterItem.Fetch(adapter, qpl);
    }

    /// <summary>
    /// This static function fetches an instance of the PpsKalkSchemaPlatzhalterItem type from the database specified by its
    /// adapter. Transactions are used to ensure consistency.
    /// </summary>
    /// <param name="adapter">The adapter used for database access</param>
    /// <returns>A PpsKalkSchemaPlatzhalterItem which has been initialized with the requested data.</returns>
    public static PpsKalkSchemaPlatzhalterItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
        return adapter.Fetch<PpsKalkSchemaPlatzhalterItem>(parameters);
    }

    /// <summary>
    /// This static function deletes an instance of the PpsKalkSchemaPlatzhalterItem type
    /// </summary>
    /// <param name="adapter">The adapter used for database access</param>
    public static bool Delete(IEntityAdapter adapter, string platzhalter, short mandant)
    {
        // Only the key is needed to delete, so a bare item is built instead of fetching the row
        // first.
        PpsKalkSchemaPlatzhalterItem entity = new PpsKalkSchemaPlatzhalterItem(platzhalter, mandant);
        var result = adapter.TryDelete(entity);
        // A failed delete gives false instead of throwing; the reason is lost to the caller.
        return result.IsSucceeded;
    }

    /// <summary>
    /// Placeholders have no contained child sets, so there are no child keys to keep in step.
    /// </summary>
    protected override void UpdateConstrainedData(IEntityItem childEntity)
    {
    }

#endregion // METHODS

}
}
