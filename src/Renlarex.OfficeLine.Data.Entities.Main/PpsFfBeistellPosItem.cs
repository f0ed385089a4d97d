/*
 * Maps one record keyed by BelId, BelPosId and Mandant onto the string-keyed value store of
 * EntityItem. Each typed property reads through a base getter chosen by type and writes through
 * the base indexer under the matching field ID. The static Create, Fetch and Delete methods hand
 * work to an IEntityAdapter, and Fetch builds its query clauses from the same field IDs. The
 * related set of PpsFfBeistellPosLagerItem children is loaded on first access and cached in
 * Container. UpdateConstrainedData copies this item's three key values onto such children.
 */
using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// PpsFfBeistellPosItem
	/// </summary>
	[Serializable]
	public class PpsFfBeistellPosItem : EntityItem
	{
        #region Field ID's
        //*****Field ID's*****/
        public const string BelIdFieldID = "BelId";
        /// <summary>
        /// These strings are the keys for every base getter, for the base indexer and for the Fetch
        /// clause names, so changing one changes which stored value a property reads or which
        /// column a query filters on.
        /// </summary>
        public const string BelPosIdFieldID = "BelPosId";
        public const string MandantFieldID = "Mandant";
        public const string PositionFieldID = "Position";
        public const string BeistellIdFieldID = "BeistellId";
        public const string BestellnummerFieldID = "Bestellnummer";
        public const string PosTypeFieldID = "PosType";
        public const string DimensionstextFieldID = "Dimensionstext";
        public const string BelIdFaFieldID = "BelIdFa";
        public const string BelPosIdFaFieldID = "BelPosIdFa";
        public const string SollstartterminFieldID = "Sollstarttermin";
        public const string MatchcodeFieldID = "Matchcode";
        public const string Bezeichnung1FieldID = "Bezeichnung1";
        public const string Bezeichnung2FieldID = "Bezeichnung2";
        public const string ArtikelnummerFieldID = "Artikelnummer";
        public const string AuspraegungIdFieldID = "AuspraegungId";
        public const string LagermengeneinheitFieldID = "Lagermengeneinheit";
        public const string NksFieldID = "Nks";
        public const string ProjektFieldID = "Projekt";
        public const string LagerJobIdFieldID = "LagerJobId";
        public const string MengeFieldID = "Menge";
        public const string NachweispflichtFieldID = "Nachweispflicht";
        public const string ChargenpflichtFieldID = "Chargenpflicht";
        /// <summary>
        /// Timestamp is read and written only as a byte array, and it has no nullable and Value
        /// pair like the other fields.
        /// </summary>
        public const string TimestampFieldID = "Timestamp";
        #endregion		
#region Constructors		
        /// <summary>
        /// Initializes a new instance of the <see cref="PpsFfBeistellPosItem"></see> class.
        /// </summary>
        public PpsFfBeistellPosItem()
        {
        }

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsFfBeistellPosItem"/> class.
		/// </summary>
		/// <param name="belId">Primary key property</param>
		/// <param name="belPosId">Primary key property</param>
		/// <param name="mandant">Primary key property</param>
		public PpsFfBeistellPosItem(int belId, int belPosId, short mandant)
		{			
			// Each key is assigned through its property setter, so it lands in the base store
			// under its field ID. The parameterless constructor leaves all three unset.
			this.BelId = belId;			
			this.BelPosId = belPosId;			
			this.Mandant = mandant;			
		}
        #endregion

        #region Clone
		/// <summary>
		/// Initializes a new instance of the <see cref="PpsFfBeistellPosItem"/> class by cloning an existing instance.
		/// </summary>
		/// <param name="source">An instance of <see cref="PpsFfBeistellPosItem" /> to clone</param>
		public PpsFfBeistellPosItem(PpsFfBeistellPosItem source)
		{

			// base.Clone copies the source's values first, so the reset on the next line overrides
			// the copied BelPosId rather than being overwritten by it.
			base.Clone(source);
			// Only the position key is cleared; BelId and Mandant stay as copied. For example,
			// cloning an item with key (100, 5, 1) yields (100, 0, 1).
			this.BelPosId = 0;

		}
		#endregion
		
		#region Public properties



        /// <summary>
        /// Primary key property
        /// 
        /// </summary>
		public int BelId 
		{
			// Key properties use the non-nullable getters, since every key part is set by the
			// keyed constructor and by Create.
			get	{ return base.GetInt32(BelIdFieldID);}
			set	{ base[BelIdFieldID] = value;}
		}

        /// <summary>
        /// Primary key property
        /// 
        /// </summary>
		public int BelPosId 
		{
			get	{ return base.GetInt32(BelPosIdFieldID);}
			set	{ base[BelPosIdFieldID] = value;}
		}

        /// <summary>
        /// Primary key property
        /// 
        /// </summary>
		public short Mandant 
		{
			// Mandant is stored as a short, matching the short parameter in every constructor,
			// Fetch and Delete overload here.
			get	{ return base.GetInt16(MandantFieldID);}
			set	{ base[MandantFieldID] = value;}
		}

		/// <summary>
		/// Nullable fields come in pairs: this property reads through GetNullableInt32 and accepts
		/// null, while PositionValue reads the same stored field through GetInt32.
		/// </summary>
		public Nullable<int> Position 
		{
			get	{ return base.GetNullableInt32(PositionFieldID);}
			set	{ base[PositionFieldID] = value;}
		}

        /// <summary>
        /// PositionValue
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public int PositionValue
		{
			// Reads the same field as Position, but through the non-nullable getter. It has no
			// setter, so writes go through Position. The attributes hide it from data binding and
			// from property browsing.
			get	{ return base.GetInt32(PositionFieldID ); }
		}

		public Nullable<int> BeistellId 
		{
			get	{ return base.GetNullableInt32(BeistellIdFieldID);}
			set	{ base[BeistellIdFieldID] = value;}
		}

        /// <summary>
        /// BeistellIdValue
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public int BeistellIdValue
		{
			get	{ return base.GetInt32(BeistellIdFieldID ); }
		}

		/// <summary>
		/// String fields follow the same pairing: GetNullableString here, GetString in the Value
		/// variant, both on the one stored field.
		/// </summary>
		public string Bestellnummer 
		{
			get	{ return base.GetNullableString(BestellnummerFieldID);}
			set	{ base[BestellnummerFieldID] = value;}
		}

        /// <summary>
        /// BestellnummerValue
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string BestellnummerValue
		{
			get	{ return base.GetString(BestellnummerFieldID ); }
		}
		
		/// <summary>
		/// PosType, Nks, Nachweispflicht and Chargenpflicht are shorts, read through
		/// GetNullableInt16 and, in their Value variants, through GetInt16.
		/// </summary>
		public Nullable<short> PosType 
		{
			get	{ return base.GetNullableInt16(PosTypeFieldID);}
			set	{ base[PosTypeFieldID] = value;}
		}

        /// <summary>
        /// PosTypeValue
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public short PosTypeValue
		{
			get	{ return base.GetInt16(PosTypeFieldID ); }
		}

		public string Dimensionstext 
		{
			get	{ return base.GetNullableString(DimensionstextFieldID);}
			set	{ base[DimensionstextFieldID] = value;}
		}

        /// <summary>
        /// DimensionstextValue
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string DimensionstextValue
		{
			get	{ return base.GetString(DimensionstextFieldID ); }
		}

		/// <summary>
		/// BelIdFa and BelPosIdFa are stored and read independently of the BelId and BelPosId key
		/// fields. No method in this class sets them from the key.
		/// </summary>
		public Nullable<int> BelIdFa 
		{
			get	{ return base.GetNullableInt32(BelIdFaFieldID);}
			set	{ base[BelIdFaFieldID] = value;}
		}

        /// <summary>
        /// BelIdFaValue
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public int BelIdFaValue
		{
			get	{ return base.GetInt32(BelIdFaFieldID ); }
		}

		public Nullable<int> BelPosIdFa 
		{
			get	{ return base.GetNullableInt32(BelPosIdFaFieldID);}
			set	{ base[BelPosIdFaFieldID] = value;}
		}

        /// <summary>
        /// BelPosIdFaValue
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public int BelPosIdFaValue
		{
			get	{ return base.GetInt32(BelPosIdFaFieldID ); }
		}

		/// <summary>
		/// The date field follows the same pattern: GetNullableDateTime here and GetDateTime in
		/// SollstartterminValue.
		/// </summary>
		public Nullable<DateTime> Sollstarttermin 
		{
			get	{ return base.GetNullableDateTime(SollstartterminFieldID);}
			set	{ base[SollstartterminFieldID] = value;}
		}

        /// <summary>
        /// SollstartterminValue
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public DateTime SollstartterminValue
		{
			get	{ return base.GetDateTime(SollstartterminFieldID ); }
		}

		public string Matchcode 
		{
			get	{ return base.GetNullableString(MatchcodeFieldID);}
			set	{ base[MatchcodeFieldID] = value;}
		}

        /// <summary>
        /// MatchcodeValue
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string MatchcodeValue
		{
			get	{ return base.GetString(MatchcodeFieldID ); }
		}

		public string Bezeichnung1 
		{
			get	{ return base.GetNullableString(Bezeichnung1FieldID);}
			set	{ base[Bezeichnung1FieldID] = value;}
		}

        /// <summary>
        /// Bezeichnung1Value
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string Bezeichnung1Value
		{
			get	{ return base.GetString(Bezeichnung1FieldID ); }
		}

		public string Bezeichnung2 
		{
			get	{ return base.GetNullableString(Bezeichnung2FieldID);}
			set	{ base[Bezeichnung2FieldID] = value;}
		}

        /// <summary>
        /// Bezeichnung2Value
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string Bezeichnung2Value
		{
			get	{ return base.GetString(Bezeichnung2FieldID ); }
		}

		public string Artikelnummer 
		{
			get	{ return base.GetNullableString(ArtikelnummerFieldID);}
			set	{ base[ArtikelnummerFieldID] = value;}
		}

        /// <summary>
        /// ArtikelnummerValue
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string ArtikelnummerValue
		{
			get	{ return base.GetString(ArtikelnummerFieldID ); }
		}

		public Nullable<int> AuspraegungId 
		{
			get	{ return base.GetNullableInt32(AuspraegungIdFieldID);}
			set	{ base[AuspraegungIdFieldID] = value;}
		}

        /// <summary>
        /// AuspraegungIdValue
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public int AuspraegungIdValue
		{
			get	{ return base.GetInt32(AuspraegungIdFieldID ); }
		}

		public string Lagermengeneinheit 
		{
			get	{ return base.GetNullableString(LagermengeneinheitFieldID);}
			set	{ base[LagermengeneinheitFieldID] = value;}
		}

        /// <summary>
        /// LagermengeneinheitValue
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string LagermengeneinheitValue
		{
			get	{ return base.GetString(LagermengeneinheitFieldID ); }
		}

		public Nullable<short> Nks 
		{
			get	{ return base.GetNullableInt16(NksFieldID);}
			set	{ base[NksFieldID] = value;}
		}

        /// <summary>
        /// NksValue
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public short NksValue
		{
			get	{ return base.GetInt16(NksFieldID ); }
		}

		public string Projekt 
		{
			get	{ return base.GetNullableString(ProjektFieldID);}
			set	{ base[ProjektFieldID] = value;}
		}

        /// <summary>
        /// ProjektValue
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string ProjektValue
		{
			get	{ return base.GetString(ProjektFieldID ); }
		}

		public Nullable<int> LagerJobId 
		{
			get	{ return base.GetNullableInt32(LagerJobIdFieldID);}
			set	{ base[LagerJobIdFieldID] = value;}
		}

        /// <summary>
        /// LagerJobIdValue
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public int LagerJobIdValue
		{
			get	{ return base.GetInt32(LagerJobIdFieldID ); }
		}

		/// <summary>
		/// Menge uses the decimal getters, GetNullableDecimal here and GetDecimal in MengeValue.
		/// </summary>
		public Nullable<decimal> Menge 
		{
			get	{ return base.GetNullableDecimal(MengeFieldID);}
			set	{ base[MengeFieldID] = value;}
		}

        /// <summary>
        /// MengeValue
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public decimal MengeValue
		{
			get	{ return base.GetDecimal(MengeFieldID ); }
		}

		public Nullable<short> Nachweispflicht 
		{
			get	{ return base.GetNullableInt16(NachweispflichtFieldID);}
			set	{ base[NachweispflichtFieldID] = value;}
		}

        /// <summary>
        /// NachweispflichtValue
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public short NachweispflichtValue
		{
			get	{ return base.GetInt16(NachweispflichtFieldID ); }
		}

		public Nullable<short> Chargenpflicht 
		{
			get	{ return base.GetNullableInt16(ChargenpflichtFieldID);}
			set	{ base[ChargenpflichtFieldID] = value;}
		}

        /// <summary>
        /// ChargenpflichtValue
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public short ChargenpflichtValue
		{
			get	{ return base.GetInt16(ChargenpflichtFieldID ); }
		}

        /// <summary>
        /// Hidden from data binding and property browsing like the Value variants, but unlike them
        /// it has a setter.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public Byte[] Timestamp 
		{
			get	{ return base.GetBytes(TimestampFieldID);}
			set	{ base[TimestampFieldID] = value;}
		}
		#endregion

#region Overrides
		/// <summary>
		/// Returns the concrete class rather than a value taken from the base class.
		/// </summary>
		public override Type EntityType
		{
			get {return typeof(PpsFfBeistellPosItem);}
		}
#endregion

#region Related properties

        /// <summary>
        /// The attribute names the item type that the returned set contains.
        /// </summary>
        [TypeContained(typeof(PpsFfBeistellPosLagerItem))]
        public PpsFfBeistellPosLagerSet RelatedPpsFfBeistellPosLager
        {
            get
            {
			    // Checks Container for a set already cached under this key string. GetChild and
			    // AddChild must use the same string, or every access would fetch and add again.
			    PpsFfBeistellPosLagerSet collection = (PpsFfBeistellPosLagerSet)Container.GetChild("RelatedPpsFfBeistellPosLager");
			    if (collection == null) 
			    {				
				    // First access only: loads the children, which for an unsaved item gives an
				    // empty set with no query.
				    collection = GetRelatedPpsFfBeistellPosLager();
				    // Parent is set before the set is cached, so any later read of the cached set
				    // sees this item as its owner.
				    collection.Parent = this;
                    Container.AddChild("RelatedPpsFfBeistellPosLager", collection);
			    }
			    // Later accesses return the cached instance, so rows saved by other code after the
			    // first load are not re-read here.
			    return collection;
            }

        }

#endregion

#region Static

        #region Create
		/// <summary>
		/// Create a new item with the specified fields initialized.
		/// </summary>
		/// <param name="belId">Primary key property</param>
		/// <param name="belPosId">Primary key property</param>
		/// <param name="mandant">Primary key property</param>
		public static PpsFfBeistellPosItem Create(IEntityAdapter adapter, int belId, int belPosId, short mandant)
		{
		    // Builds a key-only item and attaches the adapter through an object initializer.
		    // Nothing is read from or written to the store.
		    return new PpsFfBeistellPosItem(belId, belPosId, mandant) {Adapter = adapter};
		}
		#endregion		

		#region Fetch	
		/// <summary>
		/// Retrieves an instance of the <see cref="PpsFfBeistellPosItem"/> type.
		/// </summary>
		/// <param name="belId">Primary key property</param>
		/// <param name="belPosId">Primary key property</param>
		/// <param name="mandant">Primary key property</param>
		/// <returns>An instance of <see cref="PpsFfBeistellPosItem"/> that match with supplied parameters or <b>null</b> (<b>Nothing</b> in Visual Basic) if there is no match.</returns>
		public static PpsFfBeistellPosItem Fetch(IEntityAdapter adapter, int belId, int belPosId, short mandant)
		{
			// Delegates with uncommittedSnapshot set to false, so this overload never requests
			// uncommitted data.
			return Fetch(adapter, belId, belPosId, mandant, false);
		}					


		/// <summary>
		///	Retrieves an instance of the <see cref="PpsFfBeistellPosItem"/> type based on the specified criteria.
		/// </summary>
		/// <param name="belId">Primary key property</param>
		/// <param name="belPosId">Primary key property</param>
		/// <param name="mandant">Primary key property</param>
		/// <param name="uncommittedSnapshot">True to read uncommited Data</param>
		public static PpsFfBeistellPosItem Fetch(IEntityAdapter adapter, int belId, int belPosId, short mandant, bool uncommittedSnapshot)
		{
            // The snapshot flag goes on the parameter list, and each key part becomes one clause
            // named by its field ID, so all three must match for a result.
            QueryParameterList parameters = new QueryParameterList { UncommittedSnapshot = uncommittedSnapshot };
            parameters.AddClauseParameter(BelIdFieldID, belId );
            parameters.AddClauseParameter(BelPosIdFieldID, belPosId );
            parameters.AddClauseParameter(MandantFieldID, mandant );
			
			// Both keyed overloads end in the QueryParameterList overload, which callers can also
			// use directly with their own clauses.
			return Fetch(adapter, parameters);
		}	


		/// <summary>
		/// Retrieves an instance of the <see cref="PpsFfBeistellPosItem"/> type based on the specified criteria.
		/// </summary>
		public static PpsFfBeistellPosItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
            // Per the returns note above, the result is null when no row matches, so callers must
            // check before use.
            return adapter.Fetch<PpsFfBeistellPosItem>(parameters);
		}
		#endregion
	
		#region Delete
		/// <summary>
		/// Deletes the item.
		/// </summary>
		/// <param name="belId">Primary key property</param>
		/// <param name="belPosId">Primary key property</param>
		/// <param name="mandant">Primary key property</param>
		public static bool Delete(IEntityAdapter adapter, int belId, int belPosId, short mandant)
		{
            // Builds an item carrying only the three key values, without fetching it first, and
            // passes it to the adapter.
            PpsFfBeistellPosItem item = new PpsFfBeistellPosItem(belId, belPosId, mandant);
            // Reports the outcome as the IsSucceeded flag of the TryDelete result rather than
            // returning the result object.
            return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion				

#endregion

		#region Related entities Load Methods
		public PpsFfBeistellPosLagerSet GetRelatedPpsFfBeistellPosLager()
		{
			// An item in the New state returns an empty set without querying, since no children
			// can be stored under it yet.
			if (State == EntityDataState.New) return new PpsFfBeistellPosLagerSet();
			// Fetches children by this item's three key values with uncommittedSnapshot false,
			// using the three-key set overload.
			return PpsFfBeistellPosLagerSet.Fetch(Adapter, this.BelId, this.BelPosId, this.Mandant, false);
		}
		#endregion



        /// <summary>
        /// Copies BelId, BelPosId and Mandant onto a child PpsFfBeistellPosLagerItem so its key
        /// points at this item. The child's fourth key part, PlatzId, is left as it was.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
            // Only PpsFfBeistellPosLagerItem children are updated; any other entity type passes
            // through unchanged.
            if (childEntity is PpsFfBeistellPosLagerItem)
            {
                ((PpsFfBeistellPosLagerItem)childEntity).BelId = this.BelId;
                ((PpsFfBeistellPosLagerItem)childEntity).BelPosId = this.BelPosId;
                ((PpsFfBeistellPosLagerItem)childEntity).Mandant = this.Mandant;
            }


        }
	}
}
