/*
 * Typed collection of TempGSProtokollItem rows. They are loaded through the adapter with Mandant
 * as the only clause parameter, and the shorter Fetch overloads just fill in defaults and build
 * the parameter list before delegating.
 */
using System;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.Core.ComponentModel;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Contains a collection of TempGSProtokollItem objects. The ItemType is TempGSProtokollItem.
	/// </summary>
	[Serializable()]
	public class TempGSProtokollSet : EntitySet<TempGSProtokollItem>
	{
		#region Class Methods
		public TempGSProtokollSet()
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
				return typeof(TempGSProtokollItem);
			}
		}
		#endregion
		#region Class Fetch Methods
		public static TempGSProtokollSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Defaults uncommittedSnapshot to false.
			return TempGSProtokollSet.Fetch(adapter, mandant, false);
		}
		public static TempGSProtokollSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// This is the only clause parameter, named by TempGSProtokollItem.MandantFieldID.
			parameters.AddClauseParameter(TempGSProtokollItem.MandantFieldID, mandant);
			return TempGSProtokollSet.Fetch(adapter, parameters);
		}
		public static TempGSProtokollSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempGSProtokollSet>(parameters);
		}
		#endregion
	}
}
