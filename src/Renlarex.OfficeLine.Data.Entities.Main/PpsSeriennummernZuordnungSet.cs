using System;

using Renlarex.Core.ComponentModel;


using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a collection of <see cref="PpsSeriennummernZuordnungItem"/> entities.
	/// </summary>
	[
	Serializable()
	]
	public class PpsSeriennummernZuordnungSet : EntitySet<PpsSeriennummernZuordnungItem>
	{
		/// <summary>
		/// Initializes a new instance.
		/// </summary>
		public PpsSeriennummernZuordnungSet()
		{
		}

		/// <inheritdoc />
		public override System.Type EntityType
		{
			get { return typeof(PpsSeriennummernZuordnungItem); }
		}

		/// <overloads>Fetches a new instance from the specified parameters.</overloads>
		/// <summary>
		/// Fetches a new instance from the specified parameters.
		/// </summary>
		/// <param name="adapter">The current entity adapter.</param>
		/// <param name="mandant">Mandant</param>
		/// <returns>The fetched instance.</returns>
		public static PpsSeriennummernZuordnungSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
		{
			// Passing false reads only committed data. Callers that accept dirty reads for speed
			// must use the three-argument overload.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches a new instance from the specified parameters.
		/// </summary>
		/// <param name="adapter">The current entity adapter.</param>
		/// <param name="mandant">Mandant</param>
		/// <param name="uncommittedSnapshot">Indicates whether to include uncommitted data (fastest) or not (safest).</param>
		/// <returns>The fetched instance.</returns>
		public static PpsSeriennummernZuordnungSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
		{
			// Every row of the company is loaded with no further filter, so the size of the set
			// grows with the table.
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
		public static PpsSeriennummernZuordnungSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsSeriennummernZuordnungSet>(parameters);
		}


		/// <summary>
		/// Finds an existing instance based on the primary key.
		/// </summary>
		/// <returns>The requested instance.</returns>
		public PpsSeriennummernZuordnungItem FindItem(System.String artikelnummerParent, System.Int32 auspraegungIdParent, System.String serienNrParent, System.Int32 belIDFa, System.Int16 mandant, System.String artikelnummerChild, System.Int32 auspraegungIdChild, System.String serienNrChild)
		{
			// The predicates mirror the composite primary key: the parent article, variant and
			// serial number, the production order, the company, then the child article, variant
			// and serial number.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals("ArtikelnummerParent", artikelnummerParent);
			predicates.AddEquals("AuspraegungIdParent", auspraegungIdParent);
			predicates.AddEquals("SerienNrParent", serienNrParent);
			predicates.AddEquals("BelIDFa", belIDFa);
			predicates.AddEquals("Mandant", mandant);
			predicates.AddEquals("ArtikelnummerChild", artikelnummerChild);
			predicates.AddEquals("AuspraegungIdChild", auspraegungIdChild);
			predicates.AddEquals("SerienNrChild", serienNrChild);
			
			// All eight key columns must match, so passing one child value of a parent-child pair
			// is not enough to find a row. This searches only the rows already loaded in this set
			// and does not query the database.
			return (PpsSeriennummernZuordnungItem)base.FindFirst(predicates);
		}


	}
}
