using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region Class: USysDMSUserSet
	/// <summary>
	/// Represents a collection of <c>USysDMSUserItem</c> entity instances that map to rows from the 'USysDMSUser' table in the database.
	/// </summary>
	[Serializable()]
	public class USysDMSUserSet : EntitySet<USysDMSUserItem>
	{
		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <c>USysDMSUserSet</c> class.
		/// </summary>
		public USysDMSUserSet() : base()
		{
		}
		#endregion // Constructors

		#region Public Overrides

		/// <summary>
		/// Provides the data entity type for this entity collection.
		/// </summary>
		/// <value>
		/// <c>typeof(USysDMSUserItem)</c>
		/// </value>
		public override Type EntityType
		{
			get
			{
				return typeof(USysDMSUserItem);
			}
		}
		#endregion // Public Overrides

		#region Public Methods
		#region Static Methods

		/// <summary>
		/// Fetches an existing <c>USysDMSUserSet</c> instance from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <remarks>This method uses the committed database state.</remarks>
		/// <returns>A <c>USysDMSUserSet</c> instance that represents the fetched entity, or <c>null</c> if the entity could not be found.</returns>
		public static USysDMSUserSet Fetch(IEntityAdapter adapter)
		{
			// Fetches all user mappings without a filter.
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Fetches an existing <c>USysDMSUserSet</c> instance from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="uncommittedSnapshot">A <c>bool</c> value that indicates whether to use the uncommitted database state.</param>
		/// <returns>A <c>USysDMSUserSet</c> instance that represents the fetched entity, or <c>null</c> if the entity could not be found.</returns>
		public static USysDMSUserSet Fetch(IEntityAdapter adapter, Boolean uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an existing <c>USysDMSUserSet</c> instance from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="parameters">A <c>QueryParameterList</c> that represents the query parameters to be used.</param>
		/// <returns>A <c>USysDMSUserSet</c> instance that represents the fetched entity, or <c>null</c> if the entity could not be found.</returns>
		public static USysDMSUserSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysDMSUserSet>(parameters);
		}
		#endregion // Static Methods

		#region Instance Methods

		/// <summary>
		/// Finds the first <c>USysDMSUserItem</c> instance from the set that has the specified field values.
		/// </summary>
		/// <param name="archiveConfigurationID">The <c>ArchiveConfigurationID</c> field value for the instance being searched.</param>
		/// <param name="erpUserName">The <c>ErpUserName</c> field value for the instance being searched.</param>
		/// <returns>A <c>USysDMSUserItem</c> instance that represents the found entity.</returns>
		public USysDMSUserItem FindItem(int archiveConfigurationID, string erpUserName)
		{
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			// The literals must stay equal to the item's ArchiveConfigurationIDFieldID and
			// ErpUserNameFieldID constants.
			predicates.AddEquals("ArchiveConfigurationID", archiveConfigurationID);
			predicates.AddEquals("ErpUserName", erpUserName);			
			// Searches the loaded items only and returns null when none matches both values.
			return this.FindFirst(predicates);
		}
		#endregion // Instance Methods
		#endregion // Public Methods
	}
	#endregion // Class: USysDMSUserSet
}
