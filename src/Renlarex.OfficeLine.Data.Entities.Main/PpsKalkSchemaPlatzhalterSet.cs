using System;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
/// <summary>
/// Loaded collection of placeholder items, normally holding all placeholders of one client company.
/// </summary>
[Serializable]
public class PpsKalkSchemaPlatzhalterSet : EntitySet<PpsKalkSchemaPlatzhalterItem>
{
#region CONSTRUCTORS

    /// <summary>
    /// Construct a new PpsKalkSchemaPlatzhalterSet
    /// </summary>
    public PpsKalkSchemaPlatzhalterSet() : base()
    {
    }

#endregion

#region ENTITY SET CLASS INTERFACE: FIELDS

    public override Type EntityType
    {
        get { return typeof(PpsKalkSchemaPlatzhalterItem); }
    }

#endregion

#region METHODS

    /// <summary>
    /// This static function constructs a set of PpsKalkSchemaPlatzhalterItem objects. It retrieves all
    /// objects from the database specified by its adapter. 
    /// </summary>
    /// <param name="adapter">The adapter used for database access</param>
    /// <returns>A PpsKalkSchemaPlatzhalterSet.</returns>
    public static PpsKalkSchemaPlatzhalterSet Fetch(IEntityAdapter adapter, short mandant)
    {
        // Reads committed data only; pass true to the three-argument overload to also see
        // uncommitted rows.
        return PpsKalkSchemaPlatzhalterSet.Fetch(adapter, mandant, false);
    }

    /// <summary>
    /// This static function constructs a set of PpsKalkSchemaPlatzhalterItem objects. It retrieves all
    /// objects from the database specified by its adapter. 
    /// </summary>
    /// <param name="adapter">The adapter used for database access</param>
    /// <param name="uncommittedSnapshot">True if uncommitted and committed (newest) data should be used</param>
    /// <returns>A PpsKalkSchemaPlatzhalterSet.</returns>
    public static PpsKalkSchemaPlatzhalterSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
    {
        QueryParameterList qpl = new QueryParameterList();
        qpl.UncommittedSnapshot = uncommittedSnapshot;
        // The literal must match PpsKalkSchemaPlatzhalterItem.MandantFieldID.
        qpl.AddClauseParameter("Mandant", mandant);
        return PpsKalkSchemaPlatzhalterSet.Fetch(adapter, qpl);
    }

    /// <summary>
    /// This static function constructs a set of PpsKalkSchemaPlatzhalterItem objects. It retrieves all
    /// objects from the database specified by its adapter. 
    /// </summary>
    /// <param name="adapter">The adapter used for database access</param>
    /// <returns>A PpsKalkSchemaPlatzhalterSet.</returns>
    public static PpsKalkSchemaPlatzhalterSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
        return adapter.Fetch<PpsKalkSchemaPlatzhalterSet>(parameters);
    }

    /// <summary>
    /// Returns the PpsKalkSchemaPlatzhalterItem specified by its unique key
    /// </summary>
    /// <returns>a PpsKalkSchemaPlatzhalterItem if this key is in the set and null otherwise</returns>
    public PpsKalkSchemaPlatzhalterItem FindItem(string platzhalter, short mandant)
    {
        // Searches only the items already loaded in this set; it never queries the database.
        PredicatePropertyCollection pkKey = new PredicatePropertyCollection();
        pkKey.AddEquals("Platzhalter", platzhalter);
        pkKey.AddEquals("Mandant", mandant);
        // Returns the first match, or null when the key is not in the set. Because the key is
        // unique, at most one item should match.
        return FindFirst(pkKey);
    }

#endregion

}
}
