using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region Class: USysDoubletsNegativeListSet
	/// <summary>
	/// Represents a collection of <c>USysDoubletsNegativeListItem</c> entity instances that map to rows from the 'USysDoubletsNegativeList' table in the database.
	/// </summary>
	[Serializable()]
	public class USysDoubletsNegativeListSet : EntitySet<USysDoubletsNegativeListItem>
	{
		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <c>USysDoubletsNegativeListSet</c> class.
		/// </summary>
		public USysDoubletsNegativeListSet() : base()
		{
		}
		#endregion // Constructors

		#region Public Overrides

		/// <summary>
		/// Provides the data entity type for this entity collection.
		/// </summary>
		/// <value>
		/// <c>typeof(USysDoubletsNegativeListItem)</c>
		/// </value>
		public override Type EntityType
		{
			get
			{
				return typeof(USysDoubletsNegativeListItem);
			}
		}
		#endregion // Public Overrides

		#region Public Methods
		#region Static Methods

		/// <summary>
		/// Fetches an existing <c>USysDoubletsNegativeListSet</c> instance from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <remarks>This method uses the committed database state.</remarks>
		/// <returns>A <c>USysDoubletsNegativeListSet</c> instance that represents the fetched entity, or <c>null</c> if the entity could not be found.</returns>
		public static USysDoubletsNegativeListSet Fetch(IEntityAdapter adapter)
		{
			// Loads the whole table with no filter.
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Fetches an existing <c>USysDoubletsNegativeListSet</c> instance from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="uncommittedSnapshot">A <c>bool</c> value that indicates whether to use the uncommitted database state.</param>
		/// <returns>A <c>USysDoubletsNegativeListSet</c> instance that represents the fetched entity, or <c>null</c> if the entity could not be found.</returns>
		public static USysDoubletsNegativeListSet Fetch(IEntityAdapter adapter, Boolean uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an existing <c>USysDoubletsNegativeListSet</c> instance from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="parameters">A <c>QueryParameterList</c> that represents the query parameters to be used.</param>
		/// <returns>A <c>USysDoubletsNegativeListSet</c> instance that represents the fetched entity, or <c>null</c> if the entity could not be found.</returns>
		public static USysDoubletsNegativeListSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysDoubletsNegativeListSet>(parameters);
		}
		#endregion // Static Methods

		#region Instance Methods

		/// <summary>
		/// Finds the first <c>USysDoubletsNegativeListItem</c> instance from the set that has the specified field values.
		/// </summary>
		/// <param name="iD">The <c>ID</c> field value for the instance being searched.</param>
		/// <returns>A <c>USysDoubletsNegativeListItem</c> instance that represents the found entity.</returns>
		public USysDoubletsNegativeListItem FindItem(short iD)
		{
			// Single-key lookup on the loaded items; returns null when absent.
			return this.FindFirst(USysDoubletsNegativeListItem.IDFieldID, iD);
		}
		#endregion // Instance Methods
		#endregion // Public Methods
	}
	#endregion // Class: USysDoubletsNegativeListSet
}
