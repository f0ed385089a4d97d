/*
 * Loads and searches collections of ProjekteSchritteMitarbeiterItem records. The static Fetch
 * overloads build a QueryParameterList and end in the overload that calls adapter.Fetch. The
 * overload keyed by Projektnummer, Mandant and SchrittID is the one ProjekteSchritteItem uses to
 * load a step's child set. FindItem searches the loaded items through an equality predicate on all
 * four key fields.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class ProjekteSchritteMitarbeiterSet : EntitySet<ProjekteSchritteMitarbeiterItem>
	{
		///<summary> Creates an empty <b>ProjekteSchritteMitarbeiterSet</b> instance.</summary>
		public ProjekteSchritteMitarbeiterSet() { }

		public override Type EntityType { get { return typeof(ProjekteSchritteMitarbeiterItem); } }

		/// <summary>
		/// Shortcut for the Mandant-only query with uncommittedSnapshot set to false.
		/// </summary>
		public static ProjekteSchritteMitarbeiterSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		public static ProjekteSchritteMitarbeiterSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		public static ProjekteSchritteMitarbeiterSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ProjekteSchritteMitarbeiterSet>(parameters);
		}

		/// <summary>
		/// Returns an item only when all four key fields equal the arguments. The search runs on
		/// the set itself, not through an adapter.
		/// </summary>
		public ProjekteSchritteMitarbeiterItem FindItem(
			string projektnummer,short mandant,
			int schrittID,string mitarbeiternummer)
		{
			Core.ComponentModel.PredicatePropertyCollection predicate = new Core.ComponentModel.PredicatePropertyCollection();
			predicate.AddEquals("Projektnummer", projektnummer);
			predicate.AddEquals("Mandant", mandant);
			predicate.AddEquals("SchrittID", schrittID);
			predicate.AddEquals("Mitarbeiternummer", mitarbeiternummer);
			return FindFirst(predicate);
		}

		/// <summary>
		/// This overload takes projektnummer first, then mandant and schrittID. Other Set classes
		/// put mandant first, so swapping the argument order will not compile here.
		/// </summary>
		public static ProjekteSchritteMitarbeiterSet Fetch(IEntityAdapter adapter, string projektnummer, short mandant, int schrittID, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("Projektnummer", projektnummer);
			parameters.AddClauseParameter("Mandant", mandant);
			parameters.AddClauseParameter("SchrittID", schrittID);
			return Fetch(adapter, parameters);
		}
	}
}
