/*
 * Typed collection of TempKonsolidierungFehlerItem rows. The Fetch overloads load rows through the
 * adapter without any clause parameter, and FindItem then picks one of the loaded items by ID.
 */
using System;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.Core.ComponentModel;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Contains a collection of TempKonsolidierungFehlerItem objects. The ItemType is TempKonsolidierungFehlerItem.
	/// </summary>
	[Serializable()]
	public class TempKonsolidierungFehlerSet : EntitySet<TempKonsolidierungFehlerItem>
	{
		#region Class Methods
		public TempKonsolidierungFehlerSet()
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
				return typeof(TempKonsolidierungFehlerItem);
			}
		}
		#endregion
		#region Class Fetch Methods
		public static TempKonsolidierungFehlerSet Fetch(IEntityAdapter adapter)
		{
			// Defaults uncommittedSnapshot to false.
			return TempKonsolidierungFehlerSet.Fetch(adapter, false);
		}
		public static TempKonsolidierungFehlerSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			// No clause parameter is added, so the snapshot flag is the only setting passed to the
			// adapter.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return TempKonsolidierungFehlerSet.Fetch(adapter, parameters);
		}
		public static TempKonsolidierungFehlerSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempKonsolidierungFehlerSet>(parameters);
		}
		public TempKonsolidierungFehlerItem FindItem(int iD)
		{
			// Looks among this set's items by IDFieldID rather than asking the adapter.
			return this.FindFirst(TempKonsolidierungFehlerItem.IDFieldID, iD);
		}
		#endregion
	}
}
