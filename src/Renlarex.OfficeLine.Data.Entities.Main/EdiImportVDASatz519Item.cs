namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using System.ComponentModel;
    using System.Data.SqlClient;

    using Renlarex.OfficeLine.Data;

    #region EdiImportVDASatz519Item
    /// <summary>
    /// <para>The EdiImportVDASatz519Item type. An entity item type.</para>
    /// </summary>
	[Serializable()]
    public class EdiImportVDASatz519Item : EntityItem
    {
		#region Fields
		/// <summary>
		/// These constants are the column names used by the indexer and getters.
		/// </summary>
		public const string IdFieldID = "Id";
		public const string StapelPosIdFieldID = "StapelPosId";
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// There is one counter per record type: 511 to 515, then 517 to 519. No counter exists for
		/// 516.
		/// </summary>
		public const string Zaehler511FieldID = "Zaehler511";
		public const string Zaehler512FieldID = "Zaehler512";
		public const string Zaehler513FieldID = "Zaehler513";
		public const string Zaehler514FieldID = "Zaehler514";
		public const string Zaehler515FieldID = "Zaehler515";
		public const string Zaehler517FieldID = "Zaehler517";
		public const string Zaehler518FieldID = "Zaehler518";
		public const string Zaehler519FieldID = "Zaehler519";
        public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors
        public EdiImportVDASatz519Item()
        {
        }

        /// <summary>
        /// This copies the field values of source through Clone.
        /// </summary>
        public EdiImportVDASatz519Item(EdiImportVDASatz519Item source)
        {
            Clone(source);
        }
		#endregion

		#region Public properties
		/// <summary>
		/// Represents the entity's 'Id' field ("Id" field ID).
		/// </summary>
		public int Id
		{
			// The key. Delete and FindItem identify a record by this value alone.
			get { return GetInt32(IdFieldID); }
			set { this[IdFieldID] = value; }
		}

		/// <summary>
		/// Represents the entity's 'StapelPosId' field ("StapelPosId" field ID).
		/// </summary>
		public int StapelPosId
		{
			get { return GetInt32(StapelPosIdFieldID); }
			set { this[StapelPosIdFieldID] = value; }
		}

		/// <summary>
		/// Represents the entity's 'Mandant' field ("Mandant" field ID).
		/// </summary>
		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Represents the entity's 'Zaehler511' field ("Zaehler511" field ID).
		/// </summary>
		public short? Zaehler511
		{
			// Each counter is a nullable short, so a stored count must lie between -32768 and
			// 32767. Null means no count was stored, which is distinct from zero.
			get { return GetNullableInt16(Zaehler511FieldID); }
			set { this[Zaehler511FieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public short  Zaehler511Value
		{
			// This reads the same field without null. Read it only when the count is known to be
			// present.
			get { return GetInt16(Zaehler511FieldID); }
		}

		/// <summary>
		/// Represents the entity's 'Zaehler512' field ("Zaehler512" field ID).
		/// </summary>
		public short? Zaehler512
		{
			get { return GetNullableInt16(Zaehler512FieldID); }
			set { this[Zaehler512FieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public short  Zaehler512Value
		{
			get { return GetInt16(Zaehler512FieldID); }
		}

		/// <summary>
		/// Represents the entity's 'Zaehler513' field ("Zaehler513" field ID).
		/// </summary>
		public short? Zaehler513
		{
			get { return GetNullableInt16(Zaehler513FieldID); }
			set { this[Zaehler513FieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public short  Zaehler513Value
		{
			get { return GetInt16(Zaehler513FieldID); }
		}

		/// <summary>
		/// Represents the entity's 'Zaehler514' field ("Zaehler514" field ID).
		/// </summary>
		public short? Zaehler514
		{
			get { return GetNullableInt16(Zaehler514FieldID); }
			set { this[Zaehler514FieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public short  Zaehler514Value
		{
			get { return GetInt16(Zaehler514FieldID); }
		}

		/// <summary>
		/// Represents the entity's 'Zaehler515' field ("Zaehler515" field ID).
		/// </summary>
		public short? Zaehler515
		{
			get { return GetNullableInt16(Zaehler515FieldID); }
			set { this[Zaehler515FieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public short  Zaehler515Value
		{
			get { return GetInt16(Zaehler515FieldID); }
		}

		/// <summary>
		/// Represents the entity's 'Zaehler517' field ("Zaehler517" field ID).
		/// </summary>
		public short? Zaehler517
		{
			get { return GetNullableInt16(Zaehler517FieldID); }
			set { this[Zaehler517FieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public short  Zaehler517Value
		{
			get { return GetInt16(Zaehler517FieldID); }
		}

		/// <summary>
		/// Represents the entity's 'Zaehler518' field ("Zaehler518" field ID).
		/// </summary>
		public short? Zaehler518
		{
			get { return GetNullableInt16(Zaehler518FieldID); }
			set { this[Zaehler518FieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public short  Zaehler518Value
		{
			get { return GetInt16(Zaehler518FieldID); }
		}

		/// <summary>
		/// Represents the entity's 'Zaehler519' field ("Zaehler519" field ID).
		/// </summary>
		public short? Zaehler519
		{
			// This counter is included in the list alongside the counters for the other record
			// types.
			get { return GetNullableInt16(Zaehler519FieldID); }
			set { this[Zaehler519FieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public short  Zaehler519Value
		{
			get { return GetInt16(Zaehler519FieldID); }
		}

		/// <summary>
		/// Represents the entity's 'Timestamp' field ("Timestamp" field ID).
		/// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public byte[] Timestamp
        {
            // The Timestamp is raw bytes, hidden from binding and property grids.
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }
		#endregion


        #region Overrides

		/// <summary>
		/// The type of the entity the item is based on.
		/// </summary>
        public override Type EntityType { get { return typeof(EdiImportVDASatz519Item); } }

        #endregion


        #region Static

		/// <summary>
		/// Creates a new instance.
		/// </summary>
		public static EdiImportVDASatz519Item Create(IEntityAdapter adapter)
		{
			// Only the adapter is attached, and every counter starts unset.
			return new EdiImportVDASatz519Item { Adapter = adapter };
		}
		#endregion


		#region Static Fetch
		/// <summary>
		/// Fetches and returns an instance.
		/// </summary>
		public static EdiImportVDASatz519Item Fetch(IEntityAdapter adapter, int id)
		{
			// This defaults to a committed read.
			return Fetch(adapter, id, false);
		}
	
		/// <summary>
		/// Fetches and returns an instance.
		/// </summary>
		public static EdiImportVDASatz519Item Fetch(IEntityAdapter adapter, int id, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// The key filter uses IdFieldID, which must match the Id property's column.
			queryParameters.AddClauseParameter(IdFieldID, id);
			return Fetch(adapter, queryParameters);
		}
	
		/// <summary>
		/// Fetches and returns an instance.
		/// </summary>
		public static EdiImportVDASatz519Item Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<EdiImportVDASatz519Item>(parameters);
		}

        /// <summary>
        /// Deletes a single entry in the database identified by it's primary key.
        /// </summary>
        /// <param name="adapter">The IEntityAdapter instance that shall be used.</param>
        /// <param name="id">The value of the 'Id' primary key.</param>
        /// <returns></returns>
        public static bool Delete(IEntityAdapter adapter, int id)
        {
            // The temporary item carries only the key, with no Timestamp.
            EdiImportVDASatz519Item item = new EdiImportVDASatz519Item();
			item.Id = id;
			// A failure yields false rather than an exception.
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion


        #region Overrides

        /// <summary>
        /// Update one or more constrained information from a single child entity.
        /// </summary>
        /// <param name="childEntity">The child entity.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
        #endregion
    }
    #endregion


    #region EdiImportVDASatz519Set
	[Serializable()]
    public class EdiImportVDASatz519Set : EntitySet<EdiImportVDASatz519Item>
    {
		#region Constructors
		public EdiImportVDASatz519Set()
		{
		}
		#endregion


		#region Overrides

		/// <summary>
		/// The type of the entity the item is based on.
		/// </summary>
        public override Type EntityType { get { return typeof(EdiImportVDASatz519Item); } }
		#endregion


		#region Static Fetch
		/// <summary>
		/// Fetches and returns a collection instance.
		/// </summary>
		public static EdiImportVDASatz519Set Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}
	
		/// <summary>
		/// Fetches and returns a collection instance.
		/// </summary>
		public static EdiImportVDASatz519Set Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal must stay equal to EdiImportVDASatz519Item.MandantFieldID.
			queryParameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, queryParameters);
		}
	
		/// <summary>
		/// Fetches and returns a collection instance.
		/// </summary>
		public static EdiImportVDASatz519Set Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<EdiImportVDASatz519Set>(parameters);
		}
		/// <summary>
		/// Finds the first item found in a set (or subset) of items.
		/// </summary>
		/// <param name="id">The value of the 'Id' primary key.</param>
		/// <returns>An item instance if found, else null.</returns>
		public EdiImportVDASatz519Item FindItem(int id)
		{
			// This searches the loaded items only and returns null when no item matches.
			return FindFirst(EdiImportVDASatz519Item.IdFieldID, id);
		}

		/// <summary>
		/// An int argument filters on StapelPosId, and a short argument selects the client
		/// overload. For example, Fetch(a, 7, true) reads batch position 7 from an uncommitted
		/// snapshot.
		/// </summary>
		public static EdiImportVDASatz519Set Fetch(IEntityAdapter adapter, int stapelPosId, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			queryParameters.AddClauseParameter("StapelPosId", stapelPosId);
			return Fetch(adapter, queryParameters);
		}
		#endregion
    }
    #endregion
}
