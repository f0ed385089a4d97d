/*
 * Maps PpsKalkObjektKopf rows to objects and loads them singly or in sets, keyed by ObjektId,
 * KalkId, KalkIndex and Mandant. PpsKalkObjektKopfSet and the item's static Fetch methods turn key
 * values into a QueryParameterList and hand it to the adapter. Each property reads or writes a
 * named field in the item's field store through the FieldID constants. Two child collections,
 * PpsKalkObjektPlatzhalter and PpsKalkObjektPos, are fetched on first access by the parent's four
 * key fields and then cached in the item's Container. UpdateConstrainedData copies those same four
 * fields onto child items, so children carry their parent's key.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region Collection Class

	/// <summary>
	/// PpsKalkObjektKopf is an Entity Collection.
	/// </summary>
	[Serializable]
	public class PpsKalkObjektKopfSet : EntitySet<PpsKalkObjektKopfItem>
	{
		public PpsKalkObjektKopfSet()
		{
		}

		public override Type EntityType
		{ get { return typeof(PpsKalkObjektKopfItem); } }

		/// <summary>
		/// Shortcut that reads committed data only, by passing false for uncommittedSnapshot.
		/// </summary>
		public static PpsKalkObjektKopfSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Loads every row of one Mandant. The clause names the field through the item's
		/// MandantFieldID constant, so the query and the property accessors use one name.
		/// </summary>
		public static PpsKalkObjektKopfSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(PpsKalkObjektKopfItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// All the set overloads end here: the adapter runs the query described by parameters and
		/// builds the typed set.
		/// </summary>
		public static PpsKalkObjektKopfSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsKalkObjektKopfSet>(parameters);
		}

		/// <summary>
		/// Searches this set with equality on all four key fields and returns the first match from
		/// base.FindFirst. ObjektId is part of the match, so items that share KalkId and KalkIndex
		/// but differ in ObjektId are told apart.
		/// </summary>
		public PpsKalkObjektKopfItem FindItem(int objektId, int kalkId, int kalkIndex, short mandant)
		{
			PredicatePropertyCollection predicate = new PredicatePropertyCollection();
			predicate.AddEquals(PpsKalkObjektKopfItem.ObjektIdFieldID, objektId);
			predicate.AddEquals(PpsKalkObjektKopfItem.KalkIdFieldID, kalkId);
			predicate.AddEquals(PpsKalkObjektKopfItem.KalkIndexFieldID, kalkIndex);
			predicate.AddEquals(PpsKalkObjektKopfItem.MandantFieldID, mandant);
			return base.FindFirst(predicate);
		}

		/// <summary>
		/// Loads all objects of one calculation, identified by KalkId and KalkIndex within a
		/// Mandant. Unlike FindItem, it leaves ObjektId open, so it can return several rows.
		/// </summary>
		public static PpsKalkObjektKopfSet Fetch(IEntityAdapter adapter, int kalkId, int kalkIndex, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(PpsKalkObjektKopfItem.KalkIdFieldID, kalkId);
			parameters.AddClauseParameter(PpsKalkObjektKopfItem.KalkIndexFieldID, kalkIndex);
			parameters.AddClauseParameter(PpsKalkObjektKopfItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
	}

	#endregion

	#region Item Class

	/// <summary>
	/// PpsKalkObjektKopfItem is an Entity Item for PpsKalkObjektKopfSet.
	/// </summary>
	[Serializable]
	public class PpsKalkObjektKopfItem : EntityItem
	{
		/// <summary>
		/// Field names that serve as keys into the item's field store and as clause and predicate
		/// names in queries. The first four form the key used by the constructors, Fetch, Delete
		/// and the child lookups.
		/// </summary>
		public const string ObjektIdFieldID = "ObjektId";
		public const string KalkIdFieldID = "KalkId";
		public const string KalkIndexFieldID = "KalkIndex";
		public const string MandantFieldID = "Mandant";
		public const string MatchcodeFieldID = "Matchcode";
		public const string AngKalkIdFieldID = "AngKalkId";
		public const string AngKalkPosIdFieldID = "AngKalkPosId";
		public const string ObjektTypFieldID = "ObjektTyp";
		public const string ArtikelnummerFieldID = "Artikelnummer";
		public const string AuspraegungIdFieldID = "AuspraegungId";
		public const string VarianteFieldID = "Variante";
		public const string BelIdRootFieldID = "BelIdRoot";
		public const string PreisbasisFieldID = "Preisbasis";
		public const string MengeFieldID = "Menge";
		public const string GemeinkostenFieldID = "Gemeinkosten";
		public const string BgAufloesenFieldID = "BgAufloesen";
		public const string FfAufloesenFieldID = "FfAufloesen";
		public const string MatPosZuschlagFieldID = "MatPosZuschlag";
		public const string FertigungPosZuschlagFieldID = "FertigungPosZuschlag";
		public const string MatGemeinkostenAufFertArtikelFieldID = "MatGemeinkostenAufFertArtikel";
		public const string MitLosgroesseFieldID = "MitLosgroesse";
		public const string IstGeloeschtFieldID = "IstGeloescht";
		public const string TimestampFieldID = "Timestamp";

#region Constructors

		public PpsKalkObjektKopfItem()
		{
		}

		/// <summary>
		/// Sets only the four key fields, and every other field stays unset until it is assigned.
		/// The adapter is not set here; Create does that.
		/// </summary>
		public PpsKalkObjektKopfItem(int objektId, int kalkId, int kalkIndex, short mandant)
		{
			this.ObjektId = objektId;
			this.KalkId = kalkId;
			this.KalkIndex = kalkIndex;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Builds this item from source through base.Clone instead of assigning each property.
		/// </summary>
		public PpsKalkObjektKopfItem(PpsKalkObjektKopfItem source)
		{
			base.Clone(source);
		}

#endregion

		public int ObjektId
		{
			get { return this.GetInt32(ObjektIdFieldID); }
			set { this[ObjektIdFieldID] = value; }
		}

		public int KalkId
		{
			get { return this.GetInt32(KalkIdFieldID); }
			set { this[KalkIdFieldID] = value; }
		}

		public int KalkIndex
		{
			get { return this.GetInt32(KalkIndexFieldID); }
			set { this[KalkIndexFieldID] = value; }
		}

		public short Mandant
		{
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Nullable string accessor. The paired MatchcodeValue reads the same field through
		/// GetString and is hidden from data binding and property browsers. The same
		/// nullable-plus-Value pairing repeats for the optional fields below.
		/// </summary>
		public string Matchcode
		{
			get { return this.GetNullableString(MatchcodeFieldID); }
			set { this[MatchcodeFieldID] = value; }
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string MatchcodeValue
		{
			get { return this.GetString(MatchcodeFieldID); }
		}

		/// <summary>
		/// Returns null when the field has no value. AngKalkIdValue reads the same field as a plain
		/// int through GetInt32.
		/// </summary>
		public int? AngKalkId
		{
			get { return this.GetNullableInt32(AngKalkIdFieldID); }
			set { this[AngKalkIdFieldID] = value; }
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int AngKalkIdValue
		{
			get { return this.GetInt32(AngKalkIdFieldID); }
		}

		public int? AngKalkPosId
		{
			get { return this.GetNullableInt32(AngKalkPosIdFieldID); }
			set { this[AngKalkPosIdFieldID] = value; }
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int AngKalkPosIdValue
		{
			get { return this.GetInt32(AngKalkPosIdFieldID); }
		}

		public string ObjektTyp
		{
			get { return this.GetNullableString(ObjektTypFieldID); }
			set { this[ObjektTypFieldID] = value; }
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string ObjektTypValue
		{
			get { return this.GetString(ObjektTypFieldID); }
		}

		public string Artikelnummer
		{
			get { return this.GetNullableString(ArtikelnummerFieldID); }
			set { this[ArtikelnummerFieldID] = value; }
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string ArtikelnummerValue
		{
			get { return this.GetString(ArtikelnummerFieldID); }
		}

		public int? AuspraegungId
		{
			get { return this.GetNullableInt32(AuspraegungIdFieldID); }
			set { this[AuspraegungIdFieldID] = value; }
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int AuspraegungIdValue
		{
			get { return this.GetInt32(AuspraegungIdFieldID); }
		}

		/// <summary>
		/// Nullable short. VarianteValue returns the same field as a plain short through GetInt16.
		/// </summary>
		public short? Variante
		{
			get { return this.GetNullableInt16(VarianteFieldID); }
			set { this[VarianteFieldID] = value; }
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short VarianteValue
		{
			get { return this.GetInt16(VarianteFieldID); }
		}

		public int? BelIdRoot
		{
			get { return this.GetNullableInt32(BelIdRootFieldID); }
			set { this[BelIdRootFieldID] = value; }
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int BelIdRootValue
		{
			get { return this.GetInt32(BelIdRootFieldID); }
		}

		public string Preisbasis
		{
			get { return this.GetNullableString(PreisbasisFieldID); }
			set { this[PreisbasisFieldID] = value; }
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string PreisbasisValue
		{
			get { return this.GetString(PreisbasisFieldID); }
		}

		/// <summary>
		/// Held as decimal, so quantities keep their fractional digits without binary rounding.
		/// MengeValue gives the non-nullable form.
		/// </summary>
		public decimal? Menge
		{
			get { return this.GetNullableDecimal(MengeFieldID); }
			set { this[MengeFieldID] = value; }
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal MengeValue
		{
			get { return this.GetDecimal(MengeFieldID); }
		}

		public string Gemeinkosten
		{
			get { return this.GetNullableString(GemeinkostenFieldID); }
			set { this[GemeinkostenFieldID] = value; }
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string GemeinkostenValue
		{
			get { return this.GetString(GemeinkostenFieldID); }
		}

		/// <summary>
		/// The field is stored as a short. Reading uses Convert.ToBoolean, so any nonzero value is
		/// true; writing stores -1 for true and 0 for false. For example, a stored 1 reads as true,
		/// and setting that true value back writes -1.
		/// </summary>
		public bool BgAufloesen
		{
			get { return Convert.ToBoolean(this.GetInt16(BgAufloesenFieldID)); }
			set 
			{ 
				if(value == true) 
				{ 
					this[BgAufloesenFieldID] = (short)-1; 
				} 
				else 
				{ 
					this[BgAufloesenFieldID] = (short)0; 
				} 
			}
		}

		/// <summary>
		/// Uses the same short encoding as BgAufloesen: nonzero reads as true, true is written as
		/// -1 and false as 0.
		/// </summary>
		public bool FfAufloesen
		{
			get { return Convert.ToBoolean(this.GetInt16(FfAufloesenFieldID)); }
			set 
			{ 
				if(value == true) 
				{ 
					this[FfAufloesenFieldID] = (short)-1; 
				} 
				else 
				{ 
					this[FfAufloesenFieldID] = (short)0; 
				} 
			}
		}

		public bool MatPosZuschlag
		{
			get { return Convert.ToBoolean(this.GetInt16(MatPosZuschlagFieldID)); }
			set 
			{ 
				if(value == true) 
				{ 
					this[MatPosZuschlagFieldID] = (short)-1; 
				} 
				else 
				{ 
					this[MatPosZuschlagFieldID] = (short)0; 
				} 
			}
		}

		public bool FertigungPosZuschlag
		{
			get { return Convert.ToBoolean(this.GetInt16(FertigungPosZuschlagFieldID)); }
			set 
			{ 
				if(value == true) 
				{ 
					this[FertigungPosZuschlagFieldID] = (short)-1; 
				} 
				else 
				{ 
					this[FertigungPosZuschlagFieldID] = (short)0; 
				} 
			}
		}

		public bool MatGemeinkostenAufFertArtikel
		{
			get { return Convert.ToBoolean(this.GetInt16(MatGemeinkostenAufFertArtikelFieldID)); }
			set 
			{ 
				if(value == true) 
				{ 
					this[MatGemeinkostenAufFertArtikelFieldID] = (short)-1; 
				} 
				else 
				{ 
					this[MatGemeinkostenAufFertArtikelFieldID] = (short)0; 
				} 
			}
		}

		public bool MitLosgroesse
		{
			get { return Convert.ToBoolean(this.GetInt16(MitLosgroesseFieldID)); }
			set 
			{ 
				if(value == true) 
				{ 
					this[MitLosgroesseFieldID] = (short)-1; 
				} 
				else 
				{ 
					this[MitLosgroesseFieldID] = (short)0; 
				} 
			}
		}

		/// <summary>
		/// The setter only writes -1 or 0 into the field. Removing a row from the table goes
		/// through Delete instead.
		/// </summary>
		public bool IstGeloescht
		{
			get { return Convert.ToBoolean(this.GetInt16(IstGeloeschtFieldID)); }
			set 
			{ 
				if(value == true) 
				{ 
					this[IstGeloeschtFieldID] = (short)-1; 
				} 
				else 
				{ 
					this[IstGeloeschtFieldID] = (short)0; 
				} 
			}
		}

		/// <summary>
		/// Raw bytes, hidden from data binding and property browsers. The key constructor and
		/// Delete never set it.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#region Custom Code

        /// <summary>
        /// Create a new instance bound to the given adapter.
        /// </summary>
        public static PpsKalkObjektKopfItem Create(IEntityAdapter adapter, int objektId, int kalkId, int kalkIndex, short mandant)
        {
            // Same as the key constructor, but it also binds the adapter, which the related-entity
            // getters pass to their Fetch calls as this.Adapter.
            PpsKalkObjektKopfItem item = new PpsKalkObjektKopfItem(objektId, kalkId, kalkIndex, mandant);
            item.Adapter = adapter;
            return item;
        }

        /// <summary>
        /// Fetch a single item for specific key.
        /// </summary>
        /// <param name="adapter">Adapter used for the database connection.</param>
        /// <param name="objektId">ObjektId of item.</param>
        /// <param name="kalkId">KalkId of item.</param>
        /// <param name="kalkIndex">KalkIndex of item.</param>
        /// <param name="mandant">Mandant of item.</param>
        /// <returns>Populated item.</returns>
        public static PpsKalkObjektKopfItem Fetch(IEntityAdapter adapter, int objektId, int kalkId, int kalkIndex, short mandant)
        {
            // Reads committed data only, by passing false for uncommittedSnapshot.
            return Fetch(adapter, objektId, kalkId, kalkIndex, mandant, false);
        }

        /// <summary>
        /// Fetch a single item for specific key.
        /// </summary>
        /// <param name="adapter">Adapter used for the database connection.</param>
        /// <param name="objektId">ObjektId of item.</param>
        /// <param name="kalkId">KalkId of item.</param>
        /// <param name="kalkIndex">KalkIndex of item.</param>
        /// <param name="mandant">Mandant of item.</param>
        /// <param name="uncommittedSnapshot">True to specify fetch from uncommited data.</param>
        /// <returns>Populated item.</returns>
        public static PpsKalkObjektKopfItem Fetch(IEntityAdapter adapter, int objektId, int kalkId, int kalkIndex, short mandant, bool uncommittedSnapshot)
        {
            // Builds a clause from all four key fields, then hands it to the QueryParameterList
            // overload below.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(ObjektIdFieldID, objektId);
            parameters.AddClauseParameter(KalkIdFieldID, kalkId);
            parameters.AddClauseParameter(KalkIndexFieldID, kalkIndex);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            return PpsKalkObjektKopfItem.Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetch a single item for specific where clause.
        /// </summary>
        /// <param name="adapter">Adapter used for the database connection.</param>
        /// <param name="parameters">Where clause.</param>
        /// <returns>Populated item, null if nor rows are affected.</returns>
        public static PpsKalkObjektKopfItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Unlike PpsKalkObjektKopfSet.Fetch, this requests the item type from the adapter,
            // giving one item instead of a set.
            return adapter.Fetch<PpsKalkObjektKopfItem>(parameters);
        }

        /// <summary>
        /// Delete a specific item.
        /// </summary>
        /// <param name="adapter">Adapter used for the database connection.</param>
        /// <param name="objektId">ObjektId of item.</param>
        /// <param name="kalkId">KalkId of item.</param>
        /// <param name="kalkIndex">KalkIndex of item.</param>        
        /// <param name="mandant">Mandant of item.</param>
        /// <returns>True if operation succeed.</returns>
        public static bool Delete(IEntityAdapter adapter, int objektId,int kalkId,int kalkIndex,short mandant)
        {
            // Deletes by key without loading the row first. A fresh item carrying only the four
            // key fields is passed to TryDelete, and the result's IsSucceeded becomes the return
            // value, so a failed delete shows up as false.
            PpsKalkObjektKopfItem item = new PpsKalkObjektKopfItem(objektId, kalkId, kalkIndex, mandant);
            var result = adapter.TryDelete(item);
            return result.IsSucceeded;
        }

#endregion

		public override Type EntityType
		{ get { return typeof(PpsKalkObjektKopfItem); } }

		#region Related Entities

		#region RelatedPpsKalkObjektPlatzhalter

		/// <summary>
		/// Child placeholders of this object, loaded once and then cached. The first read finds no
		/// entry under this name in Container, fetches through GetRelatedPpsKalkObjektPlatzhalter,
		/// makes this item the set's Parent and stores the set. Later reads return that same cached
		/// set without querying again.
		/// </summary>
		[TypeContained(typeof(PpsKalkObjektPlatzhalterItem))]
		public PpsKalkObjektPlatzhalterSet RelatedPpsKalkObjektPlatzhalter
		{
			get
			{
				PpsKalkObjektPlatzhalterSet target = (PpsKalkObjektPlatzhalterSet)this.Container.GetChild("RelatedPpsKalkObjektPlatzhalter");
				if (target == null)
				{
					target = (PpsKalkObjektPlatzhalterSet)this.GetRelatedPpsKalkObjektPlatzhalter();
					target.Parent = this;
					// This string must match the one passed to GetChild above; otherwise every
					// read would fetch and add another set.
					this.Container.AddChild("RelatedPpsKalkObjektPlatzhalter", target);
				}
				return target;
			}
		}

		/// <summary>
		/// An item in New state gets an empty set without any database query. Otherwise the
		/// children are fetched by this item's four key fields, reading committed data only.
		/// </summary>
		public PpsKalkObjektPlatzhalterSet GetRelatedPpsKalkObjektPlatzhalter()
		{
			if (this.State == EntityDataState.New)
				return new PpsKalkObjektPlatzhalterSet();
			return
				PpsKalkObjektPlatzhalterSet.Fetch(
				this.Adapter
				, this.ObjektId
				, this.KalkId
				, this.KalkIndex
				, this.Mandant
				,false);
		}

		#endregion

		#region RelatedPpsKalkObjektPos

		/// <summary>
		/// Follows the same lazy, cached pattern as RelatedPpsKalkObjektPlatzhalter, under its own
		/// container key.
		/// </summary>
		[TypeContained(typeof(PpsKalkObjektPosItem))]
		public PpsKalkObjektPosSet RelatedPpsKalkObjektPos
		{
			get
			{
				PpsKalkObjektPosSet target = (PpsKalkObjektPosSet)this.Container.GetChild("RelatedPpsKalkObjektPos");
				if (target == null)
				{
					target = (PpsKalkObjektPosSet)this.GetRelatedPpsKalkObjektPos();
					target.Parent = this;
					this.Container.AddChild("RelatedPpsKalkObjektPos", target);
				}
				return target;
			}
		}

		/// <summary>
		/// New items again get an empty set. Stored items load their positions by ObjektId, KalkId,
		/// KalkIndex and Mandant, reading committed data only.
		/// </summary>
		public PpsKalkObjektPosSet GetRelatedPpsKalkObjektPos()
		{
			if (this.State == EntityDataState.New)
				return new PpsKalkObjektPosSet();
			return
				PpsKalkObjektPosSet.Fetch(
				this.Adapter
				, this.ObjektId
				, this.KalkId
				, this.KalkIndex
				, this.Mandant
				,false);
		}

		#endregion

		#endregion

		/// <summary>
		/// Writes this item's four key fields into a child of either related type, so a child
		/// placed under this parent carries the parent's key. For example, a parent with ObjektId
		/// 7, KalkId 12, KalkIndex 0 and Mandant 1 sets exactly those values on a
		/// PpsKalkObjektPosItem, overwriting the key it held before. Each branch returns after its
		/// copy, and any other child type is left untouched.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{

			if (childEntity is PpsKalkObjektPlatzhalterItem) 
			{
				((PpsKalkObjektPlatzhalterItem)childEntity).ObjektId = this.ObjektId;
				((PpsKalkObjektPlatzhalterItem)childEntity).KalkId = this.KalkId;
				((PpsKalkObjektPlatzhalterItem)childEntity).KalkIndex = this.KalkIndex;
				((PpsKalkObjektPlatzhalterItem)childEntity).Mandant = this.Mandant;
				return;
			}
			if (childEntity is PpsKalkObjektPosItem) 
			{
				((PpsKalkObjektPosItem)childEntity).ObjektId = this.ObjektId;
				((PpsKalkObjektPosItem)childEntity).KalkId = this.KalkId;
				((PpsKalkObjektPosItem)childEntity).KalkIndex = this.KalkIndex;
				((PpsKalkObjektPosItem)childEntity).Mandant = this.Mandant;
				return;
			}
			return;
		}
	}

	#endregion
}
