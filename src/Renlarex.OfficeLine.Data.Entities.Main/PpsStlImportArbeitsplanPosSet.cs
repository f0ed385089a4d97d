using System;

using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a collection of <see cref="PpsStlImportArbeitsplanPosItem"/> entities.
	/// </summary>
	[
	Serializable()
	]
	public class PpsStlImportArbeitsplanPosSet : EntitySet<PpsStlImportArbeitsplanPosItem>
	{
		/// <summary>
		/// Initializes a new instance.
		/// </summary>
		public PpsStlImportArbeitsplanPosSet()
		{
		}

		/// <inheritdoc />
		public override System.Type EntityType
		{
			get { return typeof(PpsStlImportArbeitsplanPosItem); }
		}

		/// <overloads>Fetches a new instance from the specified parameters.</overloads>
		/// <summary>
		/// Fetches a new instance from the specified parameters.
		/// </summary>
		/// <param name="adapter">The current entity adapter.</param>
		/// <param name="mandant">Mandant</param>
		/// <returns>The fetched instance.</returns>
		public static PpsStlImportArbeitsplanPosSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches a new instance from the specified parameters.
		/// </summary>
		/// <param name="adapter">The current entity adapter.</param>
		/// <param name="mandant">Mandant</param>
		/// <param name="uncommittedSnapshot">Indicates whether to include uncommitted data (fastest) or not (safest).</param>
		/// <returns>The fetched instance.</returns>
		public static PpsStlImportArbeitsplanPosSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			
			// configure fetching
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// configure predicates
			parameters.AddClauseParameter("Mandant", mandant);
			
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches a new instance from the specified parameters.
		/// </summary>
		/// <param name="adapter">The current entity adapter.</param>
		/// <param name="parameters">The query parameters.</param>
		/// <returns>The fetched instance.</returns>
		public static PpsStlImportArbeitsplanPosSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsStlImportArbeitsplanPosSet>(parameters);
		}


		/// <summary>
		/// Finds an existing instance based on the primary key.
		/// </summary>
		/// <returns>The requested instance.</returns>
		public PpsStlImportArbeitsplanPosItem FindItem(System.Int32 planId, System.Int32 planPosId, System.Int16 mandant)
		{
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals("PlanId", planId);
			// This matches the full three-part key among positions already loaded in this set.
			predicates.AddEquals("PlanPosId", planPosId);
			predicates.AddEquals("Mandant", mandant);
			
			return (PpsStlImportArbeitsplanPosItem)base.FindFirst(predicates);
		}


		/// <summary>
		/// Fetches a new instance from the specified parameters.
		/// </summary>
		/// <param name="adapter">The current entity adapter.</param>
		/// <param name="planId">PlanId</param>
		/// <param name="mandant">Mandant</param>
		/// <param name="uncommittedSnapshot">Indicates whether to include uncommitted data (fastest) or not (safest).</param>
		/// <returns>The fetched instance.</returns>
		public static PpsStlImportArbeitsplanPosSet Fetch(IEntityAdapter adapter, System.Int32 planId, System.Int16 mandant, bool uncommittedSnapshot)
		{
			// This overload has no two-argument companion, so uncommittedSnapshot must always be
			// passed. The header's related-positions loader passes false.
			QueryParameterList parameters = new QueryParameterList();
			
			// configure fetching
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// configure predicates
			parameters.AddClauseParameter("PlanId", planId);
			// Mandant must accompany PlanId because plan numbers are only unique within one
			// company.
			parameters.AddClauseParameter("Mandant", mandant);
			
			return Fetch(adapter, parameters);
		}
	}
}
