namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using Renlarex.Core.ComponentModel;
    using Renlarex.Core.Resources;
    using Renlarex.OfficeLine.Data;
    using System;
    using System.Data;
    using System.ComponentModel;
    using System.Drawing.Design;


	/// <summary>
    /// Auto-generated base class for ArchivPicklistenItem types of items.
	/// </summary>
    [Serializable]
	public class ArchivPicklistenItem : EntityItem
	{
	    /// <summary>
	    /// Constant storing the name of the AenderungsNr field.
	    /// </summary>
        public const string AenderungsNrFieldID = "AenderungsNr";

	    /// <summary>
	    /// Constant storing the name of the PickID field.
	    /// </summary>
        public const string PickIDFieldID = "PickID";

	    /// <summary>
	    /// Constant storing the name of the Mandant field.
	    /// </summary>
        public const string MandantFieldID = "Mandant";

	    /// <summary>
	    /// Constant storing the name of the Picklistenbezeichnung field.
	    /// </summary>
        public const string PicklistenbezeichnungFieldID = "Picklistenbezeichnung";

	    /// <summary>
	    /// Constant storing the name of the UserName field.
	    /// </summary>
        public const string UserNameFieldID = "UserName";

	    /// <summary>
	    /// Constant storing the name of the Sortierung1 field.
	    /// </summary>
        public const string Sortierung1FieldID = "Sortierung1";

	    /// <summary>
	    /// Constant storing the name of the Sortierung2 field.
	    /// </summary>
        public const string Sortierung2FieldID = "Sortierung2";

	    /// <summary>
	    /// Constant storing the name of the Erstellungsdatum field.
	    /// </summary>
        public const string ErstellungsdatumFieldID = "Erstellungsdatum";

	    /// <summary>
	    /// Constant storing the name of the Timestamp field.
	    /// </summary>
        public const string TimestampFieldID = "Timestamp";

	
		/// <summary>
		/// Default constructor.
		/// </summary>
		public ArchivPicklistenItem() : base()
		{
		}

		/// <summary>
		/// Primary key constructor.
		/// </summary>
		public ArchivPicklistenItem(int aenderungsNr, int pickID, short mandant) : this()
		{
		    // The three key fields identify one archived pick list; its lines are fetched by the
		    // same three values.
		    this.AenderungsNr = aenderungsNr;
		    this.PickID = pickID;
		    this.Mandant = mandant;
		}

		/// <summary>
		/// Copy constructor.
		/// </summary>
		/// <param name="source">The original item to clone.</param>
		public ArchivPicklistenItem(ArchivPicklistenItem source) : this()
		{
			// Copies field values from source through the base class after default construction.
			this.Clone(source);
		}

		/// <summary>
		/// Gets or sets the AenderungsNr field.
		/// </summary>
		/// <returns>The AenderungsNr field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public int AenderungsNr
		{
			get
			{
				return this.GetInt32(AenderungsNrFieldID);
			}

			set
			{
                this[AenderungsNrFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the PickID field.
		/// </summary>
		/// <returns>The PickID field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public int PickID
		{
			get
			{
				return this.GetInt32(PickIDFieldID);
			}

			set
			{
                this[PickIDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the Mandant field.
		/// </summary>
		/// <returns>The Mandant field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public short Mandant
		{
			get
			{
				return this.GetInt16(MandantFieldID);
			}

			set
			{
                this[MandantFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the Picklistenbezeichnung field.
		/// </summary>
		/// <returns>The Picklistenbezeichnung field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public string Picklistenbezeichnung
		{
			get
			{
				// Non-nullable accessor; unlike most text fields here there is no separate
				// nullable form.
				return this.GetString(PicklistenbezeichnungFieldID);
			}

			set
			{
                this[PicklistenbezeichnungFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the UserName field.
		/// </summary>
		/// <returns>The UserName field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public string UserName
		{
			get
			{
				// Non-nullable accessor; there is no separate nullable form.
				return this.GetString(UserNameFieldID);
			}

			set
			{
                this[UserNameFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the Sortierung1 field.
		/// </summary>
		/// <returns>The Sortierung1 field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public short Sortierung1
		{
			get
			{
				// Non-nullable, unlike Sortierung2.
				return this.GetInt16(Sortierung1FieldID);
			}

			set
			{
                this[Sortierung1FieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the Sortierung2 field.
		/// </summary>
		/// <returns>The Sortierung2 field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public short? Sortierung2
		{
			get
			{
				return this.GetNullableInt16(Sortierung2FieldID);
			}

			set
			{
                this[Sortierung2FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Sortierung2 field.
		/// </summary>
		/// <returns>The Sortierung2 field value.</returns>
		[Browsable(false)]
		[HiddenForDataBinding]
		public short Sortierung2Value
		{
			get
			{
				return this.GetInt16(Sortierung2FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Erstellungsdatum field.
		/// </summary>
		/// <returns>The Erstellungsdatum field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public DateTime? Erstellungsdatum
		{
			get
			{
				return this.GetNullableDateTime(ErstellungsdatumFieldID);
			}

			set
			{
                this[ErstellungsdatumFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Erstellungsdatum field.
		/// </summary>
		/// <returns>The Erstellungsdatum field value.</returns>
		[Browsable(false)]
		[HiddenForDataBinding]
		public DateTime ErstellungsdatumValue
		{
			get
			{
				return this.GetDateTime(ErstellungsdatumFieldID);
			}
		}


		/// <summary>
		/// Gets or sets the Timestamp field.
		/// </summary>
		/// <returns>The Timestamp field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		[Browsable(false)]
		[HiddenForDataBinding]
		public byte[] Timestamp
		{
			get
			{
				// Row version bytes, hidden from data binding; kept with the item so the adapter
				// can compare it on write.
				return this.GetBytes(TimestampFieldID);
			}

			set
			{
                this[TimestampFieldID] = value;
			}
		}

		/// <summary>
		/// Provides the type of the entity item class.
		/// </summary>
        /// <returns>The ArchivPicklistenItem type reference.</returns>
		public override Type EntityType
		{
			get { return typeof(ArchivPicklistenItem); }
		}
		
		/// <summary>
		/// Gets the set of ArchivPicklistenPos objects related to this data item.
		/// </summary>
		/// <returns>The ArchivPicklistenPosSet object reference.</returns>
		[TypeContained(typeof(ArchivPicklistenPosItem))]
		public ArchivPicklistenPosSet RelatedArchivPicklistenPos
		{
			// Loads the lines once and caches them in the container under a fixed key; later reads
			// return the cached set even if the database changed.
			get
			{
				// create the collection object the first time it is used
				ArchivPicklistenPosSet relatedArchivPicklistenPosSet=
					(ArchivPicklistenPosSet)Container.GetChild("RelatedArchivPicklistenPos");

                // Only an absent cache entry triggers a load; an empty cached set is reused.
                if (relatedArchivPicklistenPosSet == null)
                {
                    relatedArchivPicklistenPosSet = GetRelatedArchivPicklistenPos();
				    // Parent is set before caching so changes to the lines can reach
				    // UpdateConstrainedData on this item.
				    relatedArchivPicklistenPosSet.Parent = this;
				    // The key string must match the one used in GetChild above, or every read
				    // reloads.
				    Container.AddChild("RelatedArchivPicklistenPos", relatedArchivPicklistenPosSet);
                }

			    return relatedArchivPicklistenPosSet;
			}
		}
	
        /// <summary>
        /// Creates a new instance of the <see cref="ArchivPicklistenItem" /> class and assigns the specified entity adapter to it.
        /// </summary>
        /// <param name="adapter">The adapter to query the data source.</param>
		/// <param name="aenderungsNr">The AenderungsNr field value.</param>
		/// <param name="pickID">The PickID field value.</param>
		/// <param name="mandant">The Mandant field value.</param>
        /// <returns>A newly created ArchivPicklistenItem instance.</returns>
        public static ArchivPicklistenItem Create(IEntityAdapter adapter, int aenderungsNr, int pickID, short mandant)
        {
            // The item gets the adapter but is not saved here; the caller must persist it.
            return new ArchivPicklistenItem(aenderungsNr, pickID, mandant) {Adapter = adapter};
        }

        /// <summary>
        /// Queries the database to retrieve the item specified by its primary key.
        /// </summary>
		/// <param name="adapter">The adapter to query the data source.</param>
		/// <param name="aenderungsNr">The AenderungsNr field value.</param>
		/// <param name="pickID">The PickID field value.</param>
		/// <param name="mandant">The Mandant field value.</param>
        /// <returns>The ArchivPicklistenItem instance corresponding to the query result or null in case no matching item found.</returns>
        public static ArchivPicklistenItem Fetch(IEntityAdapter adapter
										, int aenderungsNr
										, int pickID
										, short mandant)
        {
            // Defaults to reading with snapshot isolation, i.e. uncommittedSnapshot false.
            return ArchivPicklistenItem.Fetch(adapter, aenderungsNr, pickID, mandant, false);
        }

        /// <summary>
        /// Queries the database to retrieve the item specified by its primary key.
        /// </summary>
        /// <param name="adapter">The adapter to query the data source.</param>
		/// <param name="aenderungsNr">The AenderungsNr field value.</param>
		/// <param name="pickID">The PickID field value.</param>
		/// <param name="mandant">The Mandant field value.</param>
		/// <param name="uncommittedSnapshot">A value indicating whether the snapshot isolation level should be avoided when executing the query. When set to true, the committed data will not be taken into account and unpredictable results may occur.</param>
        /// <returns>The ArchivPicklistenItem instance corresponding to the query result or null in case no matching item found.</returns>
        public static ArchivPicklistenItem Fetch(IEntityAdapter adapter
										, int aenderungsNr
										, int pickID
										, short mandant
										, bool uncommittedSnapshot)
        {
	        QueryParameterList parameters = new QueryParameterList();
	        // Set before the clauses so the whole query runs under the chosen isolation mode.
	        parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ArchivPicklistenItem.AenderungsNrFieldID, aenderungsNr);
			parameters.AddClauseParameter(ArchivPicklistenItem.PickIDFieldID, pickID);
			parameters.AddClauseParameter(ArchivPicklistenItem.MandantFieldID, mandant);
	        return ArchivPicklistenItem.Fetch(adapter, parameters);
        }

        /// <summary>
        /// Queries the database to retrieve the item specified by its primary key.
        /// </summary>
        /// <param name="adapter">The adapter to query the data source.</param>
        /// <param name="parameters">Additional parameters to apply to the SQL query.</param>
        /// <returns>The ArchivPicklistenItem instance corresponding to the query result or <c>null</c> if no item is found.</returns>
        public static ArchivPicklistenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
	    {
	        // Returns null when no row matches.
	        return adapter.Fetch<ArchivPicklistenItem>(parameters);
	    }

	    /// <summary>
	    /// Initiates an item deletion of a specific item.
	    /// </summary>
	    /// <param name="adapter">The adapter to query the data source.</param>
		/// <param name="aenderungsNr">The AenderungsNr field value.</param>
		/// <param name="pickID">The PickID field value.</param>
		/// <param name="mandant">The Mandant field value.</param>
        /// <returns>True if the deletion was successful, otherwise false.</returns>
        public static bool Delete(IEntityAdapter adapter
								, int aenderungsNr
								, int pickID
								, short mandant)
        {
	        // Builds a key-only item for deletion; this call does not remove the related lines.
	        ArchivPicklistenItem item = new ArchivPicklistenItem(aenderungsNr, pickID, mandant);
	        // Reports failure as false instead of throwing.
	        return adapter.TryDelete(item).IsSucceeded;
        }

		/// <summary>
        /// Fetches the related <see cref="ArchivPicklistenPosSet"/> entity set.
        /// </summary>
		/// <returns>The ArchivPicklistenPosSet instance.</returns>
		public ArchivPicklistenPosSet GetRelatedArchivPicklistenPos()
	    {
	        // A new item has no stored lines yet, so no query is made and an empty set is
	        // returned.
	        if (this.State == EntityDataState.New)
	        {
	        	return new ArchivPicklistenPosSet();
	        }
	        else
            {
                // Queries with this item's key fields, so the key must be set before the lines are
                // first read.
                return ArchivPicklistenPosSet.Fetch(this.Adapter, this.AenderungsNr, this.PickID, this.Mandant, false);
            }
        }

        /// <summary>
        /// When overridden in a derived class, notifies the container object (parent) of a related item change.
        /// </summary>
		/// <param name="childEntity">The related child entity.</param>
		protected override void UpdateConstrainedData (IEntityItem childEntity)
		{
			// Copies the header key onto any line so the line stays tied to this pick list when
			// added or changed.
			if (childEntity is ArchivPicklistenPosItem) { 
				((ArchivPicklistenPosItem)childEntity).AenderungsNr = this.AenderungsNr;
				((ArchivPicklistenPosItem)childEntity).PickID = this.PickID;
				((ArchivPicklistenPosItem)childEntity).Mandant = this.Mandant;
			}
		}
	}
}
