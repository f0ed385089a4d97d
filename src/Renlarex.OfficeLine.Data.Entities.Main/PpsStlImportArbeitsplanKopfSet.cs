using System;

using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a collection of <see cref="PpsStlImportArbeitsplanKopfItem"/> entities.
	/// </summary>
	[
	Serializable()
	]
	public class PpsStlImportArbeitsplanKopfSet : EntitySet<PpsStlImportArbeitsplanKopfItem>
	{
		/// <summary>
		/// Initializes a new instance.
		/// </summary>
		public PpsStlImportArbeitsplanKopfSet()
		{
		}

		/// <inheritdoc />
		public override System.Type EntityType
		{
			get { return typeof(PpsStlImportArbeitsplanKopfItem); }
		}

		/// <overloads>Fetches a new instance from the specified parameters.</overloads>
		/// <summary>
		/// Fetches a new instance from the specified parameters.
		/// </summary>
		/// <param name="adapter">The current entity adapter.</param>
		/// <param name="mandant">Mandant</param>
		/// <returns>The fetched instance.</returns>
		public static PpsStlImportArbeitsplanKopfSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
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
		public static PpsStlImportArbeitsplanKopfSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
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
		public static PpsStlImportArbeitsplanKopfSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The query is driven entirely by the given parameters, so an empty list loads every
			// header of every company.
			return adapter.Fetch<PpsStlImportArbeitsplanKopfSet>(parameters);
		}


		/// <summary>
		/// Finds an existing instance based on the primary key.
		/// </summary>
		/// <returns>The requested instance.</returns>
		public PpsStlImportArbeitsplanKopfItem FindItem(System.Int32 planId, System.Int16 mandant)
		{
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			// This searches only the headers already loaded, matching the composite key of PlanId
			// and Mandant.
			predicates.AddEquals("PlanId", planId);
			predicates.AddEquals("Mandant", mandant);
			
			return (PpsStlImportArbeitsplanKopfItem)base.FindFirst(predicates);
		}


	}
}
