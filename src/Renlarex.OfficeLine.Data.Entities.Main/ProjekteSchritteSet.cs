/*
 * Loads and searches collections of ProjekteSchritteItem records. Each static Fetch overload fills
 * a QueryParameterList and ends in the overload that calls adapter.Fetch. FindItem searches the
 * items already in the set through an equality predicate on Projektnummer, Mandant and ID, without
 * an adapter.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class ProjekteSchritteSet : EntitySet<ProjekteSchritteItem>
	{
		///<summary> Creates an empty <b>ProjekteSchritteSet</b> instance.</summary>
		public ProjekteSchritteSet() { }

		public override Type EntityType { get { return typeof(ProjekteSchritteItem); } }

		/// <summary>
		/// Shortcut for the Mandant-only query with uncommittedSnapshot set to false.
		/// </summary>
		public static ProjekteSchritteSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		public static ProjekteSchritteSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		public static ProjekteSchritteSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ProjekteSchritteSet>(parameters);
		}

		/// <summary>
		/// Returns an item only when Projektnummer, Mandant and ID all match the arguments.
		/// </summary>
		public ProjekteSchritteItem FindItem(
			string projektnummer,short mandant,
			int iD)
		{
			Core.ComponentModel.PredicatePropertyCollection predicate = new Core.ComponentModel.PredicatePropertyCollection();
			predicate.AddEquals("Projektnummer", projektnummer);
			predicate.AddEquals("Mandant", mandant);
			predicate.AddEquals("ID", iD);
			return FindFirst(predicate);
		}

		/// <summary>
		/// Lists every step of one project by adding a Projektnummer clause to the Mandant query.
		/// The argument order is mandant before projektnummer.
		/// </summary>
		public static ProjekteSchritteSet Fetch(IEntityAdapter adapter, short mandant, string projektnummer, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("Mandant", mandant);
			parameters.AddClauseParameter("Projektnummer", projektnummer);
			return Fetch(adapter, parameters);
		}
	}
}
