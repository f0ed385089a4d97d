/*
 * Typed collection of TempGRPRessourcenbelegungItem rows. The Fetch overloads load rows through
 * the adapter without adding any clause parameter, and FindItem then picks one of the loaded items
 * by its ConnId and KnotenId pair.
 */
using System;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.Core.ComponentModel;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Contains a collection of TempGRPRessourcenbelegungItem objects. The ItemType is TempGRPRessourcenbelegungItem.
	/// </summary>
	[Serializable()]
	public class TempGRPRessourcenbelegungSet : EntitySet<TempGRPRessourcenbelegungItem>
	{
		#region Class Methods
		public TempGRPRessourcenbelegungSet()
		{
		}
		#endregion
		#region " Entity Properties "
		/// <summary>
		/// Reports the item type, not the set type.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(TempGRPRessourcenbelegungItem);
			}
		}
		#endregion
		#region Class Fetch Methods
		public static TempGRPRessourcenbelegungSet Fetch(IEntityAdapter adapter)
		{
			// Defaults uncommittedSnapshot to false.
			return TempGRPRessourcenbelegungSet.Fetch(adapter, false);
		}
		public static TempGRPRessourcenbelegungSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return TempGRPRessourcenbelegungSet.Fetch(adapter, parameters);
		}
		public static TempGRPRessourcenbelegungSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempGRPRessourcenbelegungSet>(parameters);
		}
		public TempGRPRessourcenbelegungItem FindItem(int connId, string knotenId)
		{
			// The literal names equal ConnIdFieldID and KnotenIdFieldID and must follow them if
			// those change; both predicates are added, and FindFirst is asked for the first item
			// matching them.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals("ConnId", connId);
			predicates.AddEquals("KnotenId", knotenId);
			return this.FindFirst(predicates);
		}
		#endregion
	}
}
