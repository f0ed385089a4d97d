namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using System.ComponentModel;
    using System.Data.SqlClient;

    using Renlarex.OfficeLine.Data;

    #region EdiImportVDASatz517Item
    /// <summary>
    /// <para>The EdiImportVDASatz517Item type. An entity item type.</para>
    /// </summary>
	[Serializable()]
    public class EdiImportVDASatz517Item : EntityItem
    {
		#region Fields
		/// <summary>
		/// The key column here is spelled "ID", not "Id" as in the other record types. Queries and
		/// FindItem depend on this exact spelling.
		/// </summary>
		public const string IDFieldID = "ID";
		public const string StapelPosIdFieldID = "StapelPosId";
		public const string MandantFieldID = "Mandant";
		public const string Packmittelnummer_KundeFieldID = "Packmittelnummer_Kunde";
		public const string Packmittelnummer_LieferantFieldID = "Packmittelnummer_Lieferant";
		public const string FassungsvermoegenFieldID = "Fassungsvermoegen";
        public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors
        public EdiImportVDASatz517Item()
        {
        }

        /// <summary>
        /// This copies the field values of source through Clone.
        /// </summary>
        public EdiImportVDASatz517Item(EdiImportVDASatz517Item source)
        {
            Clone(source);
        }
		#endregion

		#region Public properties
		/// <summary>
		/// Represents the entity's 'ID' field ("ID" field ID).
		/// </summary>
		public int ID
		{
			// The key. Delete and FindItem identify a record by this value alone.
			get { return GetInt32(IDFieldID); }
			set { this[IDFieldID] = value; }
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
			// The client number, held as a short.
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Represents the entity's 'Packmittelnummer_Kunde' field ("Packmittelnummer_Kunde" field ID).
		/// </summary>
		public string Packmittelnummer_Kunde
		{
			// This is nullable: a missing packaging number is returned as null. The Value property
			// reads the same field without null.
			get { return GetNullableString(Packmittelnummer_KundeFieldID); }
			set { this[Packmittelnummer_KundeFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string  Packmittelnummer_KundeValue
		{
			get { return GetString(Packmittelnummer_KundeFieldID); }
		}

		/// <summary>
		/// Represents the entity's 'Packmittelnummer_Lieferant' field ("Packmittelnummer_Lieferant" field ID).
		/// </summary>
		public string Packmittelnummer_Lieferant
		{
			get { return GetNullableString(Packmittelnummer_LieferantFieldID); }
			set { this[Packmittelnummer_LieferantFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string  Packmittelnummer_LieferantValue
		{
			get { return GetString(Packmittelnummer_LieferantFieldID); }
		}

		/// <summary>
		/// Represents the entity's 'Fassungsvermoegen' field ("Fassungsvermoegen" field ID).
		/// </summary>
		public int? Fassungsvermoegen
		{
			// The capacity is a nullable int. Null means no value was stored, which is distinct
			// from zero.
			get { return GetNullableInt32(FassungsvermoegenFieldID); }
			set { this[FassungsvermoegenFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public int  FassungsvermoegenValue
		{
			get { return GetInt32(FassungsvermoegenFieldID); }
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
        public override Type EntityType { get { return typeof(EdiImportVDASatz517Item); } }

        #endregion


        #region Static

		/// <summary>
		/// Creates a new instance.
		/// </summary>
		public static EdiImportVDASatz517Item Create(IEntityAdapter adapter)
		{
			// Only the adapter is attached, and no field is set.
			return new EdiImportVDASatz517Item { Adapter = adapter };
		}
		#endregion


		#region Static Fetch
		/// <summary>
		/// Fetches and returns an instance.
		/// </summary>
		public static EdiImportVDASatz517Item Fetch(IEntityAdapter adapter, int iD)
		{
			return Fetch(adapter, iD, false);
		}
	
		/// <summary>
		/// Fetches and returns an instance.
		/// </summary>
		public static EdiImportVDASatz517Item Fetch(IEntityAdapter adapter, int iD, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// The key filter uses IDFieldID, the "ID" spelling.
			queryParameters.AddClauseParameter(IDFieldID, iD);
			return Fetch(adapter, queryParameters);
		}
	
		/// <summary>
		/// Fetches and returns an instance.
		/// </summary>
		public static EdiImportVDASatz517Item Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<EdiImportVDASatz517Item>(parameters);
		}

        /// <summary>
        /// Deletes a single entry in the database identified by it's primary key.
        /// </summary>
        /// <param name="adapter">The IEntityAdapter instance that shall be used.</param>
        /// <param name="iD">The value of the 'ID' primary key.</param>
        /// <returns></returns>
        public static bool Delete(IEntityAdapter adapter, int iD)
        {
            // The temporary item carries only the key, so no Timestamp is supplied with the
            // delete.
            EdiImportVDASatz517Item item = new EdiImportVDASatz517Item();
			item.ID = iD;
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


    #region EdiImportVDASatz517Set
	[Serializable()]
    public class EdiImportVDASatz517Set : EntitySet<EdiImportVDASatz517Item>
    {
		#region Constructors
		public EdiImportVDASatz517Set()
		{
		}
		#endregion


		#region Overrides

		/// <summary>
		/// The type of the entity the item is based on.
		/// </summary>
        public override Type EntityType { get { return typeof(EdiImportVDASatz517Item); } }
		#endregion


		#region Static Fetch
		/// <summary>
		/// Fetches and returns a collection instance.
		/// </summary>
		public static EdiImportVDASatz517Set Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}
	
		/// <summary>
		/// Fetches and returns a collection instance.
		/// </summary>
		public static EdiImportVDASatz517Set Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal must stay equal to EdiImportVDASatz517Item.MandantFieldID.
			queryParameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, queryParameters);
		}
	
		/// <summary>
		/// Fetches and returns a collection instance.
		/// </summary>
		public static EdiImportVDASatz517Set Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<EdiImportVDASatz517Set>(parameters);
		}
		/// <summary>
		/// Finds the first item found in a set (or subset) of items.
		/// </summary>
		/// <param name="iD">The value of the 'ID' primary key.</param>
		/// <returns>An item instance if found, else null.</returns>
		public EdiImportVDASatz517Item FindItem(int iD)
		{
			// This searches the loaded items only and returns null when no item matches.
			return FindFirst(EdiImportVDASatz517Item.IDFieldID, iD);
		}

		/// <summary>
		/// An int argument selects this batch-position filter, and a short argument selects the
		/// client overload. Cast explicitly when the variable type is unclear.
		/// </summary>
		public static EdiImportVDASatz517Set Fetch(IEntityAdapter adapter, int stapelPosId, bool uncommittedSnapshot)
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
