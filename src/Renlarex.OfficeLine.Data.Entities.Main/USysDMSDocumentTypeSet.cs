using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region Class: USysDMSDocumentTypeSet
	/// <summary>
	/// Represents a collection of <c>USysDMSDocumentTypeItem</c> entity instances that map to rows from the 'USysDMSDocumentType' table in the database.
	/// </summary>
	[Serializable()]
	public class USysDMSDocumentTypeSet : EntitySet<USysDMSDocumentTypeItem>
	{
		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <c>USysDMSDocumentTypeSet</c> class.
		/// </summary>
		public USysDMSDocumentTypeSet() : base()
		{
		}
		#endregion // Constructors

		#region Public Overrides

		/// <summary>
		/// Provides the data entity type for this entity collection.
		/// </summary>
		/// <value>
		/// <c>typeof(USysDMSDocumentTypeItem)</c>
		/// </value>
		public override Type EntityType
		{
			get
			{
				return typeof(USysDMSDocumentTypeItem);
			}
		}
		#endregion // Public Overrides

		#region Public Methods
		#region Static Methods

		/// <summary>
		/// Fetches an existing <c>USysDMSDocumentTypeSet</c> instance from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <remarks>This method uses the committed database state.</remarks>
		/// <returns>A <c>USysDMSDocumentTypeSet</c> instance that represents the fetched entity, or <c>null</c> if the entity could not be found.</returns>
		public static USysDMSDocumentTypeSet Fetch(IEntityAdapter adapter)
		{
			// Loads all document type rows from the committed state; there is no filter at this
			// level.
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Fetches an existing <c>USysDMSDocumentTypeSet</c> instance from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="uncommittedSnapshot">A <c>bool</c> value that indicates whether to use the uncommitted database state.</param>
		/// <returns>A <c>USysDMSDocumentTypeSet</c> instance that represents the fetched entity, or <c>null</c> if the entity could not be found.</returns>
		public static USysDMSDocumentTypeSet Fetch(IEntityAdapter adapter, Boolean uncommittedSnapshot)
		{
			// An empty parameter list means no WHERE criteria; only the snapshot flag is set.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an existing <c>USysDMSDocumentTypeSet</c> instance from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="parameters">A <c>QueryParameterList</c> that represents the query parameters to be used.</param>
		/// <returns>A <c>USysDMSDocumentTypeSet</c> instance that represents the fetched entity, or <c>null</c> if the entity could not be found.</returns>
		public static USysDMSDocumentTypeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysDMSDocumentTypeSet>(parameters);
		}
		#endregion // Static Methods

		#region Instance Methods

		/// <summary>
		/// Finds the first <c>USysDMSDocumentTypeItem</c> instance from the set that has the specified field values.
		/// </summary>
		/// <param name="erpId">The <c>ErpId</c> field value for the instance being searched.</param>
		/// <param name="eRPArchiveID">The <c>ERPArchiveID</c> field value for the instance being searched.</param>
		/// <returns>A <c>USysDMSDocumentTypeItem</c> instance that represents the found entity.</returns>
		public USysDMSDocumentTypeItem FindItem(int erpId, int eRPArchiveID)
		{
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			// These literals must match ErpIdFieldID and ERPArchiveIDFieldID, or the lookup will
			// never match.
			predicates.AddEquals("ErpId", erpId);
			predicates.AddEquals("ERPArchiveID", eRPArchiveID);			
			// Only the first match in memory is returned; a null result means no item with both
			// key values is loaded in this set.
			return this.FindFirst(predicates);
		}
		#endregion // Instance Methods
		#endregion // Public Methods
	}
	#endregion // Class: USysDMSDocumentTypeSet
}
