/*
 * Loads and searches collections of ProjekteMaterialplanungItem records. Each static Fetch
 * overload fills a QueryParameterList and passes it on to the overload that takes the list, and
 * that overload calls adapter.Fetch. FindItem searches the items held by the set with an equality
 * predicate and does not use an adapter.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class ProjekteMaterialplanungSet : EntitySet<ProjekteMaterialplanungItem>
	{
		///<summary> Creates an empty <b>ProjekteMaterialplanungSet</b> instance.</summary>
		public ProjekteMaterialplanungSet() { }

		public override Type EntityType { get { return typeof(ProjekteMaterialplanungItem); } }

		/// <summary>
		/// Shortcut for the Mandant-only query with uncommittedSnapshot set to false.
		/// </summary>
		public static ProjekteMaterialplanungSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		public static ProjekteMaterialplanungSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		public static ProjekteMaterialplanungSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ProjekteMaterialplanungSet>(parameters);
		}

		/// <summary>
		/// All three conditions are combined. An item is returned only when its Projektnummer, ID
		/// and Mandant all equal the arguments. This searches the set itself, not the adapter.
		/// </summary>
		public ProjekteMaterialplanungItem FindItem(
			string projektnummer,int iD,
			short mandant)
		{
			Core.ComponentModel.PredicatePropertyCollection predicate = new Core.ComponentModel.PredicatePropertyCollection();
			predicate.AddEquals("Projektnummer", projektnummer);
			predicate.AddEquals("ID", iD);
			predicate.AddEquals("Mandant", mandant);
			return FindFirst(predicate);
		}

		/// <summary>
		/// Adds a Projektnummer clause to the Mandant query. The argument order is mandant before
		/// projektnummer, which differs from the ProjekteSchritteMitarbeiterSet overload.
		/// </summary>
		public static ProjekteMaterialplanungSet Fetch(IEntityAdapter adapter, short mandant, string projektnummer, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("Mandant", mandant);
			parameters.AddClauseParameter("Projektnummer", projektnummer);
			return Fetch(adapter, parameters);
		}
	}
}
