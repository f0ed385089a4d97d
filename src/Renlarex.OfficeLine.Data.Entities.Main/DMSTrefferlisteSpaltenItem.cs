namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;
	using System.Linq;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core;
	using Renlarex.Core.Data;
	using Renlarex.Core.ComponentModel;
	using Renlarex.Core.Diagnostics;

	/// <summary>EntityItem of Benutzer_DMS_Trefferlisten_Spalten</summary>
	[Serializable()]
	public class DMSTrefferlisteSpaltenItem : EntityItem
	{
		#region FieldIDs
		
/// <summary>Field ID for ErpArchivID</summary>
		public const string ErpArchivIDFieldID = "ErpArchivID";

/// <summary>Field ID for OLUser</summary>
		public const string OLUserFieldID = "OLUser";

/// <summary>Field ID for DocumentTypeId</summary>
		public const string DocumentTypeIdFieldID = "DocumentTypeId";

/// <summary>Field ID for DMSID</summary>
		public const string DMSIDFieldID = "DMSID";

/// <summary>Field ID for ErpName</summary>
		public const string ErpNameFieldID = "ErpName";

/// <summary>Field ID for ErpCaption</summary>
		public const string ErpCaptionFieldID = "ErpCaption";

/// <summary>Field ID for Position</summary>
		public const string PositionFieldID = "Position";

/// <summary>Field ID for Timestamp</summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion
		
		#region Constructors
		/// <summary>
		/// Parameterless constructor for the data layer; key fields stay unset.
		/// </summary>
		public DMSTrefferlisteSpaltenItem() {}
		
/// <summary>Creates a new <see cref="DMSTrefferlisteSpaltenItem"/> instance.</summary>
		public DMSTrefferlisteSpaltenItem(System.Int32 erpArchivID, System.String oLUser, System.Int32 documentTypeId, System.String dMSID, System.String erpName) :
			base()
		{
// The five values assigned here form the full key; ErpCaption and Position are not part of it and
// must be set separately.
this.ErpArchivID = erpArchivID;
			this.OLUser = oLUser;
			this.DocumentTypeId = documentTypeId;
			this.DMSID = dMSID;
			this.ErpName = erpName;
		}
		
/// <summary>Create a new instance of <see cref="DMSTrefferlisteSpaltenItem"/> based on another instance.</summary>
		public DMSTrefferlisteSpaltenItem(DMSTrefferlisteSpaltenItem source) : base()
		{
			// Copies field values from the source; the Adapter is not included.
			Clone(source);
		}
		#endregion


		#region Public Properties

/// <summary>
/// <para>Gets or sets the value for ErpArchivID. Not Nullable.</para>
/// </summary>
		public System.Int32 ErpArchivID
		{
			get { return base.GetInt32(ErpArchivIDFieldID); }
			set { this[ErpArchivIDFieldID] = value; }
		}
		
/// <summary>
/// <para>Gets or sets the value for OLUser. Not Nullable.</para>
/// </summary>
		public System.String OLUser
		{
			// OLUser is part of the key, so these column settings are stored per user.
			get { return base.GetString(OLUserFieldID); }
			set { this[OLUserFieldID] = value; }
		}
		
/// <summary>
/// <para>Gets or sets the value for DocumentTypeId. Not Nullable.</para>
/// </summary>
		public System.Int32 DocumentTypeId
		{
			get { return base.GetInt32(DocumentTypeIdFieldID); }
			set { this[DocumentTypeIdFieldID] = value; }
		}
		
/// <summary>
/// <para>Gets or sets the value for DMSID. Not Nullable.</para>
/// </summary>
		public System.String DMSID
		{
			get { return base.GetString(DMSIDFieldID); }
			set { this[DMSIDFieldID] = value; }
		}
		
/// <summary>
/// <para>Gets or sets the value for ErpName. Not Nullable.</para>
/// </summary>
		public System.String ErpName
		{
			get { return base.GetString(ErpNameFieldID); }
			set { this[ErpNameFieldID] = value; }
		}
		
/// <summary>
/// <para>Gets or sets the value for ErpCaption. Not Nullable.</para>
/// </summary>
		public System.String ErpCaption
		{
			get { return base.GetString(ErpCaptionFieldID); }
			set { this[ErpCaptionFieldID] = value; }
		}
		
/// <summary>
/// <para>Gets or sets the value for Position. Not Nullable.</para>
/// </summary>
		public System.Int32 Position
		{
			// Position is not part of the key; changing it reorders a column without changing its
			// identity.
			get { return base.GetInt32(PositionFieldID); }
			set { this[PositionFieldID] = value; }
		}

/// <summary>
/// <para>Gets or sets the value for Timestamp. Not Nullable.</para>
/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Byte[] Timestamp
		{
			get { return base.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion
		
		/// <summary>
		/// <para>Gets the Type of the Entity</para>
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof(DMSTrefferlisteSpaltenItem); }
		}
		
		#region Create
		/// <summary>
		/// <para>Assigns the <paramref name="adapter"/> and initializes the <see cref="DMSTrefferlisteSpaltenItem"/> with new values. They were not saved until you call <see cref="EntityItem.TryUpdate()"/>.</para>
		/// </summary>
		public static DMSTrefferlisteSpaltenItem Create(global::Renlarex.OfficeLine.Data.IEntityAdapter adapter, System.Int32 erpArchivID, System.String oLUser, System.Int32 documentTypeId, System.String dMSID, System.String erpName) 
		{
			// Only the key fields are set; ErpCaption and Position remain unset until assigned
			// before TryUpdate.
			return new DMSTrefferlisteSpaltenItem(erpArchivID, oLUser, documentTypeId, dMSID, erpName) {Adapter = adapter};
		}
		#endregion
		
		#region Fetch

		/// <summary>
		/// <para>Fetches an instance of <see cref="DMSTrefferlisteSpaltenItem"/> from the Database by its Primary Key.</para>
		/// </summary>
		public static DMSTrefferlisteSpaltenItem Fetch(global::Renlarex.OfficeLine.Data.IEntityAdapter adapter, System.Int32 erpArchivID, System.String oLUser, System.Int32 documentTypeId, System.String dMSID, System.String erpName) 
		{
			// The default overload reads committed data only.
			return Fetch(adapter, erpArchivID, oLUser, documentTypeId, dMSID, erpName, false);
			
		}
		/// <summary>
		/// <para>Fetches an instance of <see cref="DMSTrefferlisteSpaltenItem"/> from the Database by its Primary Key.</para>
		/// </summary>
		public static DMSTrefferlisteSpaltenItem Fetch(global::Renlarex.OfficeLine.Data.IEntityAdapter adapter, System.Int32 erpArchivID, System.String oLUser, System.Int32 documentTypeId, System.String dMSID, System.String erpName, Boolean uncommittedSnapshot) 
		{
			var parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(global::Renlarex.OfficeLine.Data.Entities.Main.DMSTrefferlisteSpaltenItem.ErpArchivIDFieldID, erpArchivID);
			// String key parts are passed as given; whether casing or trailing spaces match
			// depends on the database comparison.
			parameters.AddClauseParameter(global::Renlarex.OfficeLine.Data.Entities.Main.DMSTrefferlisteSpaltenItem.OLUserFieldID, oLUser);
			parameters.AddClauseParameter(global::Renlarex.OfficeLine.Data.Entities.Main.DMSTrefferlisteSpaltenItem.DocumentTypeIdFieldID, documentTypeId);
			parameters.AddClauseParameter(global::Renlarex.OfficeLine.Data.Entities.Main.DMSTrefferlisteSpaltenItem.DMSIDFieldID, dMSID);
			parameters.AddClauseParameter(global::Renlarex.OfficeLine.Data.Entities.Main.DMSTrefferlisteSpaltenItem.ErpNameFieldID, erpName);
			
			// All five key clauses are sent together, so at most one row matches.
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// <para>Loads * a single Instance of <see cref="DMSTrefferlisteSpaltenItem"/> by executing query with the given <paramref name="parameters"/>.</para>
		/// </summary>
		public static DMSTrefferlisteSpaltenItem Fetch(global::Renlarex.OfficeLine.Data.IEntityAdapter adapter, global::Renlarex.OfficeLine.Data.QueryParameterList parameters)
		{
			return adapter.Fetch<DMSTrefferlisteSpaltenItem>(parameters);
		}
		#endregion Fetch

		#region Delete

		/// <summary>
		/// <para>Deletes an instance of <see cref="DMSTrefferlisteSpaltenItem"/> from the Database by its Primary Key.
		/// <para>use <see cref="EntityItem.MarkAsDeleted"/> to mark an instance of <see cref="DMSTrefferlisteSpaltenItem"/> to be deleted on commit changes</para></para>
		/// </summary>
		/// <returns>true if delete is succeeded. Otherwise false.</returns>
		public static bool Delete(global::Renlarex.OfficeLine.Data.IEntityAdapter adapter, System.Int32 erpArchivID, System.String oLUser, System.Int32 documentTypeId, System.String dMSID, System.String erpName) 
		{
			// Delete needs only the key; no fetch or timestamp is involved.
			var item = new DMSTrefferlisteSpaltenItem(erpArchivID, oLUser, documentTypeId, dMSID, erpName);
			// Returns false when the adapter reports the delete as not succeeded.
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion
		
		/// <summary> 
		/// <para>Updates the data of associated child entities of <paramref name="childEntity"/>.</para> 
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

	}
}
