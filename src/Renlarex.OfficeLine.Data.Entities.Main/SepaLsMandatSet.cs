using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  /// <summary>
  /// Set (collection) for <see cref="SepaLsMandatItem"/> instances.
  /// </summary>
  [Serializable]
  public class SepaLsMandatSet : EntitySet<SepaLsMandatItem>
  {
    /// <summary>
    /// Constructs a new SepaLsMandatSet.
    /// </summary>
    public SepaLsMandatSet()
    {
    }

    /// <inheritdoc cref="EntitySetBase.EntityType" />
    public override Type EntityType
    {
      get { return typeof(SepaLsMandatItem); }
    }

    /// <summary>
    /// Fetches a collection of SepaLsMandatItem instances.
    /// </summary>
    /// <param name="adapter">Adapter that should be used to access the data store.</param>
    /// <param name="mandant">mandant.</param>
    /// <returns>SepaLsMandatSet containing matching instances.</returns>
    public static SepaLsMandatSet Fetch(IEntityAdapter adapter, Int16 mandant)
    {
      // Defaults to committed data only for the tenant's mandates.
      return SepaLsMandatSet.Fetch(adapter, mandant, false);
    }
    /// <summary>
    /// Fetches a collection of SepaLsMandatItem instances, using the specified uncommittedSnapshot parameter.
    /// </summary>
    /// <param name="adapter">The entity adapter that will be used for data service operations.</param>
    /// <param name="mandant">mandant.</param>
    /// <param name="uncommittedSnapshot">if set to <c>true</c>, uncommitted changes from the current transaction can be included in fetch results.</param>
    /// <returns>SepaLsMandatSet containing matching instances.</returns>
    public static SepaLsMandatSet Fetch(IEntityAdapter adapter, Int16 mandant, Boolean uncommittedSnapshot)
    {
      QueryParameterList parameters = new QueryParameterList();
      parameters.UncommittedSnapshot = uncommittedSnapshot;

      // The literal "Mandant" must stay equal to SepaLsMandatItem.MandantFieldID, or the filter
      // names a different field than the item.
      parameters.AddClauseParameter("Mandant", mandant);

      // The set is limited only by tenant, so it holds every mandate of that tenant.
      return SepaLsMandatSet.Fetch(adapter, parameters);
    }
    /// <summary>
    /// Fetches a collection of SepaLsMandatItem instances, using the specified query parameters.
    /// </summary>
    /// <param name="adapter">The entity adapter that will be used for data service operations.</param>
    /// <param name="parameters">Query parameters.</param>
    /// <returns>SepaLsMandatSet containing matching instances.</returns>
    public static SepaLsMandatSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      return adapter.Fetch<SepaLsMandatSet>(parameters);
    }

    /// <summary>
    /// Finds the item from the set with the specified key values.
    /// </summary>
    /// <param name="id">id.</param>
    /// <param name="mandant">mandant.</param>
    /// <returns>Instance with the specified key values, or an empty reference (VB: Nothing) if no items with matching key values were found.</returns>
    /// <remarks>The search includes deleted items.</remarks>
    public SepaLsMandatItem FindItem(Int32 id, Int16 mandant)
    {
      PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();
      // The key constant is the lower-case idFieldID, matching the "id" field name, not the Id
      // property name.
      predicateProperties.AddEquals(SepaLsMandatItem.idFieldID, id);
      predicateProperties.AddEquals(SepaLsMandatItem.MandantFieldID, mandant);

      // Searches only the loaded set without a data store call; both the id and the tenant must
      // match.
      return this.FindFirst(predicateProperties);
    }

  }
}
