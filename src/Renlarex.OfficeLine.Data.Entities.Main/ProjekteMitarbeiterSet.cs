/*
 * Loads and searches collections of ProjekteMitarbeiterItem records. Each static Fetch overload
 * fills a QueryParameterList and ends in the overload that calls adapter.Fetch. FindItem searches
 * the items already in the set through an equality predicate on the full key and makes no adapter
 * call.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class ProjekteMitarbeiterSet : EntitySet<ProjekteMitarbeiterItem>
	{
		///<summary> Creates an empty <b>ProjekteMitarbeiterSet</b> instance.</summary>
		public ProjekteMitarbeiterSet() { }

		public override Type EntityType { get { return typeof(ProjekteMitarbeiterItem); } }

		/// <summary>
		/// Shortcut for the Mandant-only query with uncommittedSnapshot set to false.
		/// </summary>
		public static ProjekteMitarbeiterSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		public static ProjekteMitarbeiterSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		public static ProjekteMitarbeiterSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ProjekteMitarbeiterSet>(parameters);
		}

		/// <summary>
		/// Returns an item only when Projektnummer, Mitarbeiternummer and Mandant all equal the
		/// arguments. The field names here are string literals that match the constants in
		/// ProjekteMitarbeiterItem.
		/// </summary>
		public ProjekteMitarbeiterItem FindItem(
			string projektnummer,string mitarbeiternummer,
			short mandant)
		{
			Core.ComponentModel.PredicatePropertyCollection predicate = new Core.ComponentModel.PredicatePropertyCollection();
			predicate.AddEquals("Projektnummer", projektnummer);
			predicate.AddEquals("Mitarbeiternummer", mitarbeiternummer);
			predicate.AddEquals("Mandant", mandant);
			return FindFirst(predicate);
		}

		/// <summary>
		/// Narrows the Mandant query to one Projektnummer. The argument order is mandant before
		/// projektnummer.
		/// </summary>
		public static ProjekteMitarbeiterSet Fetch(IEntityAdapter adapter, short mandant, string projektnummer, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("Mandant", mandant);
			parameters.AddClauseParameter("Projektnummer", projektnummer);
			return Fetch(adapter, parameters);
		}
	}
}
