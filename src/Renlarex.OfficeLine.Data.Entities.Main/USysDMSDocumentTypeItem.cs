using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region Class: USysDMSDocumentTypeItem
	/// <summary>
	/// Represents a row from the 'USysDMSDocumentType' table as an object.
	///
	/// </summary>
	[Serializable()]
	public class USysDMSDocumentTypeItem : EntityItem
	{
		#region Members

		/// <summary>
		/// The field-name constants must match the column names exactly, since every getter, setter
		/// and query clause looks values up by these strings; renaming one breaks reads and fetches
		/// for that column.
		/// </summary>
		public const string ErpIdFieldID = "ErpId";
		public const string ERPArchiveIDFieldID = "ERPArchiveID";
		public const string DmsIdFieldID = "DmsId";
		public const string NameFieldID = "Name";
		public const string RegistrationNameFieldID = "RegistrationName";
		public const string DescriptionFieldID = "Description";
		public const string IndexRecordSourceFieldID = "IndexRecordSource";
		public const string IndexRecordSourceParametersFieldID = "IndexRecordSourceParameters";
		public const string IndexRecordSourceOrderFieldID = "IndexRecordSourceOrder";
		public const string ErpCaptionFieldID = "ErpCaption";
		public const string VersioningIndexDmsIDFieldID = "VersioningIndexDmsID";
		public const string VersioningModeFieldID = "VersioningMode";
		public const string BackgroundImagePath1FieldID = "BackgroundImagePath1";
		public const string BackgroundImagePath2FieldID = "BackgroundImagePath2";
		public const string BackgroundImagePath3FieldID = "BackgroundImagePath3";
		public const string BackgroundImageUseSettingFieldID = "BackgroundImageUseSetting";
		public const string VisibilityModeFieldID = "VisibilityMode";
		public const string UsesDocumentTypeIndexesFieldID = "UsesDocumentTypeIndexes";
		public const string ArchivingModeFieldID = "ArchivingMode";
		public const string TimestampFieldID = "Timestamp";
		#endregion // Members


		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <c>USysDMSDocumentTypeItem</c> class.
		/// </summary>
		public USysDMSDocumentTypeItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <c>USysDMSDocumentTypeItem</c> class.
		/// </summary>
		/// <param name="erpId">An <c>int</c> value that represents the value of the <c>ErpId</c> field.</param>
		/// <param name="eRPArchiveID">An <c>int</c> value that represents the value of the <c>ERPArchiveID</c> field.</param>
		public USysDMSDocumentTypeItem(int erpId, int eRPArchiveID)
		{
			// ErpId and ERPArchiveID together form the key that Fetch, Delete and the set's
			// FindItem all match on, so both are set here before the item is handed to an adapter.
			this.ErpId = erpId;
			this.ERPArchiveID = eRPArchiveID;
		}

		/// <summary>
		/// Initializes a new instance of the <c>USysDMSDocumentTypeItem</c> class.
		/// </summary>
		/// <param name="source">A <c>USysDMSDocumentTypeItem</c> instance to clone into this object.</param>
		public USysDMSDocumentTypeItem(USysDMSDocumentTypeItem source) : base()
		{
			// The copy runs through Clone, so the new item takes its field values from the source
			// rather than starting empty.
			this.Clone(source);
		}
		#endregion // Constructors

		#region Public Properties

		/// <summary>
		/// Gets or sets the value of the <c>ErpId</c> field.
		/// </summary>
		/// <value>
		/// An <c>int</c> value that represents the value of the <c>ErpId</c> field.
		/// </value>
		public int ErpId
		{
			get
			{
				// GetInt32 returns a plain int, so a key column read through this getter never
				// yields null.
				return this.GetInt32(ErpIdFieldID);
			}
			set
			{
				this[ErpIdFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the value of the <c>ERPArchiveID</c> field.
		/// </summary>
		/// <value>
		/// An <c>int</c> value that represents the value of the <c>ERPArchiveID</c> field.
		/// </value>
		public int ERPArchiveID
		{
			get
			{
				return this.GetInt32(ERPArchiveIDFieldID);
			}
			set
			{
				this[ERPArchiveIDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the value of the <c>DmsId</c> field.
		/// </summary>
		/// <value>
		/// A <c>string</c> value that represents the value of the <c>DmsId</c> field.
		/// </value>
		public string DmsId
		{
			get
			{
				return this.GetString(DmsIdFieldID);
			}
			set
			{
				this[DmsIdFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the value of the <c>Name</c> field.
		/// </summary>
		/// <value>
		/// A <c>string</c> value that represents the value of the <c>Name</c> field.
		/// </value>
		public string Name
		{
			get
			{
				return this.GetString(NameFieldID);
			}
			set
			{
				this[NameFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the value of the <c>RegistrationName</c> field.
		/// </summary>
		/// <value>
		/// A <c>string</c> value that represents the value of the <c>RegistrationName</c> field.
		/// </value>
		public string RegistrationName
		{
			get
			{
				// The nullable getter is the public view of the optional column, while
				// RegistrationNameValue reads the same field through GetString for internal use;
				// both must keep using the same constant.
				return this.GetNullableString(RegistrationNameFieldID);
			}
			set
			{
				this[RegistrationNameFieldID] = value;
			}
		}

		/// <summary>
		/// Gets an internal data representation of the the value of the <c>RegistrationName</c> field.
		/// </summary>
		/// <value>
		/// A <c>string</c> value that represents the value of the <c>RegistrationName</c> field.
		/// </value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string RegistrationNameValue
		{
			get
			{
				return this.GetString(RegistrationNameFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the value of the <c>Description</c> field.
		/// </summary>
		/// <value>
		/// A <c>string</c> value that represents the value of the <c>Description</c> field.
		/// </value>
		public string Description
		{
			get
			{
				return this.GetNullableString(DescriptionFieldID);
			}
			set
			{
				this[DescriptionFieldID] = value;
			}
		}

		/// <summary>
		/// Gets an internal data representation of the the value of the <c>Description</c> field.
		/// </summary>
		/// <value>
		/// A <c>string</c> value that represents the value of the <c>Description</c> field.
		/// </value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string DescriptionValue
		{
			get
			{
				return this.GetString(DescriptionFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the value of the <c>IndexRecordSource</c> field.
		/// </summary>
		/// <value>
		/// A <c>string</c> value that represents the value of the <c>IndexRecordSource</c> field.
		/// </value>
		public string IndexRecordSource
		{
			get
			{
				return this.GetNullableString(IndexRecordSourceFieldID);
			}
			set
			{
				this[IndexRecordSourceFieldID] = value;
			}
		}

		/// <summary>
		/// Gets an internal data representation of the the value of the <c>IndexRecordSource</c> field.
		/// </summary>
		/// <value>
		/// A <c>string</c> value that represents the value of the <c>IndexRecordSource</c> field.
		/// </value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string IndexRecordSourceValue
		{
			get
			{
				return this.GetString(IndexRecordSourceFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the value of the <c>IndexRecordSourceParameters</c> field.
		/// </summary>
		/// <value>
		/// A <c>string</c> value that represents the value of the <c>IndexRecordSourceParameters</c> field.
		/// </value>
		public string IndexRecordSourceParameters
		{
			get
			{
				return this.GetNullableString(IndexRecordSourceParametersFieldID);
			}
			set
			{
				this[IndexRecordSourceParametersFieldID] = value;
			}
		}

		/// <summary>
		/// Gets an internal data representation of the the value of the <c>IndexRecordSourceParameters</c> field.
		/// </summary>
		/// <value>
		/// A <c>string</c> value that represents the value of the <c>IndexRecordSourceParameters</c> field.
		/// </value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string IndexRecordSourceParametersValue
		{
			get
			{
				return this.GetString(IndexRecordSourceParametersFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the value of the <c>IndexRecordSourceOrder</c> field.
		/// </summary>
		/// <value>
		/// A <c>string</c> value that represents the value of the <c>IndexRecordSourceOrder</c> field.
		/// </value>
		public string IndexRecordSourceOrder
		{
			get
			{
				return this.GetNullableString(IndexRecordSourceOrderFieldID);
			}
			set
			{
				this[IndexRecordSourceOrderFieldID] = value;
			}
		}

		/// <summary>
		/// Gets an internal data representation of the the value of the <c>IndexRecordSourceOrder</c> field.
		/// </summary>
		/// <value>
		/// A <c>string</c> value that represents the value of the <c>IndexRecordSourceOrder</c> field.
		/// </value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string IndexRecordSourceOrderValue
		{
			get
			{
				return this.GetString(IndexRecordSourceOrderFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the value of the <c>ErpCaption</c> field.
		/// </summary>
		/// <value>
		/// A <c>string</c> value that represents the value of the <c>ErpCaption</c> field.
		/// </value>
		public string ErpCaption
		{
			get
			{
				return this.GetNullableString(ErpCaptionFieldID);
			}
			set
			{
				this[ErpCaptionFieldID] = value;
			}
		}

		/// <summary>
		/// Gets an internal data representation of the the value of the <c>ErpCaption</c> field.
		/// </summary>
		/// <value>
		/// A <c>string</c> value that represents the value of the <c>ErpCaption</c> field.
		/// </value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string ErpCaptionValue
		{
			get
			{
				return this.GetString(ErpCaptionFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the value of the <c>VersioningIndexDmsID</c> field.
		/// </summary>
		/// <value>
		/// A <c>string</c> value that represents the value of the <c>VersioningIndexDmsID</c> field.
		/// </value>
		public string VersioningIndexDmsID
		{
			get
			{
				return this.GetNullableString(VersioningIndexDmsIDFieldID);
			}
			set
			{
				this[VersioningIndexDmsIDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets an internal data representation of the the value of the <c>VersioningIndexDmsID</c> field.
		/// </summary>
		/// <value>
		/// A <c>string</c> value that represents the value of the <c>VersioningIndexDmsID</c> field.
		/// </value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string VersioningIndexDmsIDValue
		{
			get
			{
				return this.GetString(VersioningIndexDmsIDFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the value of the <c>VersioningMode</c> field.
		/// </summary>
		/// <value>
		/// An <c>int</c> value that represents the value of the <c>VersioningMode</c> field.
		/// </value>
		public int VersioningMode
		{
			get
			{
				return this.GetInt32(VersioningModeFieldID);
			}
			set
			{
				this[VersioningModeFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the value of the <c>BackgroundImagePath1</c> field.
		/// </summary>
		/// <value>
		/// A <c>string</c> value that represents the value of the <c>BackgroundImagePath1</c> field.
		/// </value>
		public string BackgroundImagePath1
		{
			get
			{
				return this.GetNullableString(BackgroundImagePath1FieldID);
			}
			set
			{
				this[BackgroundImagePath1FieldID] = value;
			}
		}

		/// <summary>
		/// Gets an internal data representation of the the value of the <c>BackgroundImagePath1</c> field.
		/// </summary>
		/// <value>
		/// A <c>string</c> value that represents the value of the <c>BackgroundImagePath1</c> field.
		/// </value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string BackgroundImagePath1Value
		{
			get
			{
				return this.GetString(BackgroundImagePath1FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the value of the <c>BackgroundImagePath2</c> field.
		/// </summary>
		/// <value>
		/// A <c>string</c> value that represents the value of the <c>BackgroundImagePath2</c> field.
		/// </value>
		public string BackgroundImagePath2
		{
			get
			{
				return this.GetNullableString(BackgroundImagePath2FieldID);
			}
			set
			{
				this[BackgroundImagePath2FieldID] = value;
			}
		}

		/// <summary>
		/// Gets an internal data representation of the the value of the <c>BackgroundImagePath2</c> field.
		/// </summary>
		/// <value>
		/// A <c>string</c> value that represents the value of the <c>BackgroundImagePath2</c> field.
		/// </value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string BackgroundImagePath2Value
		{
			get
			{
				return this.GetString(BackgroundImagePath2FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the value of the <c>BackgroundImagePath3</c> field.
		/// </summary>
		/// <value>
		/// A <c>string</c> value that represents the value of the <c>BackgroundImagePath3</c> field.
		/// </value>
		public string BackgroundImagePath3
		{
			get
			{
				return this.GetNullableString(BackgroundImagePath3FieldID);
			}
			set
			{
				this[BackgroundImagePath3FieldID] = value;
			}
		}

		/// <summary>
		/// Gets an internal data representation of the the value of the <c>BackgroundImagePath3</c> field.
		/// </summary>
		/// <value>
		/// A <c>string</c> value that represents the value of the <c>BackgroundImagePath3</c> field.
		/// </value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string BackgroundImagePath3Value
		{
			get
			{
				return this.GetString(BackgroundImagePath3FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the value of the <c>BackgroundImageUseSetting</c> field.
		/// </summary>
		/// <value>
		/// A <c>int?</c> value that represents the value of the <c>BackgroundImageUseSetting</c> field.
		/// </value>
		public int? BackgroundImageUseSetting
		{
			get
			{
				// BackgroundImageUseSetting is int? so an unset column can be told apart from
				// zero; BackgroundImageUseSettingValue reads the same field as a plain int through
				// GetInt32.
				return this.GetNullableInt32(BackgroundImageUseSettingFieldID);
			}
			set
			{
				this[BackgroundImageUseSettingFieldID] = value;
			}
		}

		/// <summary>
		/// Gets an internal data representation of the the value of the <c>BackgroundImageUseSetting</c> field.
		/// </summary>
		/// <value>
		/// A <c>int?</c> value that represents the value of the <c>BackgroundImageUseSetting</c> field.
		/// </value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int BackgroundImageUseSettingValue
		{
			get
			{
				// Unlike the nullable property above, this reads through GetInt32 and returns a
				// plain int, so callers cannot tell an unset value from a set one here.
				return this.GetInt32(BackgroundImageUseSettingFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the value of the <c>VisibilityMode</c> field.
		/// </summary>
		/// <value>
		/// A <c>int?</c> value that represents the value of the <c>VisibilityMode</c> field.
		/// </value>
		public int? VisibilityMode
		{
			get
			{
				return this.GetNullableInt32(VisibilityModeFieldID);
			}
			set
			{
				this[VisibilityModeFieldID] = value;
			}
		}

		/// <summary>
		/// Gets an internal data representation of the the value of the <c>VisibilityMode</c> field.
		/// </summary>
		/// <value>
		/// A <c>int?</c> value that represents the value of the <c>VisibilityMode</c> field.
		/// </value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int VisibilityModeValue
		{
			get
			{
				return this.GetInt32(VisibilityModeFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the value of the <c>UsesDocumentTypeIndexes</c> field.
		/// </summary>
		/// <value>
		/// A <c>int?</c> value that represents the value of the <c>UsesDocumentTypeIndexes</c> field.
		/// </value>
		public int? UsesDocumentTypeIndexes
		{
			get
			{
				return this.GetNullableInt32(UsesDocumentTypeIndexesFieldID);
			}
			set
			{
				this[UsesDocumentTypeIndexesFieldID] = value;
			}
		}

		/// <summary>
		/// Gets an internal data representation of the the value of the <c>UsesDocumentTypeIndexes</c> field.
		/// </summary>
		/// <value>
		/// A <c>int?</c> value that represents the value of the <c>UsesDocumentTypeIndexes</c> field.
		/// </value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int UsesDocumentTypeIndexesValue
		{
			get
			{
				return this.GetInt32(UsesDocumentTypeIndexesFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the value of the <c>ArchivingMode</c> field.
		/// </summary>
		/// <value>
		/// A <c>int?</c> value that represents the value of the <c>ArchivingMode</c> field.
		/// </value>
		public int? ArchivingMode
		{
			get
			{
				return this.GetNullableInt32(ArchivingModeFieldID);
			}
			set
			{
				this[ArchivingModeFieldID] = value;
			}
		}

		/// <summary>
		/// Gets an internal data representation of the the value of the <c>ArchivingMode</c> field.
		/// </summary>
		/// <value>
		/// A <c>int?</c> value that represents the value of the <c>ArchivingMode</c> field.
		/// </value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int ArchivingModeValue
		{
			get
			{
				return this.GetInt32(ArchivingModeFieldID);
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
				// Timestamp is hidden from binding and browsing; it holds a byte array and is set
				// through the same indexer as the other fields.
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
		/// Creates a new <c>USysDMSDocumentTypeItem</c> instance.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="erpId">An <c>int</c> value that represents the value of the <c>ErpId</c> field to be set.</param>
		/// <param name="eRPArchiveID">An <c>int</c> value that represents the value of the <c>ERPArchiveID</c> field to be set.</param>
		/// <returns>A <c>USysDMSDocumentTypeItem</c> instance that represents the newly created entity.</returns>
		/// <remarks>Created entities are NOT committed to the database until the <c>Save</c> method is called.</remarks>
		public static USysDMSDocumentTypeItem Create(IEntityAdapter adapter, int erpId, int eRPArchiveID)
		{
			// The adapter is attached only to the returned item; nothing is written until Save is
			// called on it.
			return new USysDMSDocumentTypeItem(erpId, eRPArchiveID) { Adapter = adapter };
		}

		/// <summary>
		/// Fetches an existing <c>USysDMSDocumentTypeItem</c> instance from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="erpId">An <c>int</c> value that represents the value of the <c>ErpId</c> field.</param>
		/// <param name="eRPArchiveID">An <c>int</c> value that represents the value of the <c>ERPArchiveID</c> field.</param>
		/// <returns>A <c>USysDMSDocumentTypeItem</c> instance that represents the fetched entity, or <c>null</c> if the entity could not be found.</returns>
		/// <remarks>This method uses the committed database state.</remarks>
		public static USysDMSDocumentTypeItem Fetch(IEntityAdapter adapter, int erpId, int eRPArchiveID)
		{
			// This overload always reads the committed state by passing false for
			// uncommittedSnapshot.
			return Fetch(adapter, erpId, eRPArchiveID, false);
		}

		/// <summary>
		/// Fetches an existing <c>USysDMSDocumentTypeItem</c> instance from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="erpId">An <c>int</c> value that represents the value of the <c>ErpId</c> field.</param>
		/// <param name="eRPArchiveID">An <c>int</c> value that represents the value of the <c>ERPArchiveID</c> field.</param>
		/// <param name="uncommittedSnapshot">A <c>bool</c> value that indicates whether to use the uncommitted database state.</param>
		/// <returns>A <c>USysDMSDocumentTypeItem</c> instance that represents the fetched entity, or <c>null</c> if the entity could not be found.</returns>
		public static USysDMSDocumentTypeItem Fetch(IEntityAdapter adapter, int erpId, int eRPArchiveID, Boolean uncommittedSnapshot)
		{
			// Both key fields are added as clause parameters, so the fetch matches one row by the
			// full two-part key; leaving one out would match on a partial key.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(USysDMSDocumentTypeItem.ErpIdFieldID, erpId);
			parameters.AddClauseParameter(USysDMSDocumentTypeItem.ERPArchiveIDFieldID, eRPArchiveID);

			// Returns null when no row matches, as the adapter's Fetch reports.
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an existing <c>USysDMSDocumentTypeItem</c> instance from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="parameters">A <c>QueryParameterList</c> that represents the query parameters to be used.</param>
		/// <returns>A <c>USysDMSDocumentTypeItem</c> instance that represents the fetched entity, or <c>null</c> if the entity could not be found.</returns>
		public static USysDMSDocumentTypeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysDMSDocumentTypeItem>(parameters);
		}

		/// <summary>
		/// Deletes a single <c>USysDMSDocumentTypeItem</c> record from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="erpId">An <c>int</c> value that contains the value for the <c>ErpId</c> field.</param>
		/// <param name="eRPArchiveID">An <c>int</c> value that contains the value for the <c>ERPArchiveID</c> field.</param>
		/// <returns><c>true</c> if the <c>USysDMSDocumentTypeItem</c> record is deleted successfully; otherwise <c>false</c>.</returns>
		public static Boolean Delete(IEntityAdapter adapter, int erpId, int eRPArchiveID)
		{
			// A throwaway item carrying only the key values is enough for the delete; it has no
			// adapter of its own, and the one passed in does the work.
			USysDMSDocumentTypeItem entity = new USysDMSDocumentTypeItem(erpId, eRPArchiveID);
			var result = adapter.TryDelete(entity);
			// A failed delete is reported as false rather than thrown, because TryDelete returns a
			// result object.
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
	#endregion // Class: USysDMSDocumentTypeItem
}
