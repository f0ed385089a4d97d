using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region Class: UsysDMSDocumentTypeMappingItem
	/// <summary>
	/// Represents a row from the 'UsysDMSDocumentTypeMapping' table as an object.
	///
	/// </summary>
	[Serializable()]
	public class UsysDMSDocumentTypeMappingItem : EntityItem
	{
		#region Members

		public const string ArchiveConfigurationIDFieldID = "ArchiveConfigurationID";
		public const string ErpDocumentTypeFieldID = "ErpDocumentType";
		public const string MappedDocumentTypeFieldID = "MappedDocumentType";
		public const string UseIndexRecordSourceFieldID = "UseIndexRecordSource";
		public const string TimestampFieldID = "Timestamp";
		#endregion // Members


		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <c>UsysDMSDocumentTypeMappingItem</c> class.
		/// </summary>
		public UsysDMSDocumentTypeMappingItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <c>UsysDMSDocumentTypeMappingItem</c> class.
		/// </summary>
		/// <param name="archiveConfigurationID">An <c>int</c> value that represents the value of the <c>ArchiveConfigurationID</c> field.</param>
		/// <param name="erpDocumentType">A <c>string</c> value that represents the value of the <c>ErpDocumentType</c> field.</param>
		public UsysDMSDocumentTypeMappingItem(int archiveConfigurationID, string erpDocumentType)
		{
			// ArchiveConfigurationID and ErpDocumentType together form the key used by Fetch,
			// Delete and FindItem; ErpDocumentType is a string, so the key match depends on the
			// exact text.
			this.ArchiveConfigurationID = archiveConfigurationID;
			this.ErpDocumentType = erpDocumentType;
		}

		/// <summary>
		/// Initializes a new instance of the <c>UsysDMSDocumentTypeMappingItem</c> class.
		/// </summary>
		/// <param name="source">A <c>UsysDMSDocumentTypeMappingItem</c> instance to clone into this object.</param>
		public UsysDMSDocumentTypeMappingItem(UsysDMSDocumentTypeMappingItem source) : base()
		{
			this.Clone(source);
		}
		#endregion // Constructors

		#region Public Properties

		/// <summary>
		/// Gets or sets the value of the <c>ArchiveConfigurationID</c> field.
		/// </summary>
		/// <value>
		/// An <c>int</c> value that represents the value of the <c>ArchiveConfigurationID</c> field.
		/// </value>
		public int ArchiveConfigurationID
		{
			get
			{
				return this.GetInt32(ArchiveConfigurationIDFieldID);
			}
			set
			{
				this[ArchiveConfigurationIDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the value of the <c>ErpDocumentType</c> field.
		/// </summary>
		/// <value>
		/// A <c>string</c> value that represents the value of the <c>ErpDocumentType</c> field.
		/// </value>
		public string ErpDocumentType
		{
			get
			{
				// ErpDocumentType is part of the key and is read with GetString, unlike the
				// optional MappedDocumentType below, which uses the nullable getter.
				return this.GetString(ErpDocumentTypeFieldID);
			}
			set
			{
				this[ErpDocumentTypeFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the value of the <c>MappedDocumentType</c> field.
		/// </summary>
		/// <value>
		/// A <c>string</c> value that represents the value of the <c>MappedDocumentType</c> field.
		/// </value>
		public string MappedDocumentType
		{
			get
			{
				return this.GetNullableString(MappedDocumentTypeFieldID);
			}
			set
			{
				this[MappedDocumentTypeFieldID] = value;
			}
		}

		/// <summary>
		/// Gets an internal data representation of the the value of the <c>MappedDocumentType</c> field.
		/// </summary>
		/// <value>
		/// A <c>string</c> value that represents the value of the <c>MappedDocumentType</c> field.
		/// </value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string MappedDocumentTypeValue
		{
			get
			{
				return this.GetString(MappedDocumentTypeFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the value of the <c>UseIndexRecordSource</c> field.
		/// </summary>
		/// <value>
		/// A <c>int?</c> value that represents the value of the <c>UseIndexRecordSource</c> field.
		/// </value>
		public int? UseIndexRecordSource
		{
			get
			{
				// UseIndexRecordSource is int? so an unset column stays distinct from zero;
				// UseIndexRecordSourceValue gives the plain-int view of the same field.
				return this.GetNullableInt32(UseIndexRecordSourceFieldID);
			}
			set
			{
				this[UseIndexRecordSourceFieldID] = value;
			}
		}

		/// <summary>
		/// Gets an internal data representation of the the value of the <c>UseIndexRecordSource</c> field.
		/// </summary>
		/// <value>
		/// A <c>int?</c> value that represents the value of the <c>UseIndexRecordSource</c> field.
		/// </value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int UseIndexRecordSourceValue
		{
			get
			{
				return this.GetInt32(UseIndexRecordSourceFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the value of the <c>Timestamp</c> field.
		/// </summary>
		/// <value>
		/// A <c>byte[]</c> value that represents the value of the <c>Timestamp</c> field.
		/// </value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				return this.GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}
		#endregion // Public Properties

		#region Public Overrides

		/// <summary>
		/// Provides the data entity type for this entity object.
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
		/// Creates a new <c>UsysDMSDocumentTypeMappingItem</c> instance.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="archiveConfigurationID">An <c>int</c> value that represents the value of the <c>ArchiveConfigurationID</c> field to be set.</param>
		/// <param name="erpDocumentType">A <c>string</c> value that represents the value of the <c>ErpDocumentType</c> field to be set.</param>
		/// <returns>A <c>UsysDMSDocumentTypeMappingItem</c> instance that represents the newly created entity.</returns>
		/// <remarks>Created entities are NOT committed to the database until the <c>Save</c> method is called.</remarks>
		public static UsysDMSDocumentTypeMappingItem Create(IEntityAdapter adapter, int archiveConfigurationID, string erpDocumentType)
		{
			return new UsysDMSDocumentTypeMappingItem(archiveConfigurationID, erpDocumentType) { Adapter = adapter };
		}

		/// <summary>
		/// Fetches an existing <c>UsysDMSDocumentTypeMappingItem</c> instance from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="archiveConfigurationID">An <c>int</c> value that represents the value of the <c>ArchiveConfigurationID</c> field.</param>
		/// <param name="erpDocumentType">A <c>string</c> value that represents the value of the <c>ErpDocumentType</c> field.</param>
		/// <returns>A <c>UsysDMSDocumentTypeMappingItem</c> instance that represents the fetched entity, or <c>null</c> if the entity could not be found.</returns>
		/// <remarks>This method uses the committed database state.</remarks>
		public static UsysDMSDocumentTypeMappingItem Fetch(IEntityAdapter adapter, int archiveConfigurationID, string erpDocumentType)
		{
			// Defaults to the committed database state.
			return Fetch(adapter, archiveConfigurationID, erpDocumentType, false);
		}

		/// <summary>
		/// Fetches an existing <c>UsysDMSDocumentTypeMappingItem</c> instance from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="archiveConfigurationID">An <c>int</c> value that represents the value of the <c>ArchiveConfigurationID</c> field.</param>
		/// <param name="erpDocumentType">A <c>string</c> value that represents the value of the <c>ErpDocumentType</c> field.</param>
		/// <param name="uncommittedSnapshot">A <c>bool</c> value that indicates whether to use the uncommitted database state.</param>
		/// <returns>A <c>UsysDMSDocumentTypeMappingItem</c> instance that represents the fetched entity, or <c>null</c> if the entity could not be found.</returns>
		public static UsysDMSDocumentTypeMappingItem Fetch(IEntityAdapter adapter, int archiveConfigurationID, string erpDocumentType, Boolean uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Both key parts go into the query clause; a row matches only when the archive
			// configuration and the document type text are both equal.
			parameters.AddClauseParameter(UsysDMSDocumentTypeMappingItem.ArchiveConfigurationIDFieldID, archiveConfigurationID);
			parameters.AddClauseParameter(UsysDMSDocumentTypeMappingItem.ErpDocumentTypeFieldID, erpDocumentType);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an existing <c>UsysDMSDocumentTypeMappingItem</c> instance from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="parameters">A <c>QueryParameterList</c> that represents the query parameters to be used.</param>
		/// <returns>A <c>UsysDMSDocumentTypeMappingItem</c> instance that represents the fetched entity, or <c>null</c> if the entity could not be found.</returns>
		public static UsysDMSDocumentTypeMappingItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<UsysDMSDocumentTypeMappingItem>(parameters);
		}

		/// <summary>
		/// Deletes a single <c>UsysDMSDocumentTypeMappingItem</c> record from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="archiveConfigurationID">An <c>int</c> value that contains the value for the <c>ArchiveConfigurationID</c> field.</param>
		/// <param name="erpDocumentType">A <c>string</c> value that contains the value for the <c>ErpDocumentType</c> field.</param>
		/// <returns><c>true</c> if the <c>UsysDMSDocumentTypeMappingItem</c> record is deleted successfully; otherwise <c>false</c>.</returns>
		public static Boolean Delete(IEntityAdapter adapter, int archiveConfigurationID, string erpDocumentType)
		{
			// Only the key fields are set on this item; the adapter deletes by them and success
			// comes back as a bool.
			UsysDMSDocumentTypeMappingItem entity = new UsysDMSDocumentTypeMappingItem(archiveConfigurationID, erpDocumentType);
			var result = adapter.TryDelete(entity);
			return result.IsSucceeded;
		}
		#endregion // Static Methods
		#endregion // Public Methods

		#region Protected Methods

		/// <summary>
		/// Updates the internal data for the entity that changed.
		/// </summary>
		/// <remarks>
		/// This method is called while updating the entity's state to ensure that the internal data reflects
		/// the actual values of the associated query rules.
		/// </remarks>
		/// <param name="childEntity">An <c>IEntityItem</c> instance that was modified.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion // Protected Methods
	}
	#endregion // Class: UsysDMSDocumentTypeMappingItem
}
