using System;

using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a collection of <see cref="PpsStillstandsbegruendungenItem"/> entities.
	/// </summary>
	[
	Serializable()
	]
	public class PpsStillstandsbegruendungenSet : EntitySet<PpsStillstandsbegruendungenItem>
	{
		/// <summary>
		/// Initializes a new instance.
		/// </summary>
		public PpsStillstandsbegruendungenSet()
		{
		}

		/// <inheritdoc />
		public override System.Type EntityType
		{
			get { return typeof(PpsStillstandsbegruendungenItem); }
		}

		/// <overloads>Fetches a new instance from the specified parameters.</overloads>
		/// <summary>
		/// Fetches a new instance from the specified parameters.
		/// </summary>
		/// <param name="adapter">The current entity adapter.</param>
		/// <param name="mandant">Mandant</param>
		/// <returns>The fetched instance.</returns>
		public static PpsStillstandsbegruendungenSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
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
		public static PpsStillstandsbegruendungenSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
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
		public static PpsStillstandsbegruendungenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsStillstandsbegruendungenSet>(parameters);
		}


		/// <summary>
		/// Finds an existing instance based on the primary key.
		/// </summary>
		/// <returns>The requested instance.</returns>
		public PpsStillstandsbegruendungenItem FindItem(System.String stillstandnummer, System.Int16 mandant)
		{
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			// This searches only the rows already loaded in the set, so a reason that exists in
			// the database but not in this set returns whatever FindFirst gives for no match.
			predicates.AddEquals("Stillstandnummer", stillstandnummer);
			predicates.AddEquals("Mandant", mandant);
			
			return (PpsStillstandsbegruendungenItem)base.FindFirst(predicates);
		}


	}
}
