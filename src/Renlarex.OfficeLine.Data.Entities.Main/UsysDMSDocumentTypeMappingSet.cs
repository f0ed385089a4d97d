using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region Class: UsysDMSDocumentTypeMappingSet
	/// <summary>
	/// Represents a collection of <c>UsysDMSDocumentTypeMappingItem</c> entity instances that map to rows from the 'UsysDMSDocumentTypeMapping' table in the database.
	/// </summary>
	[Serializable()]
	public class UsysDMSDocumentTypeMappingSet : EntitySet<UsysDMSDocumentTypeMappingItem>
	{
		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <c>UsysDMSDocumentTypeMappingSet</c> class.
		/// </summary>
		public UsysDMSDocumentTypeMappingSet() : base()
		{
		}
		#endregion // Constructors

		#region Public Overrides

		/// <summary>
		/// Provides the data entity type for this entity collection.
		/// </summary>
		/// <value>
		/// <c>typeof(UsysDMSDocumentTypeMappingItem)</c>
		/// </value>
		public override Type EntityType
		{
			get
			{
				return typeof(UsysDMSDocumentTypeMappingItem);
			}
		}
		#endregion // Public Overrides

		#region Public Methods
		#region Static Methods

		/// <summary>
		/// Fetches an existing <c>UsysDMSDocumentTypeMappingSet</c> instance from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <remarks>This method uses the committed database state.</remarks>
		/// <returns>A <c>UsysDMSDocumentTypeMappingSet</c> instance that represents the fetched entity, or <c>null</c> if the entity could not be found.</returns>
		public static UsysDMSDocumentTypeMappingSet Fetch(IEntityAdapter adapter)
		{
			// With no clause parameters, this fetches every row of the mapping table from the
			// committed state.
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Fetches an existing <c>UsysDMSDocumentTypeMappingSet</c> instance from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="uncommittedSnapshot">A <c>bool</c> value that indicates whether to use the uncommitted database state.</param>
		/// <returns>A <c>UsysDMSDocumentTypeMappingSet</c> instance that represents the fetched entity, or <c>null</c> if the entity could not be found.</returns>
		public static UsysDMSDocumentTypeMappingSet Fetch(IEntityAdapter adapter, Boolean uncommittedSnapshot)
		{
			// No filter is added, so the whole table is loaded; pass a QueryParameterList to the
			// third overload to narrow it.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an existing <c>UsysDMSDocumentTypeMappingSet</c> instance from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="parameters">A <c>QueryParameterList</c> that represents the query parameters to be used.</param>
		/// <returns>A <c>UsysDMSDocumentTypeMappingSet</c> instance that represents the fetched entity, or <c>null</c> if the entity could not be found.</returns>
		public static UsysDMSDocumentTypeMappingSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<UsysDMSDocumentTypeMappingSet>(parameters);
		}
		#endregion // Static Methods

		#region Instance Methods

		/// <summary>
		/// Finds the first <c>UsysDMSDocumentTypeMappingItem</c> instance from the set that has the specified field values.
		/// </summary>
		/// <param name="archiveConfigurationID">The <c>ArchiveConfigurationID</c> field value for the instance being searched.</param>
		/// <param name="erpDocumentType">The <c>ErpDocumentType</c> field value for the instance being searched.</param>
		/// <returns>A <c>UsysDMSDocumentTypeMappingItem</c> instance that represents the found entity.</returns>
		public UsysDMSDocumentTypeMappingItem FindItem(int archiveConfigurationID, string erpDocumentType)
		{
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			// The field names here are string literals that must stay equal to the item's
			// ArchiveConfigurationIDFieldID and ErpDocumentTypeFieldID constants.
			predicates.AddEquals("ArchiveConfigurationID", archiveConfigurationID);
			predicates.AddEquals("ErpDocumentType", erpDocumentType);			
			// Searches only the rows already loaded in this set, not the database; the as cast
			// yields null when nothing matches.
			return this.FindFirst(predicates);
		}
		#endregion // Instance Methods
		#endregion // Public Methods
	}
	#endregion // Class: UsysDMSDocumentTypeMappingSet
}
