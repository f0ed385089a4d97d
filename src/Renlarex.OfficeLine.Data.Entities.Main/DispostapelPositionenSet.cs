#pragma warning disable 1591
#pragma warning disable 1587


namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.Diagnostics.CodeAnalysis;
	using System.Resources;
	using Renlarex.Core;
	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data;
	
	/// <summary>
	/// Represents a set of entities of type <see cref="DispostapelPositionenItem"/>.
	/// </summary>
	/// <seealso cref="DispostapelPositionenItem"/>
	[Serializable()]
	public class DispostapelPositionenSet : EntitySet<DispostapelPositionenItem>
	{

		#region Constructors/Destructors
		
		/// <summary>
		/// Initializes a new instance of the <c>DispostapelPositionenSet</c> class.
		/// </summary>
		public DispostapelPositionenSet()
		{
		}
		#endregion (constructors/destructors)
		#region Overrides 
		
		/// <summary>
		/// Gets the <see cref="T:Type"/> of the wrapping entity.
		/// </summary>
		public override Type EntityType 
		{
			get
			{
				return typeof(DispostapelPositionenItem);
			}
		}
		#endregion (overrides)
		#region Creating/Deleting/Fetching

		/// <summary>
		/// Loads a <see cref="DispostapelPositionenSet"/> with the given <paramref name="Mandant"/>.
		/// </summary>
		/// <remarks>
		/// Throws an exception if no item could be fetched because the item could be found or connection problems occurred.
		/// </remarks>
		/// <param name="adapter">The adapter object to use for retrieval.</param>

		/// <param name="mandant">The Mandant of the <see cref="DispostapelPositionenSet"/> to load.</param>
		/// <returns>The loaded <see cref="DispostapelPositionenSet"/>.</returns>
		public static DispostapelPositionenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// This overload returns committed rows only.
			return Fetch(adapter, mandant, false);
		}
		
		/// <summary>
		/// Loads a <see cref="DispostapelPositionenSet"/> with the given <paramref name="Mandant"/>.
		/// </summary>
		/// <remarks>
		/// <para>Throws an exception if no item could be fetched because the item could be found or connection problems occurred.</para>
		/// <para>If parameter <paramref name="uncommittedSnapshot"/> is <c>True</c> the query will also return
		/// any uncommtited data inside a transaction. If no transaction is active this parameter will have no effect and the query will return
		/// only committed data.</para>
		/// </remarks>
		/// <param name="adapter">The adapter object to use for retrieval.</param>

		/// <param name="mandant">The Mandant of the <see cref="DispostapelPositionenSet"/> to load.</param>

		/// <param name="uncommittedSnapshot">Indicates whether not only committed but also uncommitted data should be returned.</param>
		/// <returns>The loaded <see cref="DispostapelPositionenSet"/>.</returns>
		public static DispostapelPositionenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The set is filtered by company only, so it loads every line of every batch for that
			// Mandant. Here the field name is written as a literal rather than through
			// MandantFieldID, so renaming that constant would not change this query.
			parameters.AddClauseParameter("Mandant", mandant);
			
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Loads a <see cref="DispostapelPositionenSet"/> with the given query parameters.
		/// </summary>
		/// <remarks>
		/// Throws an exception if no item could be fetched because the item could be found or connection problems occurred.
		/// </remarks>
		/// <param name="adapter">The adapter object to use for retrieval.</param>
		/// <param name="parameters">The parameter list to be used.</param>
		/// <returns>The loaded <see cref="DispostapelPositionenSet"/>.</returns>
		public static DispostapelPositionenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The query runs through the adapter against the database; this method adds no caching
			// of its own.
			return adapter.Fetch<DispostapelPositionenSet>(parameters);
		}
		#endregion (creating/deleting/fetching)
		#region Find

		#region FindItem
	
		/// <summary>
		/// Finds an item inside this set.
		/// </summary>
		/// <param name="iD">The ID value.</param>

		/// <param name="mandant">The Mandant value.</param>
		/// <returns>The item if it was found in this set; otherwise <c>null</c>.</returns>
		public DispostapelPositionenItem FindItem(int iD, short mandant)
		{
			// This searches only the items already loaded into this set; the database is not
			// queried again.
			PredicatePropertyCollection predicate = new PredicatePropertyCollection();
			// The literals "ID" and "Mandant" must match the item's field IDs for the predicate to
			// find anything.
			predicate.AddEquals("ID", iD);
			predicate.AddEquals("Mandant", mandant);

			// FindFirst returns the first match, or null when none of the loaded items match. Both
			// keys must be equal for an item to match.
			return this.FindFirst(predicate);
		}
		#endregion (findItem)
		#endregion (find)
	}
}
#pragma warning restore 1591
