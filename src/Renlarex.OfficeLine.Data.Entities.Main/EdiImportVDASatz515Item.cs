namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using System.ComponentModel;
    using System.Data.SqlClient;

    using Renlarex.OfficeLine.Data;

    #region EdiImportVDASatz515Item
    /// <summary>
    /// <para>The EdiImportVDASatz515Item type. An entity item type.</para>
    /// </summary>
	[Serializable()]
    public class EdiImportVDASatz515Item : EntityItem
    {
		#region Fields
		/// <summary>
		/// Each field ID constant is the column name the indexer and the typed getters use.
		/// Renaming one breaks the mapping between the property and its stored value.
		/// </summary>
		public const string IdFieldID = "Id";
		public const string StapelPosIdFieldID = "StapelPosId";
		public const string MandantFieldID = "Mandant";
		public const string Fertigungsfreigabe_AnfangsdatumFieldID = "Fertigungsfreigabe_Anfangsdatum";
		public const string Fertigungsfreigabe_EnddatumFieldID = "Fertigungsfreigabe_Enddatum";
		public const string Fertigungsfreigabe_KumBedarfFieldID = "Fertigungsfreigabe_KumBedarf";
		public const string Materialfreigabe_AnfangsdatumFieldID = "Materialfreigabe_Anfangsdatum";
		public const string Materialfreigabe_EnddatumFieldID = "Materialfreigabe_Enddatum";
		public const string Materialfreigabe_KumBedarfFieldID = "Materialfreigabe_KumBedarf";
		public const string Ergaenzende_SachnummerFieldID = "Ergaenzende_Sachnummer";
		public const string ZwischenlieferantFieldID = "Zwischenlieferant";
		public const string Datum_PlanungshorizontFieldID = "Datum_Planungshorizont";
		public const string VerbrauchsstelleFieldID = "Verbrauchsstelle";
		public const string Zur_Nullstellung_Erreichte_FortschrittszahlFieldID = "Zur_Nullstellung_Erreichte_Fortschrittszahl";
        /// <summary>
        /// The Timestamp is kept as raw bytes and hidden from binding and property grids. It is set
        /// by the store, not by the user.
        /// </summary>
        public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors
        public EdiImportVDASatz515Item()
        {
        }

        /// <summary>
        /// This copies the field values of source through Clone, so the new item starts with the
        /// same data.
        /// </summary>
        public EdiImportVDASatz515Item(EdiImportVDASatz515Item source)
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
			// This links the record to its batch position. The set's int overload of Fetch filters
			// on this value.
			get { return GetInt32(StapelPosIdFieldID); }
			set { this[StapelPosIdFieldID] = value; }
		}

		/// <summary>
		/// Represents the entity's 'Mandant' field ("Mandant" field ID).
		/// </summary>
		public short Mandant
		{
			// The client number. It is a short, so it ranges from -32768 to 32767, and the set's
			// short overload of Fetch filters on it.
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Represents the entity's 'Fertigungsfreigabe_Anfangsdatum' field ("Fertigungsfreigabe_Anfangsdatum" field ID).
		/// </summary>
		public DateTime? Fertigungsfreigabe_Anfangsdatum
		{
			// The nullable property reports a missing date as null. The matching Value property
			// below reads the same field as a plain DateTime.
			get { return GetNullableDateTime(Fertigungsfreigabe_AnfangsdatumFieldID); }
			set { this[Fertigungsfreigabe_AnfangsdatumFieldID] = value; }
		}

		/// <summary>
		/// This reads the same field as the nullable property but without null. Read it only when a
		/// value is known to be present.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime  Fertigungsfreigabe_AnfangsdatumValue
		{
			get { return GetDateTime(Fertigungsfreigabe_AnfangsdatumFieldID); }
		}

		/// <summary>
		/// Represents the entity's 'Fertigungsfreigabe_Enddatum' field ("Fertigungsfreigabe_Enddatum" field ID).
		/// </summary>
		public DateTime? Fertigungsfreigabe_Enddatum
		{
			get { return GetNullableDateTime(Fertigungsfreigabe_EnddatumFieldID); }
			set { this[Fertigungsfreigabe_EnddatumFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime  Fertigungsfreigabe_EnddatumValue
		{
			get { return GetDateTime(Fertigungsfreigabe_EnddatumFieldID); }
		}

		/// <summary>
		/// Represents the entity's 'Fertigungsfreigabe_KumBedarf' field ("Fertigungsfreigabe_KumBedarf" field ID).
		/// </summary>
		public int? Fertigungsfreigabe_KumBedarf
		{
			// The cumulative quantity is an int. Values above 2147483647 cannot be held here.
			get { return GetNullableInt32(Fertigungsfreigabe_KumBedarfFieldID); }
			set { this[Fertigungsfreigabe_KumBedarfFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public int  Fertigungsfreigabe_KumBedarfValue
		{
			get { return GetInt32(Fertigungsfreigabe_KumBedarfFieldID); }
		}

		/// <summary>
		/// Represents the entity's 'Materialfreigabe_Anfangsdatum' field ("Materialfreigabe_Anfangsdatum" field ID).
		/// </summary>
		public DateTime? Materialfreigabe_Anfangsdatum
		{
			get { return GetNullableDateTime(Materialfreigabe_AnfangsdatumFieldID); }
			set { this[Materialfreigabe_AnfangsdatumFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime  Materialfreigabe_AnfangsdatumValue
		{
			get { return GetDateTime(Materialfreigabe_AnfangsdatumFieldID); }
		}

		/// <summary>
		/// Represents the entity's 'Materialfreigabe_Enddatum' field ("Materialfreigabe_Enddatum" field ID).
		/// </summary>
		public DateTime? Materialfreigabe_Enddatum
		{
			get { return GetNullableDateTime(Materialfreigabe_EnddatumFieldID); }
			set { this[Materialfreigabe_EnddatumFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime  Materialfreigabe_EnddatumValue
		{
			get { return GetDateTime(Materialfreigabe_EnddatumFieldID); }
		}

		/// <summary>
		/// Represents the entity's 'Materialfreigabe_KumBedarf' field ("Materialfreigabe_KumBedarf" field ID).
		/// </summary>
		public int? Materialfreigabe_KumBedarf
		{
			get { return GetNullableInt32(Materialfreigabe_KumBedarfFieldID); }
			set { this[Materialfreigabe_KumBedarfFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public int  Materialfreigabe_KumBedarfValue
		{
			get { return GetInt32(Materialfreigabe_KumBedarfFieldID); }
		}

		/// <summary>
		/// Represents the entity's 'Ergaenzende_Sachnummer' field ("Ergaenzende_Sachnummer" field ID).
		/// </summary>
		public string Ergaenzende_Sachnummer
		{
			// Strings come in two forms: the nullable getter here and a separate Value getter.
			// Callers pick the form that matches how they treat a missing text.
			get { return GetNullableString(Ergaenzende_SachnummerFieldID); }
			set { this[Ergaenzende_SachnummerFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string  Ergaenzende_SachnummerValue
		{
			get { return GetString(Ergaenzende_SachnummerFieldID); }
		}

		/// <summary>
		/// Represents the entity's 'Zwischenlieferant' field ("Zwischenlieferant" field ID).
		/// </summary>
		public string Zwischenlieferant
		{
			get { return GetNullableString(ZwischenlieferantFieldID); }
			set { this[ZwischenlieferantFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string  ZwischenlieferantValue
		{
			get { return GetString(ZwischenlieferantFieldID); }
		}

		/// <summary>
		/// Represents the entity's 'Datum_Planungshorizont' field ("Datum_Planungshorizont" field ID).
		/// </summary>
		public DateTime? Datum_Planungshorizont
		{
			get { return GetNullableDateTime(Datum_PlanungshorizontFieldID); }
			set { this[Datum_PlanungshorizontFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime  Datum_PlanungshorizontValue
		{
			get { return GetDateTime(Datum_PlanungshorizontFieldID); }
		}

		/// <summary>
		/// Represents the entity's 'Verbrauchsstelle' field ("Verbrauchsstelle" field ID).
		/// </summary>
		public string Verbrauchsstelle
		{
			get { return GetNullableString(VerbrauchsstelleFieldID); }
			set { this[VerbrauchsstelleFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string  VerbrauchsstelleValue
		{
			get { return GetString(VerbrauchsstelleFieldID); }
		}

		/// <summary>
		/// Represents the entity's 'Zur_Nullstellung_Erreichte_Fortschrittszahl' field ("Zur_Nullstellung_Erreichte_Fortschrittszahl" field ID).
		/// </summary>
		public int? Zur_Nullstellung_Erreichte_Fortschrittszahl
		{
			// This is a nullable int, like the two cumulative quantities. Null means no value was
			// stored, which is not the same as zero.
			get { return GetNullableInt32(Zur_Nullstellung_Erreichte_FortschrittszahlFieldID); }
			set { this[Zur_Nullstellung_Erreichte_FortschrittszahlFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public int  Zur_Nullstellung_Erreichte_FortschrittszahlValue
		{
			get { return GetInt32(Zur_Nullstellung_Erreichte_FortschrittszahlFieldID); }
		}

		/// <summary>
		/// Represents the entity's 'Timestamp' field ("Timestamp" field ID).
		/// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public byte[] Timestamp
        {
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }
		#endregion


        #region Overrides

		/// <summary>
		/// The type of the entity the item is based on.
		/// </summary>
        public override Type EntityType { get { return typeof(EdiImportVDASatz515Item); } }

        #endregion


        #region Static

		/// <summary>
		/// Creates a new instance.
		/// </summary>
		public static EdiImportVDASatz515Item Create(IEntityAdapter adapter)
		{
			// Only the adapter is attached. Every field is left unset until the caller assigns it,
			// including Id and Mandant.
			return new EdiImportVDASatz515Item { Adapter = adapter };
		}
		#endregion


		#region Static Fetch
		/// <summary>
		/// Fetches and returns an instance.
		/// </summary>
		public static EdiImportVDASatz515Item Fetch(IEntityAdapter adapter, int id)
		{
			// This defaults to a committed read. Pass true in the overload below to read an
			// uncommitted snapshot.
			return Fetch(adapter, id, false);
		}
	
		/// <summary>
		/// Fetches and returns an instance.
		/// </summary>
		public static EdiImportVDASatz515Item Fetch(IEntityAdapter adapter, int id, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// The key filter uses IdFieldID. It must match the column name used by the Id
			// property.
			queryParameters.AddClauseParameter(IdFieldID, id);
			return Fetch(adapter, queryParameters);
		}
	
		/// <summary>
		/// Fetches and returns an instance.
		/// </summary>
		public static EdiImportVDASatz515Item Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<EdiImportVDASatz515Item>(parameters);
		}

        /// <summary>
        /// Deletes a single entry in the database identified by it's primary key.
        /// </summary>
        /// <param name="adapter">The IEntityAdapter instance that shall be used.</param>
        /// <param name="id">The value of the 'Id' primary key.</param>
        /// <returns></returns>
        public static bool Delete(IEntityAdapter adapter, int id)
        {
            // The temporary item carries only the key. No other field is set, the Timestamp
            // included.
            EdiImportVDASatz515Item item = new EdiImportVDASatz515Item();
			item.Id = id;
			// A failure is reported as false through IsSucceeded rather than by an exception.
			// Callers must check the result.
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


    #region EdiImportVDASatz515Set
	/// <summary>
	/// The set holds items of EdiImportVDASatz515Item and is loaded by client or by batch position.
	/// </summary>
	[Serializable()]
    public class EdiImportVDASatz515Set : EntitySet<EdiImportVDASatz515Item>
    {
		#region Constructors
		public EdiImportVDASatz515Set()
		{
		}
		#endregion


		#region Overrides

		/// <summary>
		/// The type of the entity the item is based on.
		/// </summary>
        public override Type EntityType { get { return typeof(EdiImportVDASatz515Item); } }
		#endregion


		#region Static Fetch
		/// <summary>
		/// Fetches and returns a collection instance.
		/// </summary>
		public static EdiImportVDASatz515Set Fetch(IEntityAdapter adapter, short mandant)
		{
			// This defaults to a committed read of all records for one client.
			return Fetch(adapter, mandant, false);
		}
	
		/// <summary>
		/// Fetches and returns a collection instance.
		/// </summary>
		public static EdiImportVDASatz515Set Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// The column is named by literal here rather than by MandantFieldID. The two strings
			// must stay equal.
			queryParameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, queryParameters);
		}
	
		/// <summary>
		/// Fetches and returns a collection instance.
		/// </summary>
		public static EdiImportVDASatz515Set Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<EdiImportVDASatz515Set>(parameters);
		}
		/// <summary>
		/// Finds the first item found in a set (or subset) of items.
		/// </summary>
		/// <param name="id">The value of the 'Id' primary key.</param>
		/// <returns>An item instance if found, else null.</returns>
		public EdiImportVDASatz515Item FindItem(int id)
		{
			// This searches only the items already loaded in this set. It does not query the
			// database and returns null when no item matches.
			return FindFirst(EdiImportVDASatz515Item.IdFieldID, id);
		}

		/// <summary>
		/// The argument type chooses the column. An int argument filters on StapelPosId, and a
		/// short argument selects the Mandant overload instead. For example, Fetch(a, (short)3,
		/// false) filters on client 3, while Fetch(a, 3, false) filters on batch position 3.
		/// </summary>
		public static EdiImportVDASatz515Set Fetch(IEntityAdapter adapter, int stapelPosId, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// This literal must stay equal to EdiImportVDASatz515Item.StapelPosIdFieldID.
			queryParameters.AddClauseParameter("StapelPosId", stapelPosId);
			return Fetch(adapter, queryParameters);
		}
		#endregion
    }
    #endregion
}
