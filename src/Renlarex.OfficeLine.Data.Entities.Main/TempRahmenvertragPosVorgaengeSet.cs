/*
 * Holds a collection of TempRahmenvertragPosVorgaengeItem entities fetched through an
 * IEntityAdapter. Unlike the other sets here, every Fetch path without a caller-built parameter
 * list filters on Mandant. FindItem then picks one loaded entry by all seven key values.
 */
using System;

using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class TempRahmenvertragPosVorgaengeSet : EntitySet<TempRahmenvertragPosVorgaengeItem>
	{
		public TempRahmenvertragPosVorgaengeSet()
		{
		}

		public override Type EntityType
		{
			get
			{
				return typeof(TempRahmenvertragPosVorgaengeItem);
			}
		}

		#region Fetch
		public static TempRahmenvertragPosVorgaengeSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return TempRahmenvertragPosVorgaengeSet.Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Adds a single Mandant clause using the item's constant, so only entries for that mandant
		/// are requested; the other six key columns are left unfiltered.
		/// </summary>
		public static TempRahmenvertragPosVorgaengeSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(TempRahmenvertragPosVorgaengeItem.MandantFieldID, mandant);
			return TempRahmenvertragPosVorgaengeSet.Fetch(adapter, parameters);
		}

		public static TempRahmenvertragPosVorgaengeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempRahmenvertragPosVorgaengeSet>(parameters);
		}
		#endregion


		/// <summary>
		/// All seven conditions must hold together, mirroring the key Fetch and Delete use on the
		/// item; the names are literals, so they must stay equal to the item's FieldID constants,
		/// and a null from FindFirst passes through the cast.
		/// </summary>
		public TempRahmenvertragPosVorgaengeItem FindItem(int connId, int rahmenId, int ravPosId, int vorPosId, short mandant, short deletePos, short newPos)
		{
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals("ConnId", connId);
			predicates.AddEquals("RahmenId", rahmenId);
			predicates.AddEquals("RavPosId", ravPosId);
			predicates.AddEquals("VorPosId", vorPosId);
			predicates.AddEquals("Mandant", mandant);
			predicates.AddEquals("DeletePos", deletePos);
			predicates.AddEquals("NewPos", newPos);
			return (TempRahmenvertragPosVorgaengeItem)base.FindFirst(predicates);
		}
	}
}
