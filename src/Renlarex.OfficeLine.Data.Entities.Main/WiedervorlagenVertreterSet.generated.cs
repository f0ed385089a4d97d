using System;
using System.Linq;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region WiedervorlagenVertreterSet

	/// <summary>
	/// Represents a collection of <see cref="WiedervorlagenVertreterItem"/>.
	/// </summary>
	[Serializable()]
	public class WiedervorlagenVertreterSet : EntitySet<WiedervorlagenVertreterItem>
	{ 
		#region Initialization
		/// <summary>
		/// Initializes a new instance of the <see cref="WiedervorlagenVertreterSet"/> instance.
		/// </summary>
		public WiedervorlagenVertreterSet()
			: base() 
		{
		}
		#endregion // Initialization


		#region Overridden Properties

		/// <summary>
		/// Gets the <see cref="Type"/> of the implementing class.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(WiedervorlagenVertreterItem);
			}
		}

		#endregion // Overridden Properties

		#region Methods

		#region CRUD/S

		/// <summary>
		/// Fetch a instance of <see cref="WiedervorlagenVertreterSet"/> from the specified <see cref="IEntityAdapter"/> instance using the specified <see cref="QueryParameterList"/>.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> instance that from which the instance of <see cref="WiedervorlagenVertreterSet"/> should be fetched.</param>
		/// <param name="mandant">The value to match.</param>
		/// <returns>An instance of the <see cref="WiedervorlagenVertreterSet"/> class.</returns>
		public static WiedervorlagenVertreterSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Loads every deputy record of one Mandant, reading committed data only.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetch a instance of <see cref="WiedervorlagenVertreterSet"/> from the specified <see cref="IEntityAdapter"/> instance using the specified <see cref="QueryParameterList"/>.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> instance that should be used to fetch the wrapped data.</param>
		/// <param name="mandant">The value to match.</param>
		/// <param name="uncommittedSnapshot">A value indicating whether a committed or an uncommitted snapshot should be queried.</param>
		/// <returns>An instance of the <see cref="WiedervorlagenVertreterSet"/> class.</returns>
		public static WiedervorlagenVertreterSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList qpl = new QueryParameterList();

			qpl.UncommittedSnapshot = uncommittedSnapshot;

			// A literal column name is used here instead of the item's MandantFieldID constant, so
			// the two must stay in step if the column is renamed.
			qpl.AddClauseParameter("Mandant", mandant);

			// Only Mandant filters the query, so the set holds every Deputeed and Application
			// combination for that client.
			return Fetch(adapter, qpl);
		}

		/// <summary>
		/// Fetch a instance of <see cref="WiedervorlagenVertreterSet"/> from the specified <see cref="IEntityAdapter"/> instance using the specified <see cref="QueryParameterList"/>.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> instance that from which the instance of <see cref="WiedervorlagenVertreterSet"/> should be fetched.</param>
		/// <param name="parameters">A <see cref="QueryParameterList"/> instance; the query parameters for fetching the data from the data source.</param>
		/// <returns>An instance of the <see cref="WiedervorlagenVertreterSet"/> class.</returns>
		public static WiedervorlagenVertreterSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// All set overloads end up here, so the adapter alone decides how the clause
			// parameters become a query.
			return adapter.Fetch<WiedervorlagenVertreterSet>(parameters);
		}
		#endregion // CRUD/S

		#region find-Methods

		/// <summary>
		/// Finds the first <see cref="WiedervorlagenVertreterItem"/> in the underlying collection matching the
		/// specified <see cref="WiedervorlagenVertreterItem"/>.
		/// </summary>
		/// <param name="deputeed">The value to match against the <b>Deputeed</b> property of the underlying <see cref="IEntityCursor"/> instance.</param>
		/// <param name="mandant">The value to match against the <b>Mandant</b> property of the underlying <see cref="IEntityCursor"/> instance.</param>
		/// <param name="application">The value to match against the <b>Application</b> property of the underlying <see cref="IEntityCursor"/> instance.</param>
		/// <returns>A reference to the load, uninitialized item if a match is found; otherwise, <b>null</b>.</returns>
		public WiedervorlagenVertreterItem FindItem(string deputeed, short mandant, string application)
		{
			PredicatePropertyCollection ppc = new PredicatePropertyCollection();
		
			// Matching is done in memory on items already loaded, not in the database; items that
			// were never fetched into this set are not found.
			ppc.AddEquals("Deputeed", deputeed);
			ppc.AddEquals("Mandant", mandant);
			ppc.AddEquals("Application", application);
		
			// FindFirst returns the first match or null; the full key should give at most one
			// match.
			return FindFirst(ppc);
		}

		#endregion // find-Methods

		#endregion // Methods
	}

	#endregion // WiedervorlagenVertreterSet
}
