using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region EKVorgaengePositionenSet

	/// <summary>
	/// Provides access to the EK_VorgaengePositionen-Business-Entity.
	/// </summary>
	[Serializable]
	public class EKVorgaengePositionenSet : EntitySet<EKVorgaengePositionenItem>
	{
	#region EKVorgaengePositionenSet

	/// <summary>
	/// Initializes a new instance of the <see cref="EKVorgaengePositionenSet"/> class.
	/// </summary>
	public EKVorgaengePositionenSet()
	{
	}
	#endregion

	#region EKVorgaengePositionenSet: Overridables

	/// <summary>
	/// Gets the type of the entity.
	/// </summary>
	/// <value>The type of the entity.</value>
	public override Type EntityType
	{
		// Reports the item type so the adapter builds one line item per row.
		get { return typeof(EKVorgaengePositionenItem); }
	}

	#endregion


	#region Factory Methods

	/// <summary>
	/// Fetches all <see cref="EKVorgaengePositionenItem">EKVorgaengePositionenItem</see> records belonging to the specified tenant.
	/// </summary>
	/// <param name="adapter">The IEntityAdapter to be used to fetch the entities.</param>
	/// <param name="mandant">The Mandant.</param>
	public static EKVorgaengePositionenSet Fetch(IEntityAdapter adapter, short mandant)
	{
		return Fetch(adapter, mandant, false);
	}

	/// <summary>
	/// Fetches all <see cref="EKVorgaengePositionenItem">EKVorgaengePositionenItem</see> records belonging to the specified tenant.
	/// </summary>
	/// <param name="adapter">The IEntityAdapter to be used to fetch the entities.</param>
	/// <param name="mandant">The Mandant.</param>
	public static EKVorgaengePositionenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
	{
		QueryParameterList parameters = new QueryParameterList();
		parameters.UncommittedSnapshot = uncommittedSnapshot;
		// Filters on tenant only, so this returns the lines of every transaction in it.
		parameters.AddClauseParameter(EKVorgaengePositionenItem.MandantFieldID, mandant);
		return Fetch(adapter, parameters);
	}

	/// <summary>
	/// Fetches all <see cref="EKVorgaengePositionenItem">EKVorgaengePositionenItem</see> records corresponding to the specified query.
	/// </summary>
	/// <param name="adapter">The IEntityAdapter to be used to fetch the entities.</param>
	/// <param name="parameters">The QueryParameterList.</param>
	public static EKVorgaengePositionenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
	{
		// The filter is whatever the caller put in the list; this overload adds nothing.
		return (EKVorgaengePositionenSet)(adapter.Fetch<EKVorgaengePositionenSet>(parameters));
	}

	/// <summary>
	/// Finds the specified EKVorgaengePositionenItem entity in the set.
	/// </summary>
			/// <param name="mandant">The Mandant of the item to find.</param>
			/// <param name="vorPosID">The VorPosID of the item to find.</param>
	public EKVorgaengePositionenItem FindItem(short mandant, int vorPosID)
	{
		// Searches only the lines already loaded in this set; no query is sent.
		PredicatePropertyCollection properties = new PredicatePropertyCollection();

		properties.AddEquals(EKVorgaengePositionenItem.MandantFieldID, mandant);
		properties.AddEquals(EKVorgaengePositionenItem.VorPosIDFieldID, vorPosID);

		// With the full key at most one line matches.
		return this.FindFirst(properties);
	}
	#endregion
 #region [EKVorgaengePositionenSet] Additional user defined Methods and Functionalities
	/// <summary>
	/// Fetches all <see cref="EKVorgaengePositionenItem">EKVorgaengePositionenItem</see> records belonging to the specified vorID.
	/// </summary>
	/// <param name="adapter">The IEntityAdapter to be used to fetch the entities.</param>
	/// <param name="mandant">The Mandant.</param>
	/// <param name="vorID">The vorID.</param>
	public static EKVorgaengePositionenSet Fetch(IEntityAdapter adapter, short mandant, int vorID, bool uncommittedSnapshot)
	{
		// Used by the parent's related set to load only its own lines; the filter is tenant plus
		// VorID, so lines without a VorID are never returned.
		QueryParameterList parameters = new QueryParameterList();
		parameters.UncommittedSnapshot = uncommittedSnapshot;
		parameters.AddClauseParameter(EKVorgaengePositionenItem.MandantFieldID, mandant);
		// Lines whose VorID column is null never match this clause.
		parameters.AddClauseParameter(EKVorgaengePositionenItem.VorIDFieldID, vorID);

		return Fetch(adapter, parameters);
	}

  #endregion
	}
	#endregion
}
