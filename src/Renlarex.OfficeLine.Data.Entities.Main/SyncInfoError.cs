using System;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region SyncInfoErrorItem
	/// <summary>
	/// This class represents a single syncInfoError entity record.
	/// </summary>
	[System.Serializable]
	public class SyncInfoErrorItem : EntityItem
	{
		/// <summary>
		/// The entity <see cref="SyncInfoErrorItem"/>'s data field <b>errID</b> (errID).
		/// </summary>
		public const string ErrIDFieldID = "ErrID";
		/// <summary>
		/// The entity <see cref="SyncInfoErrorItem"/>'s data field <b>type</b> (type).
		/// </summary>
		public const string TypeFieldID = "Type";
		/// <summary>
		/// The entity <see cref="SyncInfoErrorItem"/>'s data field <b>detail</b> (detail).
		/// </summary>
		public const string DetailFieldID = "Detail";
		/// <summary>
		/// The entity <see cref="SyncInfoErrorItem"/>'s data field <b>state</b> (state).
		/// </summary>
		public const string StateValueFieldID = "State";
		/// <summary>
		/// The entity <see cref="SyncInfoErrorItem"/>'s data field <b>timestamp</b> (timestamp).
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#region Constructors, Destructor

		/// <summary>
		/// <see cref="SyncInfoErrorItem"/> constructor.
		/// </summary>
		public SyncInfoErrorItem()
		{
		}

		/// <summary>
		/// <see cref="SyncInfoErrorItem"/> constructor.
		/// </summary>
		/// <param name="source">The source <see cref="SyncInfoErrorItem"/> this instance should be created from.</param>
		public SyncInfoErrorItem(SyncInfoErrorItem source)
		{
			// Clone copies the field values of the source, ErrID included, into this instance.
			Clone(source);
		}

		#endregion


		#region Properties

		/// <summary>
		/// ErrID
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="ErrIDFieldID">errID (errID)</see>.
		/// </remarks>
		public int ErrID
		{
			// ErrID is the only key field and is read as a plain int.
			get { return GetInt32(ErrIDFieldID); }
			set { this[ErrIDFieldID] = value; }
		}

		
		/// <summary>
		/// Type
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="TypeFieldID">type (type)</see>.
		/// </remarks>
		public string Type
		{
			get { return GetString(TypeFieldID); }
			set { this[TypeFieldID] = value; }
		}

		
		/// <summary>
		/// Detail
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="DetailFieldID">detail (detail)</see>.
		/// </remarks>
		public string Detail
		{
			get { return GetString(DetailFieldID); }
			set { this[DetailFieldID] = value; }
		}

		
		/// <summary>
		/// StateValue
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="StateValueFieldID">state (state)</see>.
		/// </remarks>
		public short? StateValue
		{
			// StateValue is nullable, so an unset state reads as null instead of zero.
			get { return GetNullableInt16(StateValueFieldID); }
			set { this[StateValueFieldID] = value; }
		}
		/// <summary>
		/// Hidden version of property StateValue.
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="StateValueFieldID">state (state)</see>.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short StateValueValue
		{
			// StateValueValue reads the same field as a plain short, so an unset state cannot be
			// told apart from zero.
			get { return GetInt16(StateValueFieldID); }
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
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion

		#region Overrides

		/// <summary>
		/// Overrides <see cref="EntityItem.EntityType"/>.<br/>
		/// Gets the entity type of the entity represented by this <see cref="SyncInfoErrorItem"/>.
		/// </summary>
		/// <value>Always returns <see cref="SyncInfoErrorItem"/>'s type.</value>
		public override System.Type EntityType
		{
			// Returns this class's own type for code that asks for the entity type.
			get { return typeof(SyncInfoErrorItem); }
		}

		#endregion

		#region Static Create Methods

		/// <summary>
		/// Creates a new <see cref="SyncInfoErrorItem"/> instance, that is associated with the data adapter specified.<br/>
		/// It does <b>not</b> query the database for existing data, so it creates a virtually <b>new</b> record.
		/// </summary>
		/// <param name="adapter"><see cref="IEntityAdapter"/> instance, the resulting <see cref="SyncInfoErrorItem"/> should be associated with.</param>
		/// <returns>The new <see cref="SyncInfoErrorItem"/> instance.</returns>
		public static SyncInfoErrorItem Create(IEntityAdapter adapter)
		{
			// Unlike the other Create methods, this sets no key at all, so ErrID stays unset until
			// it is assigned.
			SyncInfoErrorItem entity = new SyncInfoErrorItem();
			entity.Adapter = adapter;
			return entity;
		}

		#endregion

		#region Static Fetch Methods

		/// <summary>
		/// Fetches a single syncInfoError entity, identified by the primary key values passed.
		/// </summary>
		/// <param name="adapter">The data adapter to use for fetching. Must be either of type <see cref="DataAdapter"/> or <see cref="XmlDataAdapter"/>.</param>
		/// <param name="errID">Base data field (<see cref="ErrIDFieldID">errID</see>) of primary key property <see cref="ErrID"/>.</param>
		/// <returns>The newly fetched <see cref="SyncInfoErrorItem"/> instance.</returns>
		/// <remarks>
		/// If the matching entity is not found, <i>null</i> is returned.
		/// </remarks>
		public static SyncInfoErrorItem Fetch(IEntityAdapter adapter, int errID)
		{
			// Passing false means this fetch never asks for dirty reads.
			return Fetch(adapter, errID, false);
		}

		/// <summary>
		/// Fetches a single syncInfoError entity, identified by the primary key values passed.
		/// </summary>
		/// <param name="adapter">The data adapter to use for fetching. Must be either of type <see cref="DataAdapter"/> or <see cref="XmlDataAdapter"/>.</param>
		/// <param name="errID">Base data field (<see cref="ErrIDFieldID">errID</see>) of primary key property <see cref="ErrID"/>.</param>
		/// <param name="uncommittedSnapshot">Controls whether to use dirty reads or not. This parameter applies to <b>SQL Server</b> only and will be ignored for other DBMS. See documentation for details.</param>
		/// <returns>The newly fetched <see cref="SyncInfoErrorItem"/> instance.</returns>
		/// <exception cref="DuplicateItemsFetchedException">If multiple <see cref="SyncInfoErrorItem"/> entities with matching primary keys are requested.</exception>
		/// <remarks>
		/// If the matching entity is not found, <i>null</i> is returned.
		/// </remarks>
		public static SyncInfoErrorItem Fetch(IEntityAdapter adapter, int errID, bool uncommittedSnapshot)
		{
			QueryParameterList ps = new QueryParameterList();
			ps.UncommittedSnapshot = uncommittedSnapshot;
			// ErrID alone identifies one record, so more than one match leads to
			// DuplicateItemsFetchedException.
			ps.AddClauseParameter(SyncInfoErrorItem.ErrIDFieldID, errID);
			return Fetch(adapter, ps);
		}

		/// <summary>
		/// Fetches a single syncInfoError entity, identified by a <see cref="QueryParameterList"/> containing all conditions.
		/// </summary>
		/// <param name="adapter">The data adapter to use for fetching. Must be either of type <see cref="DataAdapter"/> or <see cref="XmlDataAdapter"/>.</param>
		/// <param name="parameters">The list of parameters (restrictions) used to fetch this entity.</param>
		/// <returns>The newly fetched <see cref="SyncInfoErrorItem"/> instance.</returns>
		/// <exception cref="DuplicateItemsFetchedException">If multiple <see cref="SyncInfoErrorItem"/> entities fulfill the conditions in <paramref name="parameters"/>.</exception>
		/// <remarks>
		/// <para>
		/// If no matching entity is not found, <i>null</i> is returned.
		/// </para>
		/// </remarks>
		public static SyncInfoErrorItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// All single-item fetches of this class end here.
			return adapter.Fetch<SyncInfoErrorItem>(parameters);
		}

		#endregion

		#region Static Delete Methods

		/// <summary>
		/// Deletes the persistent data of an entity.
		/// </summary>
		/// <param name="adapter">The data adapter to use for deletion. Must be either of type <see cref="DataAdapter"/> or <see cref="XmlDataAdapter"/>.</param>
		/// <param name="errID">Base data field (<see cref="ErrIDFieldID">errID</see>) of primary key property <see cref="ErrID"/>.</param>
		/// <returns><i>true</i>, if the entity was deleted, <i>false</i> otherwise.</returns>
		public static bool Delete(IEntityAdapter adapter, int errID)
		{
			// The item is built empty and the key is then set by hand, since this class has no
			// constructor that takes ErrID.
			SyncInfoErrorItem entity = new SyncInfoErrorItem();
			entity.ErrID = errID;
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

	#region SyncInfoErrorSet

	/// <summary>
	/// This class represents a set of <see cref="SyncInfoErrorItem">syncInfoError entities</see>.
	/// </summary>
	/// <seealso cref="EntitySet{T}"/>
	/// <seealso cref="IReadOnlyEntitySet{T}"/>
	/// <seealso cref="IEntitySet"/>
	[System.Serializable]
	public class SyncInfoErrorSet : EntitySet<SyncInfoErrorItem>
	{
		#region Constructors, Destructor

		/// <summary>
		/// <see cref="SyncInfoErrorSet"/> constructor.
		/// </summary>
		public SyncInfoErrorSet()
		{
		}

		#endregion

		#region Overrides

		/// <summary>
		/// Overrides <see cref="EntityItem.EntityType"/>.<br/>
		/// Gets the entity type of the entity represented by this <see cref="SyncInfoErrorSet"/>.
		/// </summary>
		/// <value>
		/// Always returns <see cref="SyncInfoErrorItem"/>'s type.
		/// </value>
		public override System.Type EntityType
		{
			// The set reports the item type it holds.
			get { return typeof(SyncInfoErrorItem); }
		}

		#endregion

		#region Static Fetch methods 

		/// <summary>
		/// Fetches a set of syncInfoError entities.
		/// </summary>
		/// <param name="adapter">The data adapter to use for fetching. Must be either of type <see cref="DataAdapter"/> or <see cref="XmlDataAdapter"/>.</param>
		/// <returns>
		/// The newly fetched <see cref="SyncInfoErrorSet"/> instance.
		/// </returns>
		/// <remarks>
		/// This method should be used with caution as it may affect performance expecially with large syncInfoError data result sets.
		/// </remarks>
		public static SyncInfoErrorSet Fetch(IEntityAdapter adapter)
		{
			// With no conditions, this loads every error record at once, without dirty reads.
			return (SyncInfoErrorSet)Fetch(adapter, false);
		}

		/// <summary>
		/// Fetches a set of syncInfoError entities.
		/// </summary>
		/// <param name="adapter">The data adapter to use for fetching. Must be either of type <see cref="DataAdapter"/> or <see cref="XmlDataAdapter"/>.</param>
		/// <param name="uncommittedSnapshot">Controls whether to use dirty reads or not. This parameter applies to <b>SQL Server</b> only and will be ignored for other DBMS. See documentation for details.</param>
		/// <returns>
		/// The newly fetched <see cref="SyncInfoErrorSet"/> instance.
		/// </returns>
		/// <remarks>
		/// This method should be used with caution as it may affect performance expecially with large syncInfoError data result sets.
		/// </remarks>
		public static SyncInfoErrorSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList ps = new QueryParameterList();
			ps.UncommittedSnapshot = uncommittedSnapshot;
			// No clause is added, so the whole table is returned; only the read mode is set.
			return Fetch(adapter, ps);
		}

		/// <summary>
		/// Fetches a set of <see cref="SyncInfoErrorItem">syncInfoError entities</see>, that fulfil the conditions specified by a <see cref="QueryParameterList"/> instance.
		/// </summary>
		/// <param name="adapter">The data adapter to use for fetching. Must be either of type <see cref="DataAdapter"/> or <see cref="XmlDataAdapter"/>.</param>
		/// <param name="parameters">The list of parameters (restrictions) used to fetch this entity.</param>
		/// <returns>The newly fetched <see cref="SyncInfoErrorSet"/> instance.</returns>
		/// <remarks>
		/// This method should be used with caution as it may affect performance expecially with large syncInfoError data result sets.
		/// </remarks>
		public static SyncInfoErrorSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// All set fetches end here, with the adapter building the query.
			return adapter.Fetch<SyncInfoErrorSet>(parameters);
		}

		#endregion

		#region Sets

		/// <summary>
		/// Finds the <see cref="SyncInfoErrorItem"/> instance identified by the parameters passed, within this <see cref="SyncInfoErrorSet"/>.
		/// </summary>
		/// <param name="errID">Base data field (<see cref="SyncInfoErrorItem.ErrIDFieldID">errID</see>) of primary key property <see cref="SyncInfoErrorItem.ErrID"/>.</param>
		/// <returns>The matching <see cref="SyncInfoErrorItem"/> instance, <i>null</i> otherwise.</returns>
		public SyncInfoErrorItem FindItem(int errID)
		{
			// The search runs over the items already loaded in this set and returns the first
			// whose ErrID matches.
			return FindFirst("ErrID", errID);
		}

		#endregion
	}

	#endregion
}
