namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using System.ComponentModel;
    using System.Data.SqlClient;

    using Renlarex.OfficeLine.Data;

    #region EdiImportVDASatz518Item
    /// <summary>
    /// <para>The EdiImportVDASatz518Item type. An entity item type.</para>
    /// </summary>
	[Serializable()]
    public class EdiImportVDASatz518Item : EntityItem
    {
		#region Fields
		/// <summary>
		/// These constants are the column names used by the indexer and getters. A rename must be
		/// made in both places.
		/// </summary>
		public const string IdFieldID = "Id";
		public const string StapelPosIdFieldID = "StapelPosId";
		public const string MandantFieldID = "Mandant";
		public const string Lieferabruf_Text_1FieldID = "Lieferabruf_Text_1";
		public const string Lieferabruf_Text_2FieldID = "Lieferabruf_Text_2";
		public const string Lieferabruf_Text_3FieldID = "Lieferabruf_Text_3";
        public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors
        public EdiImportVDASatz518Item()
        {
        }

        /// <summary>
        /// This copies the field values of source through Clone.
        /// </summary>
        public EdiImportVDASatz518Item(EdiImportVDASatz518Item source)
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
		/// Represents the entity's 'Lieferabruf_Text_1' field ("Lieferabruf_Text_1" field ID).
		/// </summary>
		public string Lieferabruf_Text_1
		{
			// The three text lines are stored separately, and each may be null independently of
			// the others.
			get { return GetNullableString(Lieferabruf_Text_1FieldID); }
			set { this[Lieferabruf_Text_1FieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string  Lieferabruf_Text_1Value
		{
			// This reads the same field as Lieferabruf_Text_1 but through the non-null getter.
			get { return GetString(Lieferabruf_Text_1FieldID); }
		}

		/// <summary>
		/// Represents the entity's 'Lieferabruf_Text_2' field ("Lieferabruf_Text_2" field ID).
		/// </summary>
		public string Lieferabruf_Text_2
		{
			get { return GetNullableString(Lieferabruf_Text_2FieldID); }
			set { this[Lieferabruf_Text_2FieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string  Lieferabruf_Text_2Value
		{
			get { return GetString(Lieferabruf_Text_2FieldID); }
		}

		/// <summary>
		/// Represents the entity's 'Lieferabruf_Text_3' field ("Lieferabruf_Text_3" field ID).
		/// </summary>
		public string Lieferabruf_Text_3
		{
			get { return GetNullableString(Lieferabruf_Text_3FieldID); }
			set { this[Lieferabruf_Text_3FieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string  Lieferabruf_Text_3Value
		{
			get { return GetString(Lieferabruf_Text_3FieldID); }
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
        public override Type EntityType { get { return typeof(EdiImportVDASatz518Item); } }

        #endregion


        #region Static

		/// <summary>
		/// Creates a new instance.
		/// </summary>
		public static EdiImportVDASatz518Item Create(IEntityAdapter adapter)
		{
			// Only the adapter is attached, and all text fields start unset.
			return new EdiImportVDASatz518Item { Adapter = adapter };
		}
		#endregion


		#region Static Fetch
		/// <summary>
		/// Fetches and returns an instance.
		/// </summary>
		public static EdiImportVDASatz518Item Fetch(IEntityAdapter adapter, int id)
		{
			// This defaults to a committed read.
			return Fetch(adapter, id, false);
		}
	
		/// <summary>
		/// Fetches and returns an instance.
		/// </summary>
		public static EdiImportVDASatz518Item Fetch(IEntityAdapter adapter, int id, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			queryParameters.AddClauseParameter(IdFieldID, id);
			return Fetch(adapter, queryParameters);
		}
	
		/// <summary>
		/// Fetches and returns an instance.
		/// </summary>
		public static EdiImportVDASatz518Item Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<EdiImportVDASatz518Item>(parameters);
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
            EdiImportVDASatz518Item item = new EdiImportVDASatz518Item();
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


    #region EdiImportVDASatz518Set
	[Serializable()]
    public class EdiImportVDASatz518Set : EntitySet<EdiImportVDASatz518Item>
    {
		#region Constructors
		public EdiImportVDASatz518Set()
		{
		}
		#endregion


		#region Overrides

		/// <summary>
		/// The type of the entity the item is based on.
		/// </summary>
        public override Type EntityType { get { return typeof(EdiImportVDASatz518Item); } }
		#endregion


		#region Static Fetch
		/// <summary>
		/// Fetches and returns a collection instance.
		/// </summary>
		public static EdiImportVDASatz518Set Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}
	
		/// <summary>
		/// Fetches and returns a collection instance.
		/// </summary>
		public static EdiImportVDASatz518Set Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal must stay equal to EdiImportVDASatz518Item.MandantFieldID.
			queryParameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, queryParameters);
		}
	
		/// <summary>
		/// Fetches and returns a collection instance.
		/// </summary>
		public static EdiImportVDASatz518Set Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<EdiImportVDASatz518Set>(parameters);
		}
		/// <summary>
		/// Finds the first item found in a set (or subset) of items.
		/// </summary>
		/// <param name="id">The value of the 'Id' primary key.</param>
		/// <returns>An item instance if found, else null.</returns>
		public EdiImportVDASatz518Item FindItem(int id)
		{
			// This searches the loaded items only and returns null when no item matches.
			return FindFirst(EdiImportVDASatz518Item.IdFieldID, id);
		}

		/// <summary>
		/// An int argument filters on StapelPosId, and a short argument selects the client
		/// overload.
		/// </summary>
		public static EdiImportVDASatz518Set Fetch(IEntityAdapter adapter, int stapelPosId, bool uncommittedSnapshot)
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
