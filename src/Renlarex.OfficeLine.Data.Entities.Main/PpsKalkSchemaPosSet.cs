using System;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
/// <summary>
/// Collection of scheme positions, loaded either for a whole client company or for a single scheme.
/// </summary>
[Serializable]
public class PpsKalkSchemaPosSet : EntitySet<PpsKalkSchemaPosItem>
{
#region CONSTRUCTORS

    /// <summary>
    /// Construct a new PpsKalkSchemaPosSet
    /// </summary>
    public PpsKalkSchemaPosSet() : base()
    {
    }

#endregion

#region ENTITY SET CLASS INTERFACE: FIELDS

    public override Type EntityType
    {
        get { return typeof(PpsKalkSchemaPosItem); }
    }

#endregion

#region METHODS

    public static PpsKalkSchemaPosSet Fetch(IEntityAdapter adapter, short mandant)
    {
        return PpsKalkSchemaPosSet.Fetch(adapter, mandant, false);
    }

    public static PpsKalkSchemaPosSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
    {
        QueryParameterList qpl = new QueryParameterList();
        qpl.UncommittedSnapshot = uncommittedSnapshot;
        // The literal must match PpsKalkSchemaPosItem.MandantFieldID.
        qpl.AddClauseParameter("Mandant", mandant);
        return PpsKalkSchemaPosSet.Fetch(adapter, qpl);
    }

    public static PpsKalkSchemaPosSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
        return adapter.Fetch<PpsKalkSchemaPosSet>(parameters);
    }

    /// <summary>
    /// Returns the PpsKalkSchemaPosItem specified by its unique key
    /// </summary>
    /// <returns>a PpsKalkSchemaPosItem if this key is in the set and null otherwise</returns>
    public PpsKalkSchemaPosItem FindItem(string kalkSchema, int schemaPosId, short mandant)
    {
        // Searches only the loaded items and returns null when the key is not present.
        PredicatePropertyCollection pkKey = new PredicatePropertyCollection();
        pkKey.AddEquals("KalkSchema", kalkSchema);
        pkKey.AddEquals("SchemaPosId", schemaPosId);
        pkKey.AddEquals("Mandant", mandant);
        return FindFirst(pkKey);
    }

    /// <summary>
    /// This static function constructs a set of PpsKalkSchemaPosItem objects. It retrieves all
    /// objects of the given calculation scheme from the database specified by its adapter.
    /// </summary>
    /// <param name="adapter">The adapter used for database access</param>
    /// <returns>A PpsKalkSchemaPosSet.</returns>
    public static PpsKalkSchemaPosSet Fetch(IEntityAdapter adapter, string kalkSchema, short mandant, bool uncommittedSnapshot)
    {
        // Filters by scheme and client company, so the set holds every position of one scheme. The
        // caller chooses the snapshot mode.
        QueryParameterList qpl = new QueryParameterList();
        qpl.UncommittedSnapshot = uncommittedSnapshot;
        qpl.AddClauseParameter("KalkSchema", kalkSchema);
        qpl.AddClauseParameter("Mandant", mandant);
        return PpsKalkSchemaPosSet.Fetch(adapter, qpl);
    }

#endregion

}
}
