/*
 * Loads and searches collections of ProjekteItem records. The static Fetch overloads filter by
 * Mandant through a QueryParameterList passed to adapter.Fetch. FindItem searches the loaded items
 * by Mandant and Projektnummer.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class ProjekteSet : EntitySet<ProjekteItem>
	{
		///<summary> Creates an empty <b>ProjekteSet</b> instance.</summary>
		public ProjekteSet() { }

		public override Type EntityType { get { return typeof(ProjekteItem); } }

		/// <summary>
		/// Shortcut for the Mandant-only query with uncommittedSnapshot set to false.
		/// </summary>
		public static ProjekteSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		public static ProjekteSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		public static ProjekteSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ProjekteSet>(parameters);
		}

		/// <summary>
		/// Returns an item only when both Mandant and Projektnummer match the arguments. No adapter
		/// call is made.
		/// </summary>
		public ProjekteItem FindItem(
			short mandant,string projektnummer)
		{
			Core.ComponentModel.PredicatePropertyCollection predicate = new Core.ComponentModel.PredicatePropertyCollection();
			predicate.AddEquals("Mandant", mandant);
			predicate.AddEquals("Projektnummer", projektnummer);
			return FindFirst(predicate);
		}
	}
}
