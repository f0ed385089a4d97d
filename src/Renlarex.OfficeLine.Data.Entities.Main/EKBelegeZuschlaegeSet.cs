using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region EKBelegeZuschlaegeSet

	/// <summary>
	/// Provides access to the EK_BelegeZuschlaege-Business-Entity.
	/// </summary>
	[Serializable]
	public class EKBelegeZuschlaegeSet : EntitySet<EKBelegeZuschlaegeItem>
	{
	#region EKBelegeZuschlaegeSet

	/// <summary>
	/// Initializes a new instance of the <see cref="EKBelegeZuschlaegeSet"/> class.
	/// </summary>
	public EKBelegeZuschlaegeSet()
	{
	}
	#endregion

	#region EKBelegeZuschlaegeSet: Overridables

	/// <summary>
	/// Gets the type of the entity.
	/// </summary>
	/// <value>The type of the entity.</value>
	public override Type EntityType
	{
		// The set reports the item type, not its own type, so the adapter knows which entity to
		// build per row.
		get { return typeof(EKBelegeZuschlaegeItem); }
	}

	#endregion


	#region Factory Methods

	/// <summary>
	/// Fetches all <see cref="EKBelegeZuschlaegeItem">EKBelegeZuschlaegeItem</see> records belonging to the specified tenant.
	/// </summary>
	/// <param name="adapter">The IEntityAdapter to be used to fetch the entities.</param>
	/// <param name="mandant">The Mandant.</param>
	public static EKBelegeZuschlaegeSet Fetch(IEntityAdapter adapter, short mandant)
	{
		return Fetch(adapter, mandant, false);
	}

	/// <summary>
	/// Fetches all <see cref="EKBelegeZuschlaegeItem">EKBelegeZuschlaegeItem</see> records belonging to the specified tenant.
	/// </summary>
	/// <param name="adapter">The IEntityAdapter to be used to fetch the entities.</param>
	/// <param name="mandant">The Mandant.</param>
	public static EKBelegeZuschlaegeSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
	{
		QueryParameterList parameters = new QueryParameterList();
		parameters.UncommittedSnapshot = uncommittedSnapshot;
		// Only Mandant is filtered, so this loads every surcharge of the tenant; an unknown tenant
		// gives an empty set.
		parameters.AddClauseParameter(EKBelegeZuschlaegeItem.MandantFieldID, mandant);
		return Fetch(adapter, parameters);
	}

	/// <summary>
	/// Fetches all <see cref="EKBelegeZuschlaegeItem">EKBelegeZuschlaegeItem</see> records corresponding to the specified query.
	/// </summary>
	/// <param name="adapter">The IEntityAdapter to be used to fetch the entities.</param>
	/// <param name="parameters">The QueryParameterList.</param>
	public static EKBelegeZuschlaegeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
	{
		// Callers building their own QueryParameterList choose the filter; an empty list applies
		// no clause.
		return (EKBelegeZuschlaegeSet)(adapter.Fetch<EKBelegeZuschlaegeSet>(parameters));
	}

	/// <summary>
	/// Finds the specified EKBelegeZuschlaegeItem entity in the set.
	/// </summary>
			/// <param name="belID">The BelID of the item to find.</param>
			/// <param name="zuschlagID">The ZuschlagID of the item to find.</param>
			/// <param name="vorPosID">The VorPosID of the item to find.</param>
			/// <param name="mandant">The Mandant of the item to find.</param>
	public EKBelegeZuschlaegeItem FindItem(int belID, int zuschlagID, int vorPosID, short mandant)
	{
		// FindItem searches only the rows already loaded in this set and sends no query.
		PredicatePropertyCollection properties = new PredicatePropertyCollection();

		properties.AddEquals(EKBelegeZuschlaegeItem.BelIDFieldID, belID);
		properties.AddEquals(EKBelegeZuschlaegeItem.ZuschlagIDFieldID, zuschlagID);
		properties.AddEquals(EKBelegeZuschlaegeItem.VorPosIDFieldID, vorPosID);
		properties.AddEquals(EKBelegeZuschlaegeItem.MandantFieldID, mandant);

		// FindFirst returns the first match; with the full key there is at most one, and with none
		// the result is whatever FindFirst gives for no match.
		return this.FindFirst(properties);
	}
	#endregion
	}
	#endregion
}
