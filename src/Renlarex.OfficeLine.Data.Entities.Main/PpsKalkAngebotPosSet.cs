using System;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represent a collection of <see cref="PpsKalkAngebotPosItem"/> entity instances.
	/// </summary>
	[Serializable()]
	public class PpsKalkAngebotPosSet : EntitySet<PpsKalkAngebotPosItem>
	{

		#region Constructors
		/// <summary>
		/// Initializes a new instance of the <see cref="PpsKalkAngebotPosSet"/> class.
		/// </summary>
		public PpsKalkAngebotPosSet()
		{}
		#endregion

		#region Overrides
		/// <summary>
		/// Gets the <see cref="Type"/> of the entity collection represented by this class.
		/// </summary>
		/// <value>Always returns <see cref="Type"/> for the typeof(<see cref="PpsKalkAngebotPosItem"/>).</value>
		/// <remarks>Used internally to simplify generic operations during data population.</remarks>
		public override Type EntityType
		{
			// Tells the adapter which item class to create for each row of this set.
			get { return typeof(PpsKalkAngebotPosItem); }
		}
		#endregion

		#region Static Fetch methods

		/// <summary>
		/// Fetches a collection of PpsKalkAngebotPosItem entities from the database where the Mandant field value matches
		/// the specified criteria.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to use.</param>
		/// <param name="mandant">The Mandant value to match.</param>
		/// <returns>A new <see cref="PpsKalkAngebotPosSet"/> containing the fetched
		/// entities if any exist, otherwise an empty collection.</returns>
		public static PpsKalkAngebotPosSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Defaults to a normal read without the uncommitted snapshot.
			return PpsKalkAngebotPosSet.Fetch(adapter, mandant, false);
		}


		/// <summary>
		/// Fetches a collection of PpsKalkAngebotPosItem entities from the database where the Mandant field value matches
		/// the specified criteria, allowing an uncommitted database snapshot to be read.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to use.</param>
		/// <param name="mandant">The Mandant value to match.</param>
		/// <param name="uncommittedSnapshot">A value indicating whether the uncommitted snapshot isolation
		/// level should be used.</param>
		/// <returns>A new <see cref="PpsKalkAngebotPosSet"/> containing the fetched
		/// entities if any exist, otherwise an empty collection.</returns>
		public static PpsKalkAngebotPosSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// Only Mandant is filtered, so this loads every quote line of the client; it can be
			// large.
			parameters.AddClauseParameter("Mandant", mandant);

			return PpsKalkAngebotPosSet.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches a collection of PpsKalkAngebotPosItem entities from the database using the specified
		/// query criteria.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to use.</param>
		/// <param name="parameters">A <see cref="QueryParameterList"/> containing the selection criteria.</param>
		/// <returns>A new <see cref="PpsKalkAngebotPosSet"/> instance containing the queried
		/// entity instances.</returns>
		public static PpsKalkAngebotPosSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Yields an empty set, not null, when nothing matches.
			return adapter.Fetch<PpsKalkAngebotPosSet>(parameters);
		}
		#endregion

		#region Custom methods

		/// <summary>
		/// Finds an item with the specified fields in the set.
		/// </summary>
		/// <param name="angKalkId">The AngKalkId value.</param>
		/// <param name="angKalkPosId">The AngKalkPosId value.</param>
		/// <param name="mandant">The Mandant value.</param>
		/// <returns>An item item with the specified values, or <see langword="null"/> if not found.</returns>
		public PpsKalkAngebotPosItem FindItem(int angKalkId, int angKalkPosId, short mandant)
		{
			// Searches only the items already in this set; it runs no database query.
			PredicatePropertyCollection predicates = new
				PredicatePropertyCollection();

			predicates.AddEquals("AngKalkId", angKalkId);
			predicates.AddEquals("AngKalkPosId", angKalkPosId);
			predicates.AddEquals("Mandant", mandant);

			// Returns the first match, or null if none; with a full key there should be at most
			// one.
			return (PpsKalkAngebotPosItem)base.FindFirst(predicates);

		}
		
		
		/// <summary>
		/// Fetches a collection of PpsKalkAngebotPosItem entities from the database where field values matches
		/// the specified criteria, allowing an uncommitted database snapshot to be read.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to use.</param>
		/// <param name="angKalkId">The AngKalkId value to match.</param>
		/// <param name="mandant">The Mandant value to match.</param>
		/// <param name="uncommittedSnapshot">A value indicating whether the uncommitted snapshot isolation
		/// level should be used.</param>
		public static PpsKalkAngebotPosSet Fetch(IEntityAdapter adapter, int angKalkId, short mandant, bool uncommittedSnapshot)
		{
			// Loads all lines of one quote costing within the client.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// The field names are typed as literals here; they must stay equal to the FieldID
			// constants of PpsKalkAngebotPosItem.
			parameters.AddClauseParameter("AngKalkId", angKalkId);
			parameters.AddClauseParameter("Mandant", mandant);

			return PpsKalkAngebotPosSet.Fetch(adapter, parameters);
		}		
		#endregion
	}
}
