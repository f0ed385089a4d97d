using System;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
/// <summary>
/// Collection of stored calculations, normally all those of one client company.
/// </summary>
[Serializable]
public class PpsKalkulationenSet : EntitySet<PpsKalkulationenItem>
{
#region CONSTRUCTORS

    /// <summary>
    /// Construct a new PpsKalkulationenSet
    /// </summary>
    public PpsKalkulationenSet() : base()
    {
    }

#endregion

#region ENTITY SET CLASS INTERFACE: FIELDS

    public override Type EntityType
    {
        get { return typeof(PpsKalkulationenItem); }
    }

#endregion

#region METHODS

    /// <summary>
    /// This static function constructs a set of PpsKalkulationenItem objects. It retrieves all
    /// objects from the database specified by its adapter. 
    /// </summary>
    /// <param name="adapter">The adapter used for database access</param>
    /// <returns>A PpsKalkulationenSet.</returns>
    public static PpsKalkulationenSet Fetch(IEntityAdapter adapter, short mandant)
    {
        // Reads committed data only; use the three-argument overload to include uncommitted rows.
        return PpsKalkulationenSet.Fetch(adapter, mandant, false);
    }

    /// <summary>
    /// This static function constructs a set of PpsKalkulationenItem objects. It retrieves all
    /// objects from the database specified by its adapter. 
    /// </summary>
    /// <param name="adapter">The adapter used for database access</param>
    /// <param name="uncommittedSnapshot">True if uncommitted and committed (newest) data should be used</param>
    /// <returns>A PpsKalkulationenSet.</returns>
    public static PpsKalkulationenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
    {
        QueryParameterList qpl = new QueryParameterList();
        qpl.UncommittedSnapshot = uncommittedSnapshot;
        // The literal must match PpsKalkulationenItem.MandantFieldID.
        qpl.AddClauseParameter("Mandant", mandant);
        return PpsKalkulationenSet.Fetch(adapter, qpl);
    }

    /// <summary>
    /// This static function constructs a set of PpsKalkulationenItem objects. It retrieves all
    /// objects from the database specified by its adapter. 
    /// </summary>
    /// <param name="adapter">The adapter used for database access</param>
    /// <returns>A PpsKalkulationenSet.</returns>
    public static PpsKalkulationenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
        return adapter.Fetch<PpsKalkulationenSet>(parameters);
    }

    /// <summary>
    /// Returns the PpsKalkulationenItem specified by its unique key
    /// </summary>
    /// <returns>a PpsKalkulationenItem if this key is in the set and null otherwise</returns>
    public PpsKalkulationenItem FindItem(int kalkId, int kalkIndex, short mandant)
    {
        // Searches only the loaded items, with no database access. It returns null if no item has
        // this key.
        PredicatePropertyCollection pkKey = new PredicatePropertyCollection();
        pkKey.AddEquals("KalkId", kalkId);
        pkKey.AddEquals("KalkIndex", kalkIndex);
        pkKey.AddEquals("Mandant", mandant);
        return FindFirst(pkKey);
    }

#endregion

}
}
