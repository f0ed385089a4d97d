/*
 * Holds tax statement rows as an EntitySet that is loaded through an IEntityAdapter. FindItem then
 * searches the loaded rows by the ID and ConnID pair. The two parameterless Fetch overloads add no
 * clauses, so only a caller-built QueryParameterList narrows the load.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.Core;
	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data;

	[Serializable]
	public class TempSteuernachweisSet : EntitySet<TempSteuernachweisItem>
	{
		
		public TempSteuernachweisSet()
		{}

		#region Properties setters/getters + HasProp + GetValue/SetValue methods

		#region TEntity Methods

		/// <summary>
		/// Gets the type of this EntitySetItem.
		/// </summary>
		public override Type EntityType
		{
			// Reports the item type, matching the EntitySet type argument.
			get { return typeof(TempSteuernachweisItem); }
		}
		#endregion
		#endregion
		
		public static TempSteuernachweisSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter, false);
		}

		public static TempSteuernachweisSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			// No clauses are added here; only uncommittedSnapshot is carried into the query.
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}

		public static TempSteuernachweisSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempSteuernachweisSet>(parameters);
		}

		public TempSteuernachweisItem FindItem(int iD, int connID)
		{
			// Matches the same ID and ConnID pair as the item class Fetch and Delete, but only
			// among items already loaded, with no adapter call.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals(TempSteuernachweisItem.IDFieldID, iD);
			predicates.AddEquals(TempSteuernachweisItem.ConnIDFieldID, connID);
			return base.FindFirst(predicates);

		}

	}
}
