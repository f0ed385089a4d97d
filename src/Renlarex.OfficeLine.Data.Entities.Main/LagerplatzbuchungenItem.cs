/*
 * Maps one row of the Lagerplatzbuchungen table to a typed entity whose properties read and write
 * named fields of the EntityItem base through the field-name constants. Nullable properties read
 * through the GetNullable readers, and each has a matching Value property that reads the same
 * field through the non-nullable reader and is kept out of binding and property grids. The static
 * Create, Fetch and Delete methods address a record by the composite key BuchungsID plus Mandant
 * and pass the work to an IEntityAdapter. Two child properties lazily load and cache the related
 * Chargen and SerienNr sets, and UpdateConstrainedData copies this record's key onto child items
 * of those types.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using System.ComponentModel;
    

    
    //<summary>
	//LagerplatzbuchungenItem.
	//<para>
	//Tabelle: Lagerplatzbuchungen
	//</para>
	//</summary>

	[Serializable()]
	public class LagerplatzbuchungenItem : EntityItem
	{
		#region Constants
        /// <summary>
        /// Field names used both as keys for the base indexer and typed getters and as clause names
        /// in Fetch; renaming one changes which stored field every property and query touches.
        /// </summary>
        public const string BuchungsIDFieldID = "BuchungsID";
        public const string MandantFieldID = "Mandant";
        public const string JobFieldID = "Job";
        public const string ArtikelnummerFieldID = "Artikelnummer";
        public const string AuspraegungIDFieldID = "AuspraegungID";
        public const string HerkunftsLPKennungFieldID = "HerkunftsLPKennung";
        public const string ZielLPKennungFieldID = "ZielLPKennung";
        public const string BewegungsartFieldID = "Bewegungsart";
        public const string BestandswirkungFieldID = "Bestandswirkung";
        public const string MengeBasisFieldID = "MengeBasis";
        public const string MengeLagerFieldID = "MengeLager";
        public const string StatusFieldID = "Status";
        public const string MeldungFieldID = "Meldung";
        public const string MEKFieldID = "MEK";
        public const string EinstandspreisFieldID = "Einstandspreis";
        public const string SeriennummernFieldID = "Seriennummern";
        public const string ChargenFieldID = "Chargen";
        public const string ReferenzFieldID = "Referenz";
        public const string BewegungsdatumFieldID = "Bewegungsdatum";
        public const string BestandsIDFieldID = "BestandsID";
        public const string InternFieldID = "Intern";
        public const string MemoFieldID = "Memo";
        public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors
		/// <summary>
		/// Leaves every field unset, including the key fields BuchungsID and Mandant.
		/// </summary>
		public LagerplatzbuchungenItem() : base()
		{
		}

		/// <summary>
		/// Sets only the composite key; Create and Delete both use this constructor, Delete without
		/// attaching an adapter.
		/// </summary>
		public LagerplatzbuchungenItem(int buchungsID, short mandant) : base()
		{
			this.BuchungsID = buchungsID;
			this.Mandant = mandant;		
		}
		/// <summary>
		/// Copies all fields from source, then sets BuchungsID back to 0, so the copy keeps Mandant
		/// and the data fields but not the source's booking number. Example: copying booking 42 of
		/// Mandant 1 gives an item with BuchungsID 0 and Mandant 1.
		/// </summary>
		public LagerplatzbuchungenItem(LagerplatzbuchungenItem source) : base()
		{
			Clone(source);
			BuchungsID = 0;
		}
		#endregion

        #region public properties
		/// <summary>
		/// Type of the entity.
		/// </summary>
		public override  System.Type EntityType
		{
			get
			{
				return typeof(LagerplatzbuchungenItem);
			}
		}
		#endregion

        #region Fields Properties
        /// <summary>
        /// First half of the composite key, read with the non-nullable GetInt32 since the property
        /// is not declared nullable.
        /// </summary>
        public int BuchungsID
        {
            get
            {
            	return GetInt32(BuchungsIDFieldID);
            }
            set
            {
            	this[BuchungsIDFieldID] = value;
            }
        }
        
        public short Mandant
        {
            get
            {
            	return GetInt16(MandantFieldID);
            }
            set
            {
            	this[MandantFieldID] = value;
            }
        }
        
        /// <summary>
        /// The int? property reads through GetNullableInt32, and assigning null passes null to the
        /// indexer, so the field can be cleared; the other nullable properties below follow the
        /// same shape.
        /// </summary>
        public int? Job
        {
            get
            {
            	return GetNullableInt32(JobFieldID);
            }
            set
            {
            	this[JobFieldID] = value;
            }
        }
        
        /// <summary>
        /// Read-only companion that reads the same Job field through GetInt32 instead;
        /// Browsable(false) hides it from property browsers and HiddenForDataBinding marks it for
        /// binding, so each field shows up once. What it yields for an unset field is decided by
        /// GetInt32.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public int JobValue
        {
            get
            {
            	return GetInt32(JobFieldID);
            }
        }
        
        /// <summary>
        /// Strings follow the same split: this property reads with GetNullableString, its Value
        /// companion with GetString.
        /// </summary>
        public String Artikelnummer
        {
            get
            {
            	return GetNullableString(ArtikelnummerFieldID);
            }
            set
            {
            	this[ArtikelnummerFieldID] = value;
            }
        }
        
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public String ArtikelnummerValue
        {
            get
            {
            	return GetString(ArtikelnummerFieldID);
            }
        }
        
        public int? AuspraegungID
        {
            get
            {
            	return GetNullableInt32(AuspraegungIDFieldID);
            }
            set
            {
            	this[AuspraegungIDFieldID] = value;
            }
        }
        
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public int AuspraegungIDValue
        {
            get
            {
            	return GetInt32(AuspraegungIDFieldID);
            }
        }
        
        public int? HerkunftsLPKennung
        {
            get
            {
            	return GetNullableInt32(HerkunftsLPKennungFieldID);
            }
            set
            {
            	this[HerkunftsLPKennungFieldID] = value;
            }
        }
        
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public int HerkunftsLPKennungValue
        {
            get
            {
            	return GetInt32(HerkunftsLPKennungFieldID);
            }
        }
        
        public int? ZielLPKennung
        {
            get
            {
            	return GetNullableInt32(ZielLPKennungFieldID);
            }
            set
            {
            	this[ZielLPKennungFieldID] = value;
            }
        }
        
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public int ZielLPKennungValue
        {
            get
            {
            	return GetInt32(ZielLPKennungFieldID);
            }
        }
        
        public String Bewegungsart
        {
            get
            {
            	return GetNullableString(BewegungsartFieldID);
            }
            set
            {
            	this[BewegungsartFieldID] = value;
            }
        }
        
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public String BewegungsartValue
        {
            get
            {
            	return GetString(BewegungsartFieldID);
            }
        }
        
        public short? Bestandswirkung
        {
            get
            {
            	return GetNullableInt16(BestandswirkungFieldID);
            }
            set
            {
            	this[BestandswirkungFieldID] = value;
            }
        }
        
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public short BestandswirkungValue
        {
            get
            {
            	return GetInt16(BestandswirkungFieldID);
            }
        }
        
        /// <summary>
        /// MengeBasis and MengeLager are two separate decimal fields; nothing in this class
        /// converts one into the other, so each has to be set on its own.
        /// </summary>
        public decimal? MengeBasis
        {
            get
            {
            	return GetNullableDecimal(MengeBasisFieldID);
            }
            set
            {
            	this[MengeBasisFieldID] = value;
            }
        }
        
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public decimal MengeBasisValue
        {
            get
            {
            	return GetDecimal(MengeBasisFieldID);
            }
        }
        
        public decimal? MengeLager
        {
            get
            {
            	return GetNullableDecimal(MengeLagerFieldID);
            }
            set
            {
            	this[MengeLagerFieldID] = value;
            }
        }
        
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public decimal MengeLagerValue
        {
            get
            {
            	return GetDecimal(MengeLagerFieldID);
            }
        }
        
        public short? Status
        {
            get
            {
            	return GetNullableInt16(StatusFieldID);
            }
            set
            {
            	this[StatusFieldID] = value;
            }
        }
        
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public short StatusValue
        {
            get
            {
            	return GetInt16(StatusFieldID);
            }
        }
        
        public String Meldung
        {
            get
            {
            	return GetNullableString(MeldungFieldID);
            }
            set
            {
            	this[MeldungFieldID] = value;
            }
        }
        
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public String MeldungValue
        {
            get
            {
            	return GetString(MeldungFieldID);
            }
        }
        
        /// <summary>
        /// Stored independently of Einstandspreis; no value in this class is derived from another.
        /// </summary>
        public decimal? MEK
        {
            get
            {
            	return GetNullableDecimal(MEKFieldID);
            }
            set
            {
            	this[MEKFieldID] = value;
            }
        }
        
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public decimal MEKValue
        {
            get
            {
            	return GetDecimal(MEKFieldID);
            }
        }
        
        public decimal? Einstandspreis
        {
            get
            {
            	return GetNullableDecimal(EinstandspreisFieldID);
            }
            set
            {
            	this[EinstandspreisFieldID] = value;
            }
        }
        
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public decimal EinstandspreisValue
        {
            get
            {
            	return GetDecimal(EinstandspreisFieldID);
            }
        }
        
        /// <summary>
        /// Stored as a plain short flag with no nullable form: true is written as -1 and false as
        /// 0. The getter uses Convert.ToBoolean, so any non-zero value reads true; a stored 1 also
        /// reads true, and after assigning true the stored value is -1.
        /// </summary>
        public bool Seriennummern
        {
            get
            {
            	return System.Convert.ToBoolean(GetInt16(SeriennummernFieldID));
            }
            set
            {
                if (value) this[SeriennummernFieldID] = (short)-1;
                else this[SeriennummernFieldID] = (short)0;
            }
        }
        
        /// <summary>
        /// Same -1/0 short encoding as Seriennummern.
        /// </summary>
        public bool Chargen
        {
            get
            {
            	return System.Convert.ToBoolean(GetInt16(ChargenFieldID));
            }
            set
            {
                if (value) this[ChargenFieldID] = (short)-1;
                else this[ChargenFieldID] = (short)0;
            }
        }
        
        public String Referenz
        {
            get
            {
            	return GetNullableString(ReferenzFieldID);
            }
            set
            {
            	this[ReferenzFieldID] = value;
            }
        }
        
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public String ReferenzValue
        {
            get
            {
            	return GetString(ReferenzFieldID);
            }
        }
        
        public DateTime? Bewegungsdatum
        {
            get
            {
            	return GetNullableDateTime(BewegungsdatumFieldID);
            }
            set
            {
            	this[BewegungsdatumFieldID] = value;
            }
        }
        
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public DateTime BewegungsdatumValue
        {
            get
            {
            	return GetDateTime(BewegungsdatumFieldID);
            }
        }
        
        public int? BestandsID
        {
            get
            {
            	return GetNullableInt32(BestandsIDFieldID);
            }
            set
            {
            	this[BestandsIDFieldID] = value;
            }
        }
        
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public int BestandsIDValue
        {
            get
            {
            	return GetInt32(BestandsIDFieldID);
            }
        }
        
        public short? Intern
        {
            get
            {
            	return GetNullableInt16(InternFieldID);
            }
            set
            {
            	this[InternFieldID] = value;
            }
        }
        
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public short InternValue
        {
            get
            {
            	return GetInt16(InternFieldID);
            }
        }
        
        public String Memo
        {
            get
            {
            	return GetNullableString(MemoFieldID);
            }
            set
            {
            	this[MemoFieldID] = value;
            }
        }
        
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public String MemoValue
        {
            get
            {
            	return GetString(MemoFieldID);
            }
        }
        
        /// <summary>
        /// Raw bytes read through GetBytes, with no nullable or Value variant; the setter passes
        /// the array to the indexer.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public byte[] Timestamp
        {
            get
            {
            	return GetBytes(TimestampFieldID);
            }
            set
            {
            	this[TimestampFieldID] = value;
            }
        }
        
		#endregion
		#region Child properties
		/// <summary>
		/// Lazily loads and caches the Chargen child set: the first get finds nothing in Container
		/// under this property's name, loads through GetRelatedLagerplatzbuchungenChargen, sets
		/// this item as Parent and stores the set. Later gets return that same instance, so edits
		/// made to it stay visible between accesses. TypeContainedAttribute names the item type the
		/// set holds.
		/// </summary>
		[TypeContainedAttribute(typeof(LagerplatzbuchungenChargenItem))]
		public LagerplatzbuchungenChargenSet RelatedLagerplatzbuchungenChargen
		{
			get
			{
				LagerplatzbuchungenChargenSet childSet = (LagerplatzbuchungenChargenSet) Container.GetChild(nameof(RelatedLagerplatzbuchungenChargen));
				if (childSet == null)
				{
					childSet = GetRelatedLagerplatzbuchungenChargen();
                    // Parent is set before the set is cached, so the cached set always points back
                    // at this booking.
                    childSet.Parent = this;
					Container.AddChild(nameof(RelatedLagerplatzbuchungenChargen), childSet);

				}
				return childSet;
			}
		}
		/// <summary>
		/// Same lazy cache as RelatedLagerplatzbuchungenChargen, keyed by this property's name and
		/// filled from GetRelatedLagerplatzbuchungenSerienNr.
		/// </summary>
		[TypeContainedAttribute(typeof(LagerplatzbuchungenSerienNrItem))]
		public LagerplatzbuchungenSerienNrSet RelatedLagerplatzbuchungenSerienNr
		{
			get
			{
				LagerplatzbuchungenSerienNrSet childSet = (LagerplatzbuchungenSerienNrSet) Container.GetChild(nameof(RelatedLagerplatzbuchungenSerienNr));
				if (childSet == null)
				{
					childSet = GetRelatedLagerplatzbuchungenSerienNr();
                    childSet.Parent = this;
					Container.AddChild(nameof(RelatedLagerplatzbuchungenSerienNr), childSet);

				}
				return childSet;
			}
		}

		#endregion

	
		#region static Methods
        /// <summary>
		/// Created a new instance
		/// </summary>
        /// <param name="adapter">Adapter used to create the dataset</param>
		/// <param name="buchungsID">BuchungsID</param>
		/// <param name="mandant">Mandant</param>
		/// <returns></returns>
        public static LagerplatzbuchungenItem Create(IEntityAdapter adapter, int buchungsID, short mandant)
        {            
            // Builds the item in memory with its key and attaches the adapter; nothing is fetched
            // or inserted here, and every other field starts unset.
            return new LagerplatzbuchungenItem(buchungsID, mandant) { Adapter = adapter };
        }
		/// <summary>
		/// Fetches a new dataset.
		/// </summary>
        /// <param name="adapter">Adapter used to create the dataset</param>
		/// <param name="buchungsID">BuchungsID</param>
		/// <param name="mandant">Mandant</param>
		/// <returns></returns>
        public static LagerplatzbuchungenItem Fetch(IEntityAdapter adapter, int buchungsID, short mandant)
        {
            // Passes false for uncommittedSnapshot, so this overload reads committed data only.
            return Fetch(adapter, buchungsID, mandant, false);
        }
		/// <summary>
		/// Fetches a new dataset.
		/// </summary>
        /// <param name="adapter">Adapter used to create the dataset</param>
		/// <param name="buchungsID">BuchungsID</param>
		/// <param name="mandant">Mandant</param>
		/// <param name="uncommittedSnapshot">Gets a value indicating whether to read or write on uncommitted data</param>
		/// <returns></returns>
        public static LagerplatzbuchungenItem Fetch(IEntityAdapter adapter, int buchungsID, short mandant, bool uncommittedSnapshot)
        {
            // Both key fields go in as clause parameters named by the same constants the
            // properties use, so the query matches BuchungsID and Mandant together.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(BuchungsIDFieldID, buchungsID);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            return Fetch(adapter, parameters);
        }   
        /// <summary>
		/// Fetches a new dataset.
		/// </summary>
        /// <param name="adapter">Adapter used to create the dataset</param>
		/// <param name="parameters">Selection parameters</param>
		/// <returns></returns>
        public static LagerplatzbuchungenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Every Fetch overload ends here; what comes back when no row matches is up to the
            // adapter.
            return adapter.Fetch<LagerplatzbuchungenItem>(parameters);
        }
        /// <summary>
        /// Deletes a number of records.
        /// </summary>
        /// <param name="adapter">Adapter used to delete the records</param>		
		/// <param name="buchungsID">BuchungsID</param>
		/// <param name="mandant">Mandant</param>
		/// <returns>false if no record could be found to delete</returns>
        public static bool Delete(IEntityAdapter adapter, int buchungsID, short mandant)
        {
            // Only the key fields are set on this temporary item and no adapter is attached to it;
            // the outcome of TryDelete is reduced to its IsSucceeded flag.
            var item = new LagerplatzbuchungenItem(buchungsID, mandant);
            return adapter.TryDelete(item).IsSucceeded;
        }
		#endregion

		#region Public Methods
		        
        /// <summary>
        /// Loads the child set anew on each call, bypassing the cache held by
        /// RelatedLagerplatzbuchungenChargen. An item in New state gets an empty set without any
        /// query; otherwise the set is fetched by this item's BuchungsID and Mandant with
        /// uncommittedSnapshot false.
        /// </summary>
        public LagerplatzbuchungenChargenSet GetRelatedLagerplatzbuchungenChargen()
        {
            if (State == EntityDataState.New) return new LagerplatzbuchungenChargenSet();
            return LagerplatzbuchungenChargenSet.Fetch(Adapter, BuchungsID, Mandant, false);
        }
        /// <summary>
        /// Same New-state shortcut and key-based fetch as GetRelatedLagerplatzbuchungenChargen, for
        /// the serial-number rows.
        /// </summary>
        public LagerplatzbuchungenSerienNrSet GetRelatedLagerplatzbuchungenSerienNr()
        {
            if (State == EntityDataState.New) return new LagerplatzbuchungenSerienNrSet();
            return LagerplatzbuchungenSerienNrSet.Fetch(Adapter, BuchungsID, Mandant, false);
        }
        #endregion

        #region Data relation handling
        /// <summary>
        /// Copies this booking's BuchungsID and Mandant onto a child item of either related type,
        /// so the child carries the parent's key; an entity of any other type is left untouched.
        /// Example: for booking 42 of Mandant 1, a Chargen child ends with BuchungsID 42 and
        /// Mandant 1, whatever it held before.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
            if (childEntity is LagerplatzbuchungenChargenItem)
            {
                ((LagerplatzbuchungenChargenItem)childEntity).BuchungsID = BuchungsID;
                ((LagerplatzbuchungenChargenItem)childEntity).Mandant = Mandant;
            }
            else if (childEntity is LagerplatzbuchungenSerienNrItem)
            {
                ((LagerplatzbuchungenSerienNrItem)childEntity).BuchungsID = BuchungsID;
                ((LagerplatzbuchungenSerienNrItem)childEntity).Mandant = Mandant;
            }
        }      
        #endregion
    }    
}
