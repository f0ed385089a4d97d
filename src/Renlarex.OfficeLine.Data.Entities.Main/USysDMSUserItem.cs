using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region Class: USysDMSUserItem
	/// <summary>
	/// Represents a row from the 'USysDMSUser' table as an object.
	///
	/// </summary>
	[Serializable()]
	public class USysDMSUserItem : EntityItem
	{
		#region Members

		public const string ArchiveConfigurationIDFieldID = "ArchiveConfigurationID";
		public const string ErpUserNameFieldID = "ErpUserName";
		public const string DmsUserNameFieldID = "DmsUserName";
		public const string TimestampFieldID = "Timestamp";
		#endregion // Members


		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <c>USysDMSUserItem</c> class.
		/// </summary>
		public USysDMSUserItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <c>USysDMSUserItem</c> class.
		/// </summary>
		/// <param name="archiveConfigurationID">An <c>int</c> value that represents the value of the <c>ArchiveConfigurationID</c> field.</param>
		/// <param name="erpUserName">A <c>string</c> value that represents the value of the <c>ErpUserName</c> field.</param>
		public USysDMSUserItem(int archiveConfigurationID, string erpUserName)
		{
			// ArchiveConfigurationID and ErpUserName make up the key; DmsUserName is optional data
			// and is not part of any lookup.
			this.ArchiveConfigurationID = archiveConfigurationID;
			this.ErpUserName = erpUserName;
		}

		/// <summary>
		/// Initializes a new instance of the <c>USysDMSUserItem</c> class.
		/// </summary>
		/// <param name="source">A <c>USysDMSUserItem</c> instance to clone into this object.</param>
		public USysDMSUserItem(USysDMSUserItem source) : base()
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
		/// Gets or sets the value of the <c>ErpUserName</c> field.
		/// </summary>
		/// <value>
		/// A <c>string</c> value that represents the value of the <c>ErpUserName</c> field.
		/// </value>
		public string ErpUserName
		{
			get
			{
				return this.GetString(ErpUserNameFieldID);
			}
			set
			{
				this[ErpUserNameFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the value of the <c>DmsUserName</c> field.
		/// </summary>
		/// <value>
		/// A <c>string</c> value that represents the value of the <c>DmsUserName</c> field.
		/// </value>
		public string DmsUserName
		{
			get
			{
				// DmsUserName may be unset, so the public getter uses the nullable form;
				// DmsUserNameValue reads the same field through GetString.
				return this.GetNullableString(DmsUserNameFieldID);
			}
			set
			{
				this[DmsUserNameFieldID] = value;
			}
		}

		/// <summary>
		/// Gets an internal data representation of the the value of the <c>DmsUserName</c> field.
		/// </summary>
		/// <value>
		/// A <c>string</c> value that represents the value of the <c>DmsUserName</c> field.
		/// </value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string DmsUserNameValue
		{
			get
			{
				return this.GetString(DmsUserNameFieldID);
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
		/// Creates a new <c>USysDMSUserItem</c> instance.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="archiveConfigurationID">An <c>int</c> value that represents the value of the <c>ArchiveConfigurationID</c> field to be set.</param>
		/// <param name="erpUserName">A <c>string</c> value that represents the value of the <c>ErpUserName</c> field to be set.</param>
		/// <returns>A <c>USysDMSUserItem</c> instance that represents the newly created entity.</returns>
		/// <remarks>Created entities are NOT committed to the database until the <c>Save</c> method is called.</remarks>
		public static USysDMSUserItem Create(IEntityAdapter adapter, int archiveConfigurationID, string erpUserName)
		{
			return new USysDMSUserItem(archiveConfigurationID, erpUserName) { Adapter = adapter };
		}

		/// <summary>
		/// Fetches an existing <c>USysDMSUserItem</c> instance from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="archiveConfigurationID">An <c>int</c> value that represents the value of the <c>ArchiveConfigurationID</c> field.</param>
		/// <param name="erpUserName">A <c>string</c> value that represents the value of the <c>ErpUserName</c> field.</param>
		/// <returns>A <c>USysDMSUserItem</c> instance that represents the fetched entity, or <c>null</c> if the entity could not be found.</returns>
		/// <remarks>This method uses the committed database state.</remarks>
		public static USysDMSUserItem Fetch(IEntityAdapter adapter, int archiveConfigurationID, string erpUserName)
		{
			// Committed state is used by default.
			return Fetch(adapter, archiveConfigurationID, erpUserName, false);
		}

		/// <summary>
		/// Fetches an existing <c>USysDMSUserItem</c> instance from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="archiveConfigurationID">An <c>int</c> value that represents the value of the <c>ArchiveConfigurationID</c> field.</param>
		/// <param name="erpUserName">A <c>string</c> value that represents the value of the <c>ErpUserName</c> field.</param>
		/// <param name="uncommittedSnapshot">A <c>bool</c> value that indicates whether to use the uncommitted database state.</param>
		/// <returns>A <c>USysDMSUserItem</c> instance that represents the fetched entity, or <c>null</c> if the entity could not be found.</returns>
		public static USysDMSUserItem Fetch(IEntityAdapter adapter, int archiveConfigurationID, string erpUserName, Boolean uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The match is on both the archive configuration and the ERP user name string.
			parameters.AddClauseParameter(USysDMSUserItem.ArchiveConfigurationIDFieldID, archiveConfigurationID);
			parameters.AddClauseParameter(USysDMSUserItem.ErpUserNameFieldID, erpUserName);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an existing <c>USysDMSUserItem</c> instance from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="parameters">A <c>QueryParameterList</c> that represents the query parameters to be used.</param>
		/// <returns>A <c>USysDMSUserItem</c> instance that represents the fetched entity, or <c>null</c> if the entity could not be found.</returns>
		public static USysDMSUserItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysDMSUserItem>(parameters);
		}

		/// <summary>
		/// Deletes a single <c>USysDMSUserItem</c> record from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="archiveConfigurationID">An <c>int</c> value that contains the value for the <c>ArchiveConfigurationID</c> field.</param>
		/// <param name="erpUserName">A <c>string</c> value that contains the value for the <c>ErpUserName</c> field.</param>
		/// <returns><c>true</c> if the <c>USysDMSUserItem</c> record is deleted successfully; otherwise <c>false</c>.</returns>
		public static Boolean Delete(IEntityAdapter adapter, int archiveConfigurationID, string erpUserName)
		{
			// The key-only item is passed to TryDelete; a failure shows up as false, not an
			// exception.
			USysDMSUserItem entity = new USysDMSUserItem(archiveConfigurationID, erpUserName);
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
	#endregion // Class: USysDMSUserItem
}
