using System;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represent a collection of <see cref="PpsKalkBatchKopfItem"/> entity instances.
	/// </summary>
	[Serializable()]
	public class PpsKalkBatchKopfSet : EntitySet<PpsKalkBatchKopfItem>
	{

		#region Constructors
		/// <summary>
		/// Initializes a new instance of the <see cref="PpsKalkBatchKopfSet"/> class.
		/// </summary>
		public PpsKalkBatchKopfSet()
		{}
		#endregion

		#region Overrides
		/// <summary>
		/// Gets the <see cref="Type"/> of the entity collection represented by this class.
		/// </summary>
		/// <value>Always returns <see cref="Type"/> for the typeof(<see cref="PpsKalkBatchKopfItem"/>).</value>
		/// <remarks>Used internally to simplify generic operations during data population.</remarks>
		public override Type EntityType
		{
			// Tells the adapter which item class to create for each row.
			get { return typeof(PpsKalkBatchKopfItem); }
		}
		#endregion

		#region Static Fetch methods

		/// <summary>
		/// Fetches a collection of PpsKalkBatchKopfItem entities from the database where the Mandant field value matches
		/// the specified criteria.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to use.</param>
		/// <param name="mandant">The Mandant value to match.</param>
		/// <returns>A new <see cref="PpsKalkBatchKopfSet"/> containing the fetched
		/// entities if any exist, otherwise an empty collection.</returns>
		public static PpsKalkBatchKopfSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Defaults to a normal read without the uncommitted snapshot.
			return PpsKalkBatchKopfSet.Fetch(adapter, mandant, false);
		}


		/// <summary>
		/// Fetches a collection of PpsKalkBatchKopfItem entities from the database where the Mandant field value matches
		/// the specified criteria, allowing an uncommitted database snapshot to be read.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to use.</param>
		/// <param name="mandant">The Mandant value to match.</param>
		/// <param name="uncommittedSnapshot">A value indicating whether the uncommitted snapshot isolation
		/// level should be used.</param>
		/// <returns>A new <see cref="PpsKalkBatchKopfSet"/> containing the fetched
		/// entities if any exist, otherwise an empty collection.</returns>
		public static PpsKalkBatchKopfSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// Only Mandant is filtered, so all heads of the client are loaded.
			parameters.AddClauseParameter("Mandant", mandant);

			return PpsKalkBatchKopfSet.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches a collection of PpsKalkBatchKopfItem entities from the database using the specified
		/// query criteria.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to use.</param>
		/// <param name="parameters">A <see cref="QueryParameterList"/> containing the selection criteria.</param>
		/// <returns>A new <see cref="PpsKalkBatchKopfSet"/> instance containing the queried
		/// entity instances.</returns>
		public static PpsKalkBatchKopfSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Yields an empty set when nothing matches.
			return adapter.Fetch<PpsKalkBatchKopfSet>(parameters);
		}
		#endregion

		#region Custom methods

		/// <summary>
		/// Finds an item with the specified fields in the set.
		/// </summary>
		/// <param name="kalkulationsId">The KalkulationsId value.</param>
		/// <param name="mandant">The Mandant value.</param>
		/// <returns>An item item with the specified values, or <see langword="null"/> if not found.</returns>
		public PpsKalkBatchKopfItem FindItem(int kalkulationsId, short mandant)
		{
			// Searches only the loaded items, without a database query.
			PredicatePropertyCollection predicates = new
				PredicatePropertyCollection();

			predicates.AddEquals("KalkulationsId", kalkulationsId);
			predicates.AddEquals("Mandant", mandant);

			// Returns null when no loaded head has this key.
			return (PpsKalkBatchKopfItem)base.FindFirst(predicates);

		}
		#endregion
	}
}
