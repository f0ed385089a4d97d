using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  /// <summary>
  /// Set (collection) for <see cref="SchwellenpreisListeItem"/> instances.
  /// </summary>
  [Serializable]
  public class SchwellenpreisListeSet : EntitySet<SchwellenpreisListeItem>
  {
    /// <summary>
    /// Constructs a new SchwellenpreisListeSet.
    /// </summary>
    public SchwellenpreisListeSet()
    {
    }

    /// <inheritdoc cref="EntitySetBase.EntityType" />
    public override Type EntityType
    {
      get { return typeof(SchwellenpreisListeItem); }
    }

    /// <summary>
    /// Fetches a collection of SchwellenpreisListeItem instances.
    /// </summary>
    /// <param name="adapter">Adapter that should be used to access the data store.</param>
    /// <returns>SchwellenpreisListeSet containing matching instances.</returns>
    public static SchwellenpreisListeSet Fetch(IEntityAdapter adapter)
    {
      // Defaults to committed data only; there is no tenant filter, so every price list row is
      // returned.
      return SchwellenpreisListeSet.Fetch(adapter, false);
    }
    /// <summary>
    /// Fetches a collection of SchwellenpreisListeItem instances, using the specified uncommittedSnapshot parameter.
    /// </summary>
    /// <param name="adapter">The entity adapter that will be used for data service operations.</param>
    /// <param name="uncommittedSnapshot">if set to <c>true</c>, uncommitted changes from the current transaction can be included in fetch results.</param>
    /// <returns>SchwellenpreisListeSet containing matching instances.</returns>
    public static SchwellenpreisListeSet Fetch(IEntityAdapter adapter, Boolean uncommittedSnapshot)
    {
      QueryParameterList parameters = new QueryParameterList();
      // No clause parameter is added, so the result is the whole table, limited only by what the
      // adapter applies itself.
      parameters.UncommittedSnapshot = uncommittedSnapshot;

      return SchwellenpreisListeSet.Fetch(adapter, parameters);
    }
    /// <summary>
    /// Fetches a collection of SchwellenpreisListeItem instances, using the specified query parameters.
    /// </summary>
    /// <param name="adapter">The entity adapter that will be used for data service operations.</param>
    /// <param name="parameters">Query parameters.</param>
    /// <returns>SchwellenpreisListeSet containing matching instances.</returns>
    public static SchwellenpreisListeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      // Any further filtering must be supplied by the caller in the parameter list.
      return adapter.Fetch<SchwellenpreisListeSet>(parameters);
    }

    /// <summary>
    /// Finds the item from the set with the specified key values.
    /// </summary>
    /// <param name="tANAutoIncr">tANAutoIncr.</param>
    /// <returns>Instance with the specified key values, or an empty reference (VB: Nothing) if no items with matching key values were found.</returns>
    /// <remarks>The search includes deleted items.</remarks>
    public SchwellenpreisListeItem FindItem(Int32 tANAutoIncr)
    {
      // TANAutoIncr alone is the key, so a single field comparison is enough; the search stays
      // within this loaded set and makes no data store call.
      return this.FindFirst(SchwellenpreisListeItem.TANAutoIncrFieldID, tANAutoIncr);
    }

  }
}
