using System;
using System.ComponentModel;
using System.Xml.Serialization;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
/// <summary>
/// One line of a calculation scheme, keyed by scheme name, position id and client company.
/// </summary>
[Serializable]
public class PpsKalkSchemaPosItem : EntityItem
{
#region CONSTANTS

public const string KalkSchemaFieldID = "KalkSchema";

public const string SchemaPosIdFieldID = "SchemaPosId";

public const string MandantFieldID = "Mandant";

public const string SchemaPosFieldID = "SchemaPos";

public const string EbeneFieldID = "Ebene";

public const string VariableFieldID = "Variable";

public const string FormelFieldID = "Formel";

public const string BezeichnungFieldID = "Bezeichnung";

public const string PositionstypFieldID = "Positionstyp";

public const string DetailsFieldID = "Details";

public const string TextAenderbarFieldID = "TextAenderbar";

public const string WertAenderbarFieldID = "WertAenderbar";

public const string ParameterAenderbarFieldID = "ParameterAenderbar";

public const string FormelAenderbarFieldID = "FormelAenderbar";

public const string PlatzhalterFieldID = "Platzhalter";

public const string TimestampFieldID = "Timestamp";

#endregion

#region CONSTRUCTORS

    /// <summary>
    /// Constructs a new PpsKalkSchemaPosItem.
    /// </summary>
    public PpsKalkSchemaPosItem() : base()
    {
    }

    /// <summary>
    /// Constructs a new PpsKalkSchemaPosItem.
    /// </summary>
    public PpsKalkSchemaPosItem(string kalkSchema, int schemaPosId, short mandant)
        : base()
    {
        // Sets only the three key fields; every other field stays unset.
        KalkSchema = kalkSchema;
        SchemaPosId = schemaPosId;
        Mandant = mandant;
    }

    /// <summary>
    /// Clone constructor.
    /// It creates a new PpsKalkSchemaPosItem and initializes its data to the data
    /// of the the source item. It does not reference the object it inherits from!
    /// </summary>
    /// <param name="source">The PpsKalkSchemaPosItem to clone</param>
    public PpsKalkSchemaPosItem(PpsKalkSchemaPosItem source) : base()
    {
        Clone(source);
        // The copy gets SchemaPosId 0, so it is not a second row with the source's key. A real id
        // must be assigned before it is saved.
        SchemaPosId = 0;
    }

#endregion

#region ENTITY ITEM CLASS INTERFACE: DATA FIELDS

    public string KalkSchema
    {
        get { return GetString(KalkSchemaFieldID); }
        set { this[KalkSchemaFieldID] = value; }
    }
    
    public int SchemaPosId
    {
        get { return GetInt32(SchemaPosIdFieldID); }
        set { this[SchemaPosIdFieldID] = value; }
    }
    
    public short Mandant
    {
        get { return GetInt16(MandantFieldID); }
        set { this[MandantFieldID] = value; }
    }
    
    /// <summary>
    /// SchemaPos is a plain field outside the key, separate from the key field SchemaPosId.
    /// </summary>
    public short SchemaPos
    {
        get { return GetInt16(SchemaPosFieldID); }
        set { this[SchemaPosFieldID] = value; }
    }
    
    public short Ebene
    {
        get { return GetInt16(EbeneFieldID); }
        set { this[EbeneFieldID] = value; }
    }
    
    public string Variable
    {
        get { return GetString(VariableFieldID); }
        set { this[VariableFieldID] = value; }
    }
    
    public string Formel
    {
        // Null means no formula is stored; FormelValue gives the plain string form of the same
        // field.
        get { return GetNullableString(FormelFieldID); }
        set { this[FormelFieldID] = value; }
    }

