using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region Class: USysDoubletsFieldsSet
	/// <summary>
	/// Represents a collection of <c>USysDoubletsFieldsItem</c> entity instances that map to rows from the 'USysDoubletsFields' table in the database.
	/// </summary>
	[Serializable()]
	public class USysDoubletsFieldsSet : EntitySet<USysDoubletsFieldsItem>
	{
		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <c>USysDoubletsFieldsSet</c> class.
		/// </summary>
		public USysDoubletsFieldsSet() : base()
		{
		}
		#endregion // Constructors

		#region Public Overrides

		/// <summary>
		/// Provides the data entity type for this entity collection.
		/// </summary>
		/// <value>
		/// <c>typeof(USysDoubletsFieldsItem)</c>
		/// </value>
		public override Type EntityType
		{
			get
			{
				return typeof(USysDoubletsFieldsItem);
			}
		}
		#endregion // Public Overrides

		#region Public Methods
		#region Static Methods

		/// <summary>
		/// Fetches an existing <c>USysDoubletsFieldsSet</c> instance from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <remarks>This method uses the committed database state.</remarks>
		/// <returns>A <c>USysDoubletsFieldsSet</c> instance that represents the fetched entity, or <c>null</c> if the entity could not be found.</returns>
		public static USysDoubletsFieldsSet Fetch(IEntityAdapter adapter)
		{
			// Loads every row, unfiltered, from the committed state.
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Fetches an existing <c>USysDoubletsFieldsSet</c> instance from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="uncommittedSnapshot">A <c>bool</c> value that indicates whether to use the uncommitted database state.</param>
		/// <returns>A <c>USysDoubletsFieldsSet</c> instance that represents the fetched entity, or <c>null</c> if the entity could not be found.</returns>
		public static USysDoubletsFieldsSet Fetch(IEntityAdapter adapter, Boolean uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an existing <c>USysDoubletsFieldsSet</c> instance from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="parameters">A <c>QueryParameterList</c> that represents the query parameters to be used.</param>
		/// <returns>A <c>USysDoubletsFieldsSet</c> instance that represents the fetched entity, or <c>null</c> if the entity could not be found.</returns>
		public static USysDoubletsFieldsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysDoubletsFieldsSet>(parameters);
		}
		#endregion // Static Methods

		#region Instance Methods

		/// <summary>
		/// Finds the first <c>USysDoubletsFieldsItem</c> instance from the set that has the specified field values.
		/// </summary>
		/// <param name="source">The <c>Source</c> field value for the instance being searched.</param>
		/// <returns>A <c>USysDoubletsFieldsItem</c> instance that represents the found entity.</returns>
		public USysDoubletsFieldsItem FindItem(string source)
		{
			// With a single key, the field constant is passed straight to FindFirst instead of
			// building a predicate collection; null means no loaded item has that Source.
			return this.FindFirst(USysDoubletsFieldsItem.SourceFieldID, source);
		}
		#endregion // Instance Methods
		#endregion // Public Methods
	}
	#endregion // Class: USysDoubletsFieldsSet
}
