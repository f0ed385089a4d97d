using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region EKVorgaengeSet

	/// <summary>
	/// Provides access to the EK_Vorgaenge-Business-Entity.
	/// </summary>
	[Serializable]
	public class EKVorgaengeSet : EntitySet<EKVorgaengeItem>
	{
	#region EKVorgaengeSet

	/// <summary>
	/// Initializes a new instance of the <see cref="EKVorgaengeSet"/> class.
	/// </summary>
	public EKVorgaengeSet()
	{
	}
	#endregion

	#region EKVorgaengeSet: Overridables

	/// <summary>
	/// Gets the type of the entity.
	/// </summary>
	/// <value>The type of the entity.</value>
	public override Type EntityType
	{
		// Reports the item type so the adapter builds one transaction per row.
		get { return typeof(EKVorgaengeItem); }
	}

	#endregion


	#region Factory Methods

	/// <summary>
	/// Fetches all <see cref="EKVorgaengeItem">EKVorgaengeItem</see> records belonging to the specified tenant.
	/// </summary>
	/// <param name="adapter">The IEntityAdapter to be used to fetch the entities.</param>
	/// <param name="mandant">The Mandant.</param>
	public static EKVorgaengeSet Fetch(IEntityAdapter adapter, short mandant)
	{
		return Fetch(adapter, mandant, false);
	}

	/// <summary>
	/// Fetches all <see cref="EKVorgaengeItem">EKVorgaengeItem</see> records belonging to the specified tenant.
	/// </summary>
	/// <param name="adapter">The IEntityAdapter to be used to fetch the entities.</param>
	/// <param name="mandant">The Mandant.</param>
	public static EKVorgaengeSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
	{
		QueryParameterList parameters = new QueryParameterList();
		parameters.UncommittedSnapshot = uncommittedSnapshot;
		// Returns every transaction of the tenant; related line items are not loaded until each
		// item's RelatedEKVorgaengePositionen is read.
		parameters.AddClauseParameter(EKVorgaengeItem.MandantFieldID, mandant);
		return Fetch(adapter, parameters);
	}

	/// <summary>
	/// Fetches all <see cref="EKVorgaengeItem">EKVorgaengeItem</see> records corresponding to the specified query.
	/// </summary>
	/// <param name="adapter">The IEntityAdapter to be used to fetch the entities.</param>
	/// <param name="parameters">The QueryParameterList.</param>
	public static EKVorgaengeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
	{
		return (EKVorgaengeSet)(adapter.Fetch<EKVorgaengeSet>(parameters));
	}

	/// <summary>
	/// Finds the specified EKVorgaengeItem entity in the set.
	/// </summary>
			/// <param name="mandant">The Mandant of the item to find.</param>
			/// <param name="vorID">The VorID of the item to find.</param>
	public EKVorgaengeItem FindItem(short mandant, int vorID)
	{
		// Searches only the loaded transactions; no query is sent.
		PredicatePropertyCollection properties = new PredicatePropertyCollection();

		properties.AddEquals(EKVorgaengeItem.MandantFieldID, mandant);
		properties.AddEquals(EKVorgaengeItem.VorIDFieldID, vorID);

		// With tenant and VorID given, at most one transaction matches.
		return this.FindFirst(properties);
	}
	#endregion
	}
	#endregion
}