    [HiddenForDataBinding]
    [Browsable(false)]
    public string FormelValue
    {
        get { return GetString(FormelFieldID); }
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
    
    public string Positionstyp
    {
        get { return GetNullableString(PositionstypFieldID); }
        set { this[PositionstypFieldID] = value; }
    }

    [HiddenForDataBinding]
    [Browsable(false)]
    public string PositionstypValue
    {
        get { return GetString(PositionstypFieldID); }
    }

    public bool Details
    {
        get { return Convert.ToBoolean(GetInt16(DetailsFieldID)); }
        // True is stored as -1 and false as 0, the same convention as the other flag fields in
        // these entities.
        set { if (value) this[DetailsFieldID] = (short) (-1); else this[DetailsFieldID] = (short) (0); }
    }

    public bool TextAenderbar
    {
        get { return Convert.ToBoolean(GetInt16(TextAenderbarFieldID)); }
        set { if (value) this[TextAenderbarFieldID] = (short) (-1); else this[TextAenderbarFieldID] = (short) (0); }
    }

    public bool WertAenderbar
    {
        get { return Convert.ToBoolean(GetInt16(WertAenderbarFieldID)); }
        set { if (value) this[WertAenderbarFieldID] = (short) (-1); else this[WertAenderbarFieldID] = (short) (0); }
    }

    public bool ParameterAenderbar
    {
        get { return Convert.ToBoolean(GetInt16(ParameterAenderbarFieldID)); }
        set { if (value) this[ParameterAenderbarFieldID] = (short) (-1); else this[ParameterAenderbarFieldID] = (short) (0); }
    }

    public bool FormelAenderbar
    {
        get { return Convert.ToBoolean(GetInt16(FormelAenderbarFieldID)); }
        set { if (value) this[FormelAenderbarFieldID] = (short) (-1); else this[FormelAenderbarFieldID] = (short) (0); }
    }
    
    public string Platzhalter
    {
        // Placeholder reference of this position; it may be null when the position uses no
        // placeholder.
        get { return GetNullableString(PlatzhalterFieldID); }
        set { this[PlatzhalterFieldID] = value; }
    }

    [HiddenForDataBinding]
    [Browsable(false)]
    public string PlatzhalterValue
    {
        get { return GetString(PlatzhalterFieldID); }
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
        get { return typeof(PpsKalkSchemaPosItem); }
    }

    /// <summary>
    /// Static constructor. It constructs an item that belongs to the
    /// requested adapter
    /// </summary>
    /// <param name="adapter">The adapter this entity item belong to</param>
    /// <returns>The newly created entity.</returns>
    public static PpsKalkSchemaPosItem Create(IEntityAdapter adapter, string kalkSchema, int schemaPosId, short mandant)
    {
        // In-memory item bound to the adapter; it is not persisted until saved.
        PpsKalkSchemaPosItem result = new PpsKalkSchemaPosItem(kalkSchema, schemaPosId, mandant);
        result.Adapter = adapter;
        return result;
    }

    /// <summary>
    /// This static function fetches an instance of the PpsKalkSchemaPosItem type from the database specified by its
    /// adapter. The item is specified by its unique key. Transactions are used
    /// to ensure consistency.
    /// </summary>
    /// <param name="adapter">The adapter used for database access</param>
    /// <returns>A PpsKalkSchemaPosItem which has been initialized with the requested data.</returns>
    public static PpsKalkSchemaPosItem Fetch(IEntityAdapter adapter, string kalkSchema, int schemaPosId, short mandant)
    {
        return PpsKalkSchemaPosItem.Fetch(adapter, kalkSchema, schemaPosId, mandant, false);
    }

    /// <summary>
    /// This static function fetches an instance of the PpsKalkSchemaPosItem type from the database specified by its
    /// adapter. The item is specified by its unique key. 
    /// </summary>
    /// <param name="adapter">The adapter used for database access</param>
    /// <param name="uncommittedSnapshot">True if uncommitted and committed (newest) data should be used</param>
    /// <returns>A PpsKalkSchemaPosItem which has been initialized with the requested data.</returns>
    public static PpsKalkSchemaPosItem Fetch(IEntityAdapter adapter, string kalkSchema, int schemaPosId, short mandant, bool uncommittedSnapshot)
    {
        QueryParameterList qpl = new QueryParameterList();
        qpl.UncommittedSnapshot = uncommittedSnapshot;
        qpl.AddClauseParameter(PpsKalkSchemaPosItem.KalkSchemaFieldID, kalkSchema);
        qpl.AddClauseParameter(PpsKalkSchemaPosItem.SchemaPosIdFieldID, schemaPosId);
        qpl.AddClauseParameter(PpsKalkSchemaPosItem.MandantFieldID, mandant);
        // All three key columns are given, so the query matches at most one position.
        return PpsKalkSchemaPosItem.Fetch(adapter, qpl);
    }

    /// <summary>
    /// This static function fetches an instance of the PpsKalkSchemaPosItem type from the database specified by its
    /// adapter. Transactions are used to ensure consistency.
    /// </summary>
    /// <param name="adapter">The adapter used for database access</param>
    /// <returns>A PpsKalkSchemaPosItem which has been initialized with the requested data.</returns>
    public static PpsKalkSchemaPosItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
        return adapter.Fetch<PpsKalkSchemaPosItem>(parameters);
    }

    /// <summary>
    /// This static function deletes an instance of the PpsKalkSchemaPosItem type
    /// </summary>
    /// <param name="adapter">The adapter used for database access</param>
    public static bool Delete(IEntityAdapter adapter, string kalkSchema, int schemaPosId, short mandant)
    {
        // Delete needs only the key, so no fetch happens first. The result is false on failure
        // instead of an exception.
        PpsKalkSchemaPosItem entity = new PpsKalkSchemaPosItem(kalkSchema, schemaPosId, mandant);
        var result = adapter.TryDelete(entity);
        return result.IsSucceeded;
    }

    /// <summary>
    /// Positions contain no child sets, so there are no keys to propagate.
    /// </summary>
    protected override void UpdateConstrainedData(IEntityItem childEntity)
    {
    }

#endregion // METHODS

}
}
