/*
 * Loads and searches sets of PpsKalkBatchPositionenItem rows. Every static Fetch overload builds
 * clause parameters, either Mandant alone or KalkulationsId plus Mandant, and passes them to the
 * QueryParameterList overload, which hands the query to the adapter. The Mandant-only shortcut
 * passes false for uncommittedSnapshot. FindItem works on a set that is already loaded: it matches
 * all five key fields by equality and returns the first hit from the base FindFirst.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region Collection Class

	/// <summary>
	/// PpsKalkBatchPositionen is an Entity Collection.
	/// </summary>
	[Serializable]
	public class PpsKalkBatchPositionenSet : EntitySet<PpsKalkBatchPositionenItem>
	{
		public PpsKalkBatchPositionenSet()
		{
		}

		public override Type EntityType
		{ get { return typeof(PpsKalkBatchPositionenItem); } }

		public static PpsKalkBatchPositionenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		public static PpsKalkBatchPositionenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		public static PpsKalkBatchPositionenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsKalkBatchPositionenSet>(parameters);
		}

		/// <summary>
		/// Every argument becomes an equality condition, so a caller must supply all five key
		/// values, and there is no partial-key lookup here.
		/// </summary>
		public PpsKalkBatchPositionenItem FindItem(int kalkulationsId,string ressourcenliste,short variante,short mandant,int auspraegungID)
		{
			PredicatePropertyCollection predicate = new PredicatePropertyCollection();
			predicate.AddEquals("KalkulationsId", kalkulationsId);
			predicate.AddEquals("Ressourcenliste", ressourcenliste);
			predicate.AddEquals("Variante", variante);
			predicate.AddEquals("Mandant", mandant);
			predicate.AddEquals("AuspraegungID", auspraegungID);
			return base.FindFirst(predicate);
		}

		public static PpsKalkBatchPositionenSet Fetch(IEntityAdapter adapter, int kalkulationsId, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("KalkulationsId", kalkulationsId);
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}
	}

	#endregion
}
