using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  /// <summary>
  /// Set (collection) for <see cref="SammelmappenItem"/> instances.
  /// </summary>
  [Serializable]
  public class SammelmappenSet : EntitySet<SammelmappenItem>
  {
    /// <summary>
    /// Constructs a new SammelmappenSet.
    /// </summary>
    public SammelmappenSet()
    {
    }

    /// <inheritdoc cref="EntitySetBase.EntityType" />
    public override Type EntityType
    {
      get { return typeof(SammelmappenItem); }
    }

    /// <summary>
    /// Fetches a collection of SammelmappenItem instances.
    /// </summary>
    /// <param name="adapter">Adapter that should be used to access the data store.</param>
    /// <param name="mandant">mandant.</param>
    /// <returns>SammelmappenSet containing matching instances.</returns>
    public static SammelmappenSet Fetch(IEntityAdapter adapter, Int16 mandant)
    {
      // Passing false keeps this overload to committed data only; callers who need rows written
      // earlier in the open transaction must use the three-argument overload.
      return SammelmappenSet.Fetch(adapter, mandant, false);
    }
    /// <summary>
    /// Fetches a collection of SammelmappenItem instances, using the specified uncommittedSnapshot parameter.
    /// </summary>
    /// <param name="adapter">The entity adapter that will be used for data service operations.</param>
    /// <param name="mandant">mandant.</param>
    /// <param name="uncommittedSnapshot">if set to <c>true</c>, uncommitted changes from the current transaction can be included in fetch results.</param>
    /// <returns>SammelmappenSet containing matching instances.</returns>
    public static SammelmappenSet Fetch(IEntityAdapter adapter, Int16 mandant, Boolean uncommittedSnapshot)
    {
      QueryParameterList parameters = new QueryParameterList();
      parameters.UncommittedSnapshot = uncommittedSnapshot;

      // The clause name is a literal here rather than SammelmappenItem.MandantFieldID; both read
      // "Mandant", so renaming one without the other would make the filter name a field the item
      // does not expose.
      parameters.AddClauseParameter("Mandant", mandant);

      // All filtering is carried by the parameter list, so the set holds every folder row of the
      // given tenant and nothing narrower.
      return SammelmappenSet.Fetch(adapter, parameters);
    }
    /// <summary>
    /// Fetches a collection of SammelmappenItem instances, using the specified query parameters.
    /// </summary>
    /// <param name="adapter">The entity adapter that will be used for data service operations.</param>
    /// <param name="parameters">Query parameters.</param>
    /// <returns>SammelmappenSet containing matching instances.</returns>
    public static SammelmappenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      return adapter.Fetch<SammelmappenSet>(parameters);
    }

    /// <summary>
    /// Finds the item from the set with the specified key values.
    /// </summary>
    /// <param name="iD">iD.</param>
    /// <param name="mandant">mandant.</param>
    /// <returns>Instance with the specified key values, or an empty reference (VB: Nothing) if no items with matching key values were found.</returns>
    /// <remarks>The search includes deleted items.</remarks>
    public SammelmappenItem FindItem(Int32 iD, Int16 mandant)
    {
      PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();
      // Both key parts are matched, so an ID alone does not identify a folder entry; the same ID
      // under another tenant is a different item.
      predicateProperties.AddEquals(SammelmappenItem.IDFieldID, iD);
      predicateProperties.AddEquals(SammelmappenItem.MandantFieldID, mandant);

      // FindFirst searches only what this set already holds and makes no data store call, so an
      // item absent from the loaded set is reported as not found even if it exists.
      return this.FindFirst(predicateProperties);
    }

  }
}
