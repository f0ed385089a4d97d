/*
 * Holds tax difference rows as an EntitySet that is loaded through an IEntityAdapter. The item
 * class has no keyed Fetch, so these overloads are the only loading path shown for this entity.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.Core;
	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data;

	[Serializable]
	public class TempSteuerdifferenzSet : EntitySet<TempSteuerdifferenzItem>
	{
		
		public TempSteuerdifferenzSet()
		{}

		#region Properties setters/getters + HasProp + GetValue/SetValue methods

		#region TEntity Methods

		/// <summary>
		/// Gets the type of this EntitySetItem.
		/// </summary>
		public override Type EntityType
		{
			// Reports the item type, as the EntitySet type argument does.
			get { return typeof(TempSteuerdifferenzItem); }
		}
		#endregion
		#endregion
		
		public static TempSteuerdifferenzSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter, false);
		}

		public static TempSteuerdifferenzSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			// No clauses are added, so only the overload that takes a caller's QueryParameterList
			// can narrow the rows.
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}

		public static TempSteuerdifferenzSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempSteuerdifferenzSet>(parameters);
		}

	}
}
