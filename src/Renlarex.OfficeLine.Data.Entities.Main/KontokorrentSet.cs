/*
 * Holds a typed collection of KontokorrentItem records loaded through an IEntityAdapter. Every
 * static Fetch overload ends in the one that takes a QueryParameterList and passes it to
 * adapter.Fetch<KontokorrentSet>. The other overloads only build that list from a Mandant value,
 * optionally an Adresse value, and the uncommittedSnapshot flag. FindItem works on the items
 * already loaded into the set and does not send a new query.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class KontokorrentSet : Renlarex.OfficeLine.Data.EntitySet<KontokorrentItem>
	{
		public KontokorrentSet()
			: base()
		{
		}


		#region Override

		public override Type EntityType
		{
			get { return typeof(KontokorrentItem); }
		}

		/// <summary>
		/// Loads by Mandant with uncommittedSnapshot set to false.
		/// </summary>
		public static KontokorrentSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Builds a parameter list with a single Mandant clause, keyed by
		/// KontokorrentItem.MandantFieldID, and carries the caller's snapshot flag along with it.
		/// </summary>
		public static KontokorrentSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(KontokorrentItem.MandantFieldID, mandant);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// All the set's Fetch overloads end here. The adapter fills and returns the set from the
		/// given parameters.
		/// </summary>
		public static KontokorrentSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<KontokorrentSet>(parameters);
		}

		#endregion

		#region Find

		/// <summary>
		/// Adds two equality predicates, one on Kto and one on Mandant. FindFirst then searches
		/// only the loaded items, so if several items match, the first one in the set is returned.
		/// </summary>
		public KontokorrentItem FindItem(string kto, Int16 mandant)
		{
			PredicatePropertyCollection properties = new PredicatePropertyCollection();
			properties.AddEquals(KontokorrentItem.KtoFieldID, kto);			
			properties.AddEquals(KontokorrentItem.MandantFieldID, mandant);			

			return FindFirst(properties);
		}


		#endregion

		#region Fetch per Adresse

		/// <summary>
		/// Lade alle Kontokorrents mit übergebener Adresse
		/// </summary>
		/// <param name="adapter">Adapter</param>
		/// <param name="adresse">Adresse</param>
		/// <param name="mandant">Mandant</param>
		/// <param name="uncommittedSnapshot">uncommittedSnapshot</param>
		/// <returns>KontokorrentSet mit den gefundenen Datensätzen</returns>
		public static KontokorrentSet Fetch(IEntityAdapter adapter, Int32 adresse, Int16 mandant, bool uncommittedSnapshot)
		{
			// The Adresse and Mandant clauses go into the same parameter list, and the snapshot
			// flag is passed through unchanged.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(KontokorrentItem.AdresseFieldID, adresse);
			parameters.AddClauseParameter(KontokorrentItem.MandantFieldID, mandant);

			return Fetch(adapter, parameters);
		}

		#endregion
	}
}
