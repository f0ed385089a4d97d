/*
 * Maps PpsKalkObjektPlatzhalter rows to objects and loads them singly or in sets. The key extends
 * the parent's ObjektId, KalkId, KalkIndex and Mandant with a Platzhalter string, so one parent
 * key can hold several rows. PpsKalkObjektPlatzhalterSet's Fetch overloads and the item's static
 * Fetch methods turn key values into a QueryParameterList for the adapter. The set overload that
 * takes the four parent fields is the one PpsKalkObjektKopfItem uses to load its children.
 * Properties read and write named fields through the FieldID constants, and boolean flags are
 * stored as short -1 or 0.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region Collection Class

	/// <summary>
	/// PpsKalkObjektPlatzhalter is an Entity Collection.
	/// </summary>
	[Serializable]
	public class PpsKalkObjektPlatzhalterSet : EntitySet<PpsKalkObjektPlatzhalterItem>
	{
		public PpsKalkObjektPlatzhalterSet()
		{
		}

		public override Type EntityType
		{ get { return typeof(PpsKalkObjektPlatzhalterItem); } }

		/// <summary>
		/// Shortcut that reads committed data only, by passing false for uncommittedSnapshot.
		/// </summary>
		public static PpsKalkObjektPlatzhalterSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Loads every row of one Mandant, naming the field through MandantFieldID.
		/// </summary>
		public static PpsKalkObjektPlatzhalterSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(PpsKalkObjektPlatzhalterItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Every set overload ends here and hands its clause to the adapter.
		/// </summary>
		public static PpsKalkObjektPlatzhalterSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsKalkObjektPlatzhalterSet>(parameters);
		}

		/// <summary>
		/// Matches all five key fields, including the Platzhalter string, by equality against this
		/// set's items and returns the first hit from base.FindFirst.
		/// </summary>
		public PpsKalkObjektPlatzhalterItem FindItem(int objektId, int kalkId, int kalkIndex, string platzhalter, short mandant)
		{
			PredicatePropertyCollection predicate = new PredicatePropertyCollection();
			predicate.AddEquals(PpsKalkObjektPlatzhalterItem.ObjektIdFieldID, objektId);
			predicate.AddEquals(PpsKalkObjektPlatzhalterItem.KalkIdFieldID, kalkId);
			predicate.AddEquals(PpsKalkObjektPlatzhalterItem.KalkIndexFieldID, kalkIndex);
			predicate.AddEquals(PpsKalkObjektPlatzhalterItem.PlatzhalterFieldID, platzhalter);
			predicate.AddEquals(PpsKalkObjektPlatzhalterItem.MandantFieldID, mandant);
			return base.FindFirst(predicate);
		}

		/// <summary>
		/// Leaves Platzhalter open, so the result holds every row under one parent key.
		/// PpsKalkObjektKopfItem.GetRelatedPpsKalkObjektPlatzhalter calls this with
		/// uncommittedSnapshot false.
		/// </summary>
		public static PpsKalkObjektPlatzhalterSet Fetch(IEntityAdapter adapter, int objektId, int kalkId, int kalkIndex, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(PpsKalkObjektPlatzhalterItem.ObjektIdFieldID, objektId);
			parameters.AddClauseParameter(PpsKalkObjektPlatzhalterItem.KalkIdFieldID, kalkId);
			parameters.AddClauseParameter(PpsKalkObjektPlatzhalterItem.KalkIndexFieldID, kalkIndex);
			parameters.AddClauseParameter(PpsKalkObjektPlatzhalterItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
	}

	#endregion

	#region Item Class

	/// <summary>
	/// PpsKalkObjektPlatzhalterItem is an Entity Item for PpsKalkObjektPlatzhalterSet.
	/// </summary>
	[Serializable]
	public class PpsKalkObjektPlatzhalterItem : EntityItem
	{
		/// <summary>
		/// Field names for the field store and for query clauses. The first five form the key, and
		/// Platzhalter is the one key field beyond the parent's key.
		/// </summary>
		public const string ObjektIdFieldID = "ObjektId";
		public const string KalkIdFieldID = "KalkId";
		public const string KalkIndexFieldID = "KalkIndex";
		public const string PlatzhalterFieldID = "Platzhalter";
		public const string MandantFieldID = "Mandant";
		public const string BezeichnungFieldID = "Bezeichnung";
		public const string WertFieldID = "Wert";
		public const string FixwertFieldID = "Fixwert";
		public const string WertAustauschFieldID = "WertAustausch";
		public const string VorgabewertFieldID = "Vorgabewert";
		public const string TimestampFieldID = "Timestamp";

#region Constructors

		public PpsKalkObjektPlatzhalterItem()
		{
		}

		/// <summary>
		/// Sets only the five key fields. The adapter stays unset unless Create is used.
		/// </summary>
		public PpsKalkObjektPlatzhalterItem(int objektId, int kalkId, int kalkIndex, string platzhalter, short mandant)
		{
			this.ObjektId = objektId;
			this.KalkId = kalkId;
			this.KalkIndex = kalkIndex;
			this.Platzhalter = platzhalter;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Builds this item from source through base.Clone.
		/// </summary>
		public PpsKalkObjektPlatzhalterItem(PpsKalkObjektPlatzhalterItem source)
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

		/// <summary>
		/// Read with GetString, and as a key field it has no nullable variant or separate Value
		/// property.
		/// </summary>
		public string Platzhalter
		{
			get { return this.GetString(PlatzhalterFieldID); }
			set { this[PlatzhalterFieldID] = value; }
		}

		public short Mandant
		{
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Nullable string. BezeichnungValue gives the same field through GetString.
		/// </summary>
		public string Bezeichnung
		{
			get { return this.GetNullableString(BezeichnungFieldID); }
			set { this[BezeichnungFieldID] = value; }
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string BezeichnungValue
		{
			get { return this.GetString(BezeichnungFieldID); }
		}

		/// <summary>
		/// Nullable decimal. WertValue reads the same field through GetDecimal for callers that
		/// want a plain decimal.
		/// </summary>
		public decimal? Wert
		{
			get { return this.GetNullableDecimal(WertFieldID); }
			set { this[WertFieldID] = value; }
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal WertValue
		{
			get { return this.GetDecimal(WertFieldID); }
		}

		/// <summary>
		/// Stored as a short. Any nonzero value reads as true through Convert.ToBoolean; true is
		/// written as -1 and false as 0, so a stored 1 reads as true but is saved back as -1.
		/// </summary>
		public bool Fixwert
		{
			get { return Convert.ToBoolean(this.GetInt16(FixwertFieldID)); }
			set 
			{ 
				if(value == true) 
				{ 
					this[FixwertFieldID] = (short)-1; 
				} 
				else 
				{ 
					this[FixwertFieldID] = (short)0; 
				} 
			}
		}

		/// <summary>
		/// Uses the same -1/0 short encoding as Fixwert.
		/// </summary>
		public bool WertAustausch
		{
			get { return Convert.ToBoolean(this.GetInt16(WertAustauschFieldID)); }
			set 
			{ 
				if(value == true) 
				{ 
					this[WertAustauschFieldID] = (short)-1; 
				} 
				else 
				{ 
					this[WertAustauschFieldID] = (short)0; 
				} 
			}
		}

		/// <summary>
		/// Uses the same short flag encoding as Fixwert.
		/// </summary>
		public bool Vorgabewert
		{
			get { return Convert.ToBoolean(this.GetInt16(VorgabewertFieldID)); }
			set 
			{ 
				if(value == true) 
				{ 
					this[VorgabewertFieldID] = (short)-1; 
				} 
				else 
				{ 
					this[VorgabewertFieldID] = (short)0; 
				} 
			}
		}

		/// <summary>
		/// Raw bytes, hidden from data binding and property browsers. The key constructor and
		/// Delete leave it unset.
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
        public static PpsKalkObjektPlatzhalterItem Create(IEntityAdapter adapter, int objektId, int kalkId, int kalkIndex, string platzhalter, short mandant)
        {
            // Binds the adapter after the key constructor runs, which a plain new item lacks.
            PpsKalkObjektPlatzhalterItem item = new PpsKalkObjektPlatzhalterItem(objektId, kalkId, kalkIndex, platzhalter, mandant);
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
        /// <param name="platzhalter">Platzhalter of item.</param>
        /// <param name="mandant">Mandant of item.</param>
        /// <returns>Populated item.</returns>
        public static PpsKalkObjektPlatzhalterItem Fetch(IEntityAdapter adapter, int objektId, int kalkId, int kalkIndex, string platzhalter, short mandant)
        {
            // Reads committed data only.
            return Fetch(adapter, objektId, kalkId, kalkIndex, platzhalter, mandant, false);
        }

        /// <summary>
        /// Fetch a single item for specific key.
        /// </summary>
        /// <param name="adapter">Adapter used for the database connection.</param>
        /// <param name="objektId">ObjektId of item.</param>
        /// <param name="kalkId">KalkId of item.</param>
        /// <param name="kalkIndex">KalkIndex of item.</param>
        /// <param name="platzhalter">Platzhalter of item.</param>
        /// <param name="mandant">Mandant of item.</param>
        /// <param name="uncommittedSnapshot">True to specify fetch from uncommited data.</param>
        /// <returns>Populated item.</returns>
        public static PpsKalkObjektPlatzhalterItem Fetch(IEntityAdapter adapter, int objektId, int kalkId, int kalkIndex, string platzhalter, short mandant, bool uncommittedSnapshot)
        {
            // Adds all five key fields, including Platzhalter, to the clause and hands it to the
            // QueryParameterList overload.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(ObjektIdFieldID, objektId);
            parameters.AddClauseParameter(KalkIdFieldID, kalkId);
            parameters.AddClauseParameter(KalkIndexFieldID, kalkIndex);
            parameters.AddClauseParameter(PlatzhalterFieldID, platzhalter);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            return PpsKalkObjektPlatzhalterItem.Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetch a single item for specific where clause.
        /// </summary>
        /// <param name="adapter">Adapter used for the database connection.</param>
        /// <param name="parameters">Where clause.</param>
        /// <returns>Populated item, null if nor rows are affected.</returns>
        public static PpsKalkObjektPlatzhalterItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Requests the item type from the adapter, giving one item instead of a
            // PpsKalkObjektPlatzhalterSet.
            return adapter.Fetch<PpsKalkObjektPlatzhalterItem>(parameters);
        }

        /// <summary>
        /// Delete a specific item.
        /// </summary>
        /// <param name="adapter">Adapter used for the database connection.</param>
        /// <param name="objektId">ObjektId of item.</param>
        /// <param name="kalkId">KalkId of item.</param>
        /// <param name="kalkIndex">KalkIndex of item.</param>
        /// <param name="platzhalter">Platzhalter of item.</param>        
        /// <param name="mandant">Mandant of item.</param>
        /// <returns>True if operation succeed.</returns>
        public static bool Delete(IEntityAdapter adapter, int objektId,int kalkId,int kalkIndex,string platzhalter,short mandant)
        {
            // Deletes by key without fetching first. A fresh item holding only the five key fields
            // goes to TryDelete, and its IsSucceeded result is returned, so a failed delete comes
            // back as false.
            PpsKalkObjektPlatzhalterItem item = new PpsKalkObjektPlatzhalterItem(objektId, kalkId, kalkIndex, platzhalter, mandant);
            var result = adapter.TryDelete(item);
            return result.IsSucceeded;
        }

#endregion

		public override Type EntityType
		{ get { return typeof(PpsKalkObjektPlatzhalterItem); } }

		/// <summary>
		/// This item declares no related child sets, so there are no key fields to pass down and
		/// the override changes nothing.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{

			return;
		}
	}

	#endregion
}
