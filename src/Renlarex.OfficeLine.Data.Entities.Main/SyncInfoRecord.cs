using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region SyncInfoRecordItem
	/// <summary>
	/// This class represents a single syncInfoRecord entity record.
	/// </summary>
	[System.Serializable]
	public class SyncInfoRecordItem : EntityItem
	{
		/// <summary>
		/// The entity <see cref="SyncInfoRecordItem"/>'s data field <b>syncInfoRecordID</b> (syncInfoRecordID).
		/// </summary>
		public const string SyncInfoRecordIDFieldID = "SyncInfoRecordID";
		/// <summary>
		/// The entity <see cref="SyncInfoRecordItem"/>'s data field <b>mandant</b> (mandant).
		/// </summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// The entity <see cref="SyncInfoRecordItem"/>'s data field <b>parentID</b> (parentID).
		/// </summary>
		public const string ParentIDFieldID = "ParentID";
		/// <summary>
		/// The entity <see cref="SyncInfoRecordItem"/>'s data field <b>endpoint</b> (endpoint).
		/// </summary>
		public const string EndpointFieldID = "Endpoint";
		/// <summary>
		/// The entity <see cref="SyncInfoRecordItem"/>'s data field <b>localID</b> (localID).
		/// </summary>
		public const string LocalIDFieldID = "LocalID";
		/// <summary>
		/// The entity <see cref="SyncInfoRecordItem"/>'s data field <b>localEntity</b> (localEntity).
		/// </summary>
		public const string LocalEntityFieldID = "LocalEntity";
		/// <summary>
		/// The entity <see cref="SyncInfoRecordItem"/>'s data field <b>localSubEntity</b> (localSubEntity).
		/// </summary>
		public const string LocalSubEntityFieldID = "LocalSubEntity";
		/// <summary>
		/// The entity <see cref="SyncInfoRecordItem"/>'s data field <b>uuid</b> (uuid).
		/// </summary>
		public const string UuidFieldID = "Uuid";
		/// <summary>
		/// The entity <see cref="SyncInfoRecordItem"/>'s data field <b>remoteEntity</b> (remoteEntity).
		/// </summary>
		public const string RemoteEntityFieldID = "RemoteEntity";
		/// <summary>
		/// The entity <see cref="SyncInfoRecordItem"/>'s data field <b>remoteSubEntity</b> (remoteSubEntity).
		/// </summary>
		public const string RemoteSubEntityFieldID = "RemoteSubEntity";
		/// <summary>
		/// The entity <see cref="SyncInfoRecordItem"/>'s data field <b>eTag</b> (eTag).
		/// </summary>
		public const string ETagFieldID = "ETag";
		/// <summary>
		/// The entity <see cref="SyncInfoRecordItem"/>'s data field <b>tick</b> (tick).
		/// </summary>
		public const string TickFieldID = "Tick";
		/// <summary>
		/// The entity <see cref="SyncInfoRecordItem"/>'s data field <b>createdDate</b> (createdDate).
		/// </summary>
		public const string CreatedDateFieldID = "CreatedDate";
		/// <summary>
		/// The entity <see cref="SyncInfoRecordItem"/>'s data field <b>updatedDate</b> (updatedDate).
		/// </summary>
		public const string UpdatedDateFieldID = "UpdatedDate";
		/// <summary>
		/// The entity <see cref="SyncInfoRecordItem"/>'s data field <b>localCreated</b> (localCreated).
		/// </summary>
		public const string LocalCreatedFieldID = "LocalCreated";
		/// <summary>
		/// The entity <see cref="SyncInfoRecordItem"/>'s data field <b>localModified</b> (localModified).
		/// </summary>
		public const string LocalModifiedFieldID = "LocalModified";
		/// <summary>
		/// The entity <see cref="SyncInfoRecordItem"/>'s data field <b>localDeleted</b> (localDeleted).
		/// </summary>
		public const string LocalDeletedFieldID = "LocalDeleted";
		/// <summary>
		/// The entity <see cref="SyncInfoRecordItem"/>'s data field <b>description</b> (description).
		/// </summary>
		public const string DescriptionFieldID = "Description";
		/// <summary>
		/// The entity <see cref="SyncInfoRecordItem"/>'s data field <b>timestamp</b> (timestamp).
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#region Constructors, Destructor

		/// <summary>
		/// <see cref="SyncInfoRecordItem"/> constructor.
		/// </summary>
		public SyncInfoRecordItem()
		{
		}

		/// <summary>
		/// <see cref="SyncInfoRecordItem"/> constructor.
		/// </summary>
		/// <param name="syncInfoRecordID"></param>
		/// <param name="mandant"></param>
		public SyncInfoRecordItem(int syncInfoRecordID, short mandant)
		{
			// SyncInfoRecordID and Mandant form the composite key, so both are set; other fields
			// stay unset.
			this.SyncInfoRecordID = syncInfoRecordID;
			this.Mandant = mandant;
		}

		/// <summary>
		/// <see cref="SyncInfoRecordItem"/> constructor.
		/// </summary>
		/// <param name="source">The source <see cref="SyncInfoRecordItem"/> this instance should be created from.</param>
		public SyncInfoRecordItem(SyncInfoRecordItem source)
		{
			// Clone copies the field values of the source, both key parts included, into this
			// instance.
			Clone(source);
		}

		#endregion


		#region Properties

		/// <summary>
		/// SyncInfoRecordID
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="SyncInfoRecordIDFieldID">syncInfoRecordID (syncInfoRecordID)</see>.
		/// </remarks>
		public int SyncInfoRecordID
		{
			// SyncInfoRecordID is one part of the two-part key and is read as a plain int.
			get { return GetInt32(SyncInfoRecordIDFieldID); }
			set { this[SyncInfoRecordIDFieldID] = value; }
		}

		
		/// <summary>
		/// Mandant
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="MandantFieldID">mandant (mandant)</see>.
		/// </remarks>
		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		
		/// <summary>
		/// ParentID
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="ParentIDFieldID">parentID (parentID)</see>.
		/// </remarks>
		public int ParentID
		{
			// ParentID is a plain int with no nullable form, so an unset parent reads the same as
			// the value the getter returns by default.
			get { return GetInt32(ParentIDFieldID); }
			set { this[ParentIDFieldID] = value; }
		}

		
		/// <summary>
		/// Endpoint
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="EndpointFieldID">endpoint (endpoint)</see>.
		/// </remarks>
		public string Endpoint
		{
			get { return GetString(EndpointFieldID); }
			set { this[EndpointFieldID] = value; }
		}

		
		/// <summary>
		/// LocalID
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="LocalIDFieldID">localID (localID)</see>.
		/// </remarks>
		public string LocalID
		{
			get { return GetString(LocalIDFieldID); }
			set { this[LocalIDFieldID] = value; }
		}

		
		/// <summary>
		/// LocalEntity
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="LocalEntityFieldID">localEntity (localEntity)</see>.
		/// </remarks>
		public string LocalEntity
		{
			get { return GetString(LocalEntityFieldID); }
			set { this[LocalEntityFieldID] = value; }
		}

		
		/// <summary>
		/// LocalSubEntity
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="LocalSubEntityFieldID">localSubEntity (localSubEntity)</see>.
		/// </remarks>
		public string LocalSubEntity
		{
			// LocalSubEntity is optional and reads as null when unset, while LocalEntity beside it
			// is read with GetString.
			get { return GetNullableString(LocalSubEntityFieldID); }
			set { this[LocalSubEntityFieldID] = value; }
		}
		/// <summary>
		/// Hidden version of property LocalSubEntity.
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="LocalSubEntityFieldID">localSubEntity (localSubEntity)</see>.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string LocalSubEntityValue
		{
			get { return GetString(LocalSubEntityFieldID); }
		}

		
		/// <summary>
		/// Uuid
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="UuidFieldID">uuid (uuid)</see>.
		/// </remarks>
		public string Uuid
		{
			// Uuid is read with GetString, like the other identifying text fields of this record.
			get { return GetString(UuidFieldID); }
			set { this[UuidFieldID] = value; }
		}

		
		/// <summary>
		/// RemoteEntity
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="RemoteEntityFieldID">remoteEntity (remoteEntity)</see>.
		/// </remarks>
		public string RemoteEntity
		{
			get { return GetString(RemoteEntityFieldID); }
			set { this[RemoteEntityFieldID] = value; }
		}

		
		/// <summary>
		/// RemoteSubEntity
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="RemoteSubEntityFieldID">remoteSubEntity (remoteSubEntity)</see>.
		/// </remarks>
		public string RemoteSubEntity
		{
			get { return GetNullableString(RemoteSubEntityFieldID); }
			set { this[RemoteSubEntityFieldID] = value; }
		}
		/// <summary>
		/// Hidden version of property RemoteSubEntity.
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="RemoteSubEntityFieldID">remoteSubEntity (remoteSubEntity)</see>.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string RemoteSubEntityValue
		{
			get { return GetString(RemoteSubEntityFieldID); }
		}

		
		/// <summary>
		/// ETag
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="ETagFieldID">eTag (eTag)</see>.
		/// </remarks>
		public string ETag
		{
			// ETag is optional and reads as null when unset.
			get { return GetNullableString(ETagFieldID); }
			set { this[ETagFieldID] = value; }
		}
		/// <summary>
		/// Hidden version of property ETag.
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="ETagFieldID">eTag (eTag)</see>.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ETagValue
		{
			get { return GetString(ETagFieldID); }
		}

		
		/// <summary>
		/// Tick
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="TickFieldID">tick (tick)</see>.
		/// </remarks>
		public int Tick
		{
			// Tick is a plain int with no nullable form.
			get { return GetInt32(TickFieldID); }
			set { this[TickFieldID] = value; }
		}

		
		/// <summary>
		/// CreatedDate
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="CreatedDateFieldID">createdDate (createdDate)</see>.
		/// </remarks>
		public DateTime CreatedDate
		{
			// CreatedDate is a plain DateTime with no nullable form, unlike GueltigAb in
			// Steuertabelle.
			get { return GetDateTime(CreatedDateFieldID); }
			set { this[CreatedDateFieldID] = value; }
		}

		
		/// <summary>
		/// UpdatedDate
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="UpdatedDateFieldID">updatedDate (updatedDate)</see>.
		/// </remarks>
		public DateTime UpdatedDate
		{
			get { return GetDateTime(UpdatedDateFieldID); }
			set { this[UpdatedDateFieldID] = value; }
		}

		
		/// <summary>
		/// LocalCreated
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="LocalCreatedFieldID">localCreated (localCreated)</see>.
		/// </remarks>
		public string LocalCreated
		{
			// LocalCreated is kept as text, not as a date, and is handed back as stored; null
			// means unset.
			get { return GetNullableString(LocalCreatedFieldID); }
			set { this[LocalCreatedFieldID] = value; }
		}
		/// <summary>
		/// Hidden version of property LocalCreated.
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="LocalCreatedFieldID">localCreated (localCreated)</see>.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string LocalCreatedValue
		{
			get { return GetString(LocalCreatedFieldID); }
		}

		
		/// <summary>
		/// LocalModified
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="LocalModifiedFieldID">localModified (localModified)</see>.
		/// </remarks>
		public string LocalModified
		{
			get { return GetNullableString(LocalModifiedFieldID); }
			set { this[LocalModifiedFieldID] = value; }
		}
		/// <summary>
		/// Hidden version of property LocalModified.
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="LocalModifiedFieldID">localModified (localModified)</see>.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string LocalModifiedValue
		{
			get { return GetString(LocalModifiedFieldID); }
		}

		
		/// <summary>
		/// LocalDeleted
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="LocalDeletedFieldID">localDeleted (localDeleted)</see>.
		/// </remarks>
		public string LocalDeleted
		{
			// LocalDeleted is kept as text like LocalCreated and LocalModified; null means unset.
			get { return GetNullableString(LocalDeletedFieldID); }
			set { this[LocalDeletedFieldID] = value; }
		}
		/// <summary>
		/// Hidden version of property LocalDeleted.
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="LocalDeletedFieldID">localDeleted (localDeleted)</see>.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string LocalDeletedValue
		{
			get { return GetString(LocalDeletedFieldID); }
		}

		
		/// <summary>
		/// Description
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="DescriptionFieldID">description (description)</see>.
		/// </remarks>
		public string Description
		{
			get { return GetNullableString(DescriptionFieldID); }
			set { this[DescriptionFieldID] = value; }
		}
		/// <summary>
		/// Hidden version of property Description.
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="DescriptionFieldID">description (description)</see>.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string DescriptionValue
		{
			get { return GetString(DescriptionFieldID); }
		}

		
		/// <summary>
		/// Timestamp
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="TimestampFieldID">timestamp (timestamp)</see>.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			// Timestamp holds raw bytes and is hidden from data binding and the property grid.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion

		#region Overrides

		/// <summary>
		/// Overrides <see cref="EntityItem.EntityType"/>.<br/>
		/// Gets the entity type of the entity represented by this <see cref="SyncInfoRecordItem"/>.
		/// </summary>
		/// <value>Always returns <see cref="SyncInfoRecordItem"/>'s type.</value>
		public override Type EntityType
		{
			// Returns this class's own type for code that asks for the entity type.
			get { return typeof(SyncInfoRecordItem); }
		}

		#endregion

		#region Static Create Methods

		/// <summary>
		/// Creates a new <see cref="SyncInfoRecordItem"/> instance, that is associated with the data adapter specified.<br/>
		/// It does <b>not</b> query the database for existing data, so it creates a virtually <b>new</b> record.
		/// </summary>
		/// <param name="adapter"><see cref="IEntityAdapter"/> instance, the resulting <see cref="SyncInfoRecordItem"/> should be associated with.</param>
		/// <param name="syncInfoRecordID"></param>
		/// <param name="mandant"></param>
		/// <returns>The new <see cref="SyncInfoRecordItem"/> instance.</returns>
		public static SyncInfoRecordItem Create(IEntityAdapter adapter, int syncInfoRecordID, short mandant)
		{
			// Builds an in-memory item with both key parts and the adapter; no database access
			// happens here.
			return new SyncInfoRecordItem(syncInfoRecordID, mandant) {Adapter = adapter};
		}

		#endregion

		#region Static Fetch Methods

		/// <summary>
		/// Fetches a single syncInfoRecord entity, identified by the primary key values passed.
		/// </summary>
		/// <param name="adapter">The data adapter to use for fetching. Must be either of type <see cref="DataAdapter"/> or <see cref="XmlDataAdapter"/>.</param>
		/// <param name="syncInfoRecordID">Base data field (<see cref="SyncInfoRecordIDFieldID">syncInfoRecordID</see>) of primary key property <see cref="SyncInfoRecordID"/>.</param>
		/// <param name="mandant">Base data field (<see cref="MandantFieldID">mandant</see>) of primary key property <see cref="Mandant"/>.</param>
		/// <returns>The newly fetched <see cref="SyncInfoRecordItem"/> instance.</returns>
		/// <remarks>
		/// If the matching entity is not found, <i>null</i> is returned.
		/// </remarks>
		public static SyncInfoRecordItem Fetch(IEntityAdapter adapter, int syncInfoRecordID, short mandant)
		{
			// Passing false means this fetch never asks for dirty reads.
			return Fetch(adapter, syncInfoRecordID, mandant, false);
		}

		/// <summary>
		/// Fetches a single syncInfoRecord entity, identified by the primary key values passed.
		/// </summary>
		/// <param name="adapter">The data adapter to use for fetching. Must be either of type <see cref="DataAdapter"/> or <see cref="XmlDataAdapter"/>.</param>
		/// <param name="syncInfoRecordID">Base data field (<see cref="SyncInfoRecordIDFieldID">syncInfoRecordID</see>) of primary key property <see cref="SyncInfoRecordID"/>.</param>
		/// <param name="mandant">Base data field (<see cref="MandantFieldID">mandant</see>) of primary key property <see cref="Mandant"/>.</param>
		/// <param name="uncommittedSnapshot">Controls whether to use dirty reads or not. This parameter applies to <b>SQL Server</b> only and will be ignored for other DBMS. See documentation for details.</param>
		/// <returns>The newly fetched <see cref="SyncInfoRecordItem"/> instance.</returns>
		/// <exception cref="DuplicateItemsFetchedException">If multiple <see cref="SyncInfoRecordItem"/> entities with matching primary keys are requested.</exception>
		/// <remarks>
		/// If the matching entity is not found, <i>null</i> is returned.
		/// </remarks>
		public static SyncInfoRecordItem Fetch(IEntityAdapter adapter, int syncInfoRecordID, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList ps = new QueryParameterList();
			ps.UncommittedSnapshot = uncommittedSnapshot;
			// Both key parts must be added as conditions; the same ID under another Mandant is a
			// different record.
			ps.AddClauseParameter(SyncInfoRecordItem.SyncInfoRecordIDFieldID, syncInfoRecordID);
			ps.AddClauseParameter(SyncInfoRecordItem.MandantFieldID, mandant);
			return Fetch(adapter, ps);
		}

		/// <summary>
		/// Fetches a single syncInfoRecord entity, identified by a <see cref="QueryParameterList"/> containing all conditions.
		/// </summary>
		/// <param name="adapter">The data adapter to use for fetching. Must be either of type <see cref="DataAdapter"/> or <see cref="XmlDataAdapter"/>.</param>
		/// <param name="parameters">The list of parameters (restrictions) used to fetch this entity.</param>
		/// <returns>The newly fetched <see cref="SyncInfoRecordItem"/> instance.</returns>
		/// <exception cref="DuplicateItemsFetchedException">If multiple <see cref="SyncInfoRecordItem"/> entities fulfill the conditions in <paramref name="parameters"/>.</exception>
		/// <remarks>
		/// <para>
		/// If no matching entity is not found, <i>null</i> is returned.
		/// </para>
		/// </remarks>
		public static SyncInfoRecordItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// All single-item fetches of this class end here.
			return adapter.Fetch<SyncInfoRecordItem>(parameters);
		}

		#endregion

		#region Static Delete Methods

		/// <summary>
		/// Deletes the persistent data of an entity.
		/// </summary>
		/// <param name="adapter">The data adapter to use for deletion. Must be either of type <see cref="DataAdapter"/> or <see cref="XmlDataAdapter"/>.</param>
		/// <param name="syncInfoRecordID">Base data field (<see cref="SyncInfoRecordIDFieldID">syncInfoRecordID</see>) of primary key property <see cref="SyncInfoRecordID"/>.</param>
		/// <param name="mandant">Base data field (<see cref="MandantFieldID">mandant</see>) of primary key property <see cref="Mandant"/>.</param>
		/// <returns><i>true</i>, if the entity was deleted, <i>false</i> otherwise.</returns>
		public static bool Delete(IEntityAdapter adapter, int syncInfoRecordID, short mandant)
		{
			// The temporary item carries only the two key parts, which is all the delete needs.
			SyncInfoRecordItem entity = new SyncInfoRecordItem(syncInfoRecordID, mandant);
			// Failure shows up as false through IsSucceeded.
			return adapter.TryDelete(entity).IsSucceeded;
		}

		#endregion

		#region Protected Methods

		/// <summary>
		/// Overrides <see cref="EntityItem.UpdateConstrainedData"/>.<br/>
		/// This method is called from within <see cref="EntityItem.Validate"/>, and adds additional data
		/// correctness checks.
		/// </summary>
		/// <param name="childEntity">The child entities instance that was changed and triggered the update.</param>
		/// <remarks>
		/// Nothing to do in this implementation.
		/// </remarks>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion
	}

	#endregion

	#region SyncInfoRecordSet

	/// <summary>
	/// This class represents a set of <see cref="SyncInfoRecordItem">syncInfoRecord entities</see>.
	/// </summary>
	/// <seealso cref="EntitySet{T}"/>
	/// <seealso cref="IReadOnlyEntitySet{T}"/>
	/// <seealso cref="IEntitySet"/>
	[System.Serializable]
	public class SyncInfoRecordSet : EntitySet<SyncInfoRecordItem>
	{
		#region Constructors, Destructor

		/// <summary>
		/// <see cref="SyncInfoRecordSet"/> constructor.
		/// </summary>
		public SyncInfoRecordSet()
		{
		}

		#endregion

		#region Overrides

		/// <summary>
		/// Overrides <see cref="EntityItem.EntityType"/>.<br/>
		/// Gets the entity type of the entity represented by this <see cref="SyncInfoRecordSet"/>.
		/// </summary>
		/// <value>
		/// Always returns <see cref="SyncInfoRecordItem"/>'s type.
		/// </value>
		public override Type EntityType
		{
			// The set reports the item type it holds.
			get { return typeof(SyncInfoRecordItem); }
		}

		#endregion

		#region Static Fetch methods 

		/// <summary>
		/// Fetches a set of syncInfoRecord entities.
		/// </summary>
		/// <param name="adapter">The data adapter to use for fetching. Must be either of type <see cref="DataAdapter"/> or <see cref="XmlDataAdapter"/>.</param>
		/// <param name="mandant"></param>
		/// <returns>
		/// The newly fetched <see cref="SyncInfoRecordSet"/> instance.
		/// </returns>
		/// <remarks>
		/// This method should be used with caution as it may affect performance expecially with large syncInfoRecord data result sets.
		/// </remarks>
		public static SyncInfoRecordSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Passing false means this fetch never asks for dirty reads; it returns the records of
			// one Mandant only.
			return (SyncInfoRecordSet)Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches a set of syncInfoRecord entities.
		/// </summary>
		/// <param name="adapter">The data adapter to use for fetching. Must be either of type <see cref="DataAdapter"/> or <see cref="XmlDataAdapter"/>.</param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot">Controls whether to use dirty reads or not. This parameter applies to <b>SQL Server</b> only and will be ignored for other DBMS. See documentation for details.</param>
		/// <returns>
		/// The newly fetched <see cref="SyncInfoRecordSet"/> instance.
		/// </returns>
		/// <remarks>
		/// This method should be used with caution as it may affect performance expecially with large syncInfoRecord data result sets.
		/// </remarks>
		public static SyncInfoRecordSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList ps = new QueryParameterList();
			ps.UncommittedSnapshot = uncommittedSnapshot;
			// Mandant is the only condition, so every sync record of that Mandant is returned.
			ps.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, ps);
		}

		/// <summary>
		/// Fetches a set of <see cref="SyncInfoRecordItem">syncInfoRecord entities</see>, that fulfil the conditions specified by a <see cref="QueryParameterList"/> instance.
		/// </summary>
		/// <param name="adapter">The data adapter to use for fetching. Must be either of type <see cref="DataAdapter"/> or <see cref="XmlDataAdapter"/>.</param>
		/// <param name="parameters">The list of parameters (restrictions) used to fetch this entity.</param>
		/// <returns>The newly fetched <see cref="SyncInfoRecordSet"/> instance.</returns>
		/// <remarks>
		/// This method should be used with caution as it may affect performance expecially with large syncInfoRecord data result sets.
		/// </remarks>
		public static SyncInfoRecordSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// All set fetches end here, with the adapter building the query.
			return adapter.Fetch<SyncInfoRecordSet>(parameters);
		}

		#endregion

		#region Sets

		/// <summary>
		/// Finds the <see cref="SyncInfoRecordItem"/> instance identified by the parameters passed, within this <see cref="SyncInfoRecordSet"/>.
		/// </summary>
		/// <param name="syncInfoRecordID">Base data field (<see cref="SyncInfoRecordItem.SyncInfoRecordIDFieldID">syncInfoRecordID</see>) of primary key property <see cref="SyncInfoRecordItem.SyncInfoRecordID"/>.</param>
		/// <param name="mandant">Base data field (<see cref="SyncInfoRecordItem.MandantFieldID">mandant</see>) of primary key property <see cref="SyncInfoRecordItem.Mandant"/>.</param>
		/// <returns>The matching <see cref="SyncInfoRecordItem"/> instance, <i>null</i> otherwise.</returns>
		public SyncInfoRecordItem FindItem(int syncInfoRecordID, short mandant)
		{
			// The key has two parts, so both are matched through a predicate set instead of the
			// single field form of FindFirst.
			PredicatePropertyCollection ps = new PredicatePropertyCollection();
			ps.AddEquals("SyncInfoRecordID", syncInfoRecordID);
			ps.AddEquals("Mandant", mandant);
			// The search covers the items already loaded in this set and returns the first one
			// matching both predicates.
			return this.FindFirst(ps);
		}

		#endregion
	}

	#endregion
}
