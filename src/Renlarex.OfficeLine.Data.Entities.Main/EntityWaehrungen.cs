/*
 * Maps data rows onto WaehrungenItem, keyed by WKz, and onto WaehrungenKurseItem, keyed by WKz,
 * Periode and Mandant, each with a matching set class. Properties read and write named fields
 * through the base class's typed getters and string indexer, and static Fetch overloads build a
 * QueryParameterList for IEntityAdapter.Fetch. A WaehrungenItem reaches its WaehrungenKurseItem
 * rows through RelatedWaehrungenKurse, which loads them by WKz on first access and caches the set
 * in the item's Container. WaehrungenItem.UpdateConstrainedData overwrites the WKz of a
 * WaehrungenKurseItem child with its own, keeping the two linked by that field.
 */
using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main {
    #region WaehrungenItem
    [Serializable]	
    public class WaehrungenItem : EntityItem {
	    #region Field Name constants	
        /// <summary>
        /// WKz is the single key of this item. Under the same string it is also one of the key
        /// fields of WaehrungenKurseItem, which is how the related rows are matched.
        /// </summary>
        public const string WKzFieldID = "WKz";
        public const string KurzbezeichnungFieldID = "Kurzbezeichnung";
        public const string BezeichnungFieldID = "Bezeichnung";
        public const string BezugFieldID = "Bezug";
        public const string BezugEURFieldID = "BezugEUR";
        public const string NksFieldID = "Nks";
        public const string RundungFieldID = "Rundung";
        public const string BeitrittsdatumFieldID = "Beitrittsdatum";
        public const string UmrechnungFieldID = "Umrechnung";
        public const string TimestampFieldID = "Timestamp";
	    #endregion
        
        public WaehrungenItem() {}

        /// <summary>
        /// Sets only the key and leaves Adapter unset, as Delete needs. Create adds the adapter
        /// afterwards.
        /// </summary>
        public WaehrungenItem(string wKz) {
            WKz = wKz;
        }

        public WaehrungenItem(WaehrungenItem source) {
            Clone(source);
        }
	
        /// <summary>
        /// Read with GetString rather than a nullable getter, so unlike the other text properties
        /// it has no separate Value companion.
        /// </summary>
        public string WKz {
            get { return GetString(WKzFieldID); }
            set { this[WKzFieldID] = value; }
        }

        public string Kurzbezeichnung {
            get { return GetNullableString(KurzbezeichnungFieldID); }
            set { this[KurzbezeichnungFieldID] = value; }
        }

		/// <summary>
		/// Returns Kurzbezeichnung when not null; otherwise an empty string.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]		
		public string KurzbezeichnungValue { 
			get { return GetString(KurzbezeichnungFieldID); } 
		}
	
        public string Bezeichnung {
            get { return GetNullableString(BezeichnungFieldID); }
            set { this[BezeichnungFieldID] = value; }
        }

		/// <summary>
		/// Returns Bezeichnung when not null; otherwise an empty string.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]		
		public string BezeichnungValue { 
			get { return GetString(BezeichnungFieldID); } 
		}
	
        public Int16? Bezug {
            get { return GetNullableInt16(BezugFieldID); }
            set { this[BezugFieldID] = value; }
        }

		/// <summary>
		/// Returns Bezug when not null; otherwise the default value.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]		
		public short BezugValue { 
			get { return GetInt16(BezugFieldID); } 
		}
	
        public Int16? BezugEUR {
            get { return GetNullableInt16(BezugEURFieldID); }
            set { this[BezugEURFieldID] = value; }
        }

		/// <summary>
		/// Returns BezugEUR when not null; otherwise the default value.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]		
		public short BezugEURValue { 
			get { return GetInt16(BezugEURFieldID); } 
		}
	
        public Int16? Nks {
            get { return GetNullableInt16(NksFieldID); }
            set { this[NksFieldID] = value; }
        }

		/// <summary>
		/// Returns Nks when not null; otherwise the default value.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]		
		public short NksValue { 
			get { return GetInt16(NksFieldID); } 
		}
	
        public Decimal? Rundung {
            get { return GetNullableDecimal(RundungFieldID); }
            set { this[RundungFieldID] = value; }
        }

		/// <summary>
		/// Returns Rundung when not null; otherwise the default value.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]		
		public decimal RundungValue { 
			get { return GetDecimal(RundungFieldID); } 
		}
	
        public DateTime? Beitrittsdatum {
            get { return GetNullableDateTime(BeitrittsdatumFieldID); }
            set { this[BeitrittsdatumFieldID] = value; }
        }

		/// <summary>
		/// Returns Beitrittsdatum when not null; otherwise the default value.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]		
		public DateTime BeitrittsdatumValue { 
			get { return GetDateTime(BeitrittsdatumFieldID); } 
		}
	
        /// <summary>
        /// Umrechnung, like the three values on WaehrungenKurseItem, is a double, whereas Rundung
        /// is a decimal. Converting between these types in C# needs an explicit cast.
        /// </summary>
        public Double? Umrechnung {
            get { return GetNullableDouble(UmrechnungFieldID); }
            set { this[UmrechnungFieldID] = value; }
        }

		/// <summary>
		/// Returns Umrechnung when not null; otherwise the default value.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]		
		public double UmrechnungValue { 
			get { return GetDouble(UmrechnungFieldID); } 
		}
	
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
        public byte[] Timestamp {
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }

        public override Type EntityType {
            get { return typeof(WaehrungenItem); }
        }
	    #region Relations	
		[TypeContainedAttribute(typeof(Renlarex.OfficeLine.Data.Entities.Main.WaehrungenKurseItem))]
		public WaehrungenKurseSet RelatedWaehrungenKurse {
			// The first read finds nothing under this name in Container. It then loads the set
			// through GetRelatedWaehrungenKurse, makes this item its Parent and registers it.
			// Later reads return that same cached instance, so this property does not pick up rows
			// changed after the first load.
			get {
				var set = Container.GetChild("RelatedWaehrungenKurse") as WaehrungenKurseSet;
				if (set == null) {
					set = GetRelatedWaehrungenKurse();
					set.Parent = this;
					Container.AddChild("RelatedWaehrungenKurse", set);
				}
		        return set;
			}
		}
	    #endregion
	    
		#region Constructors		
		/// <summary>
		/// Same as the key constructor plus the Adapter initializer.
		/// </summary>
		public static WaehrungenItem Create(IEntityAdapter adapter, string wKz) {
			return new WaehrungenItem(wKz) { Adapter = adapter };
		}
		#endregion

	    #region Static selects
		public static WaehrungenItem Fetch(IEntityAdapter adapter, string wKz) {
			return Fetch(adapter, wKz, false);
		}

		/// <summary>
		/// WKz alone identifies the row, so this query addresses a single WaehrungenItem.
		/// </summary>
		public static WaehrungenItem Fetch(IEntityAdapter adapter, string wKz, bool uncommittedSnapshot) { 
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
	
		    parameters.AddClauseParameter(WKzFieldID, wKz);
			return Fetch(adapter, parameters);
		}
		
		public static WaehrungenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			return adapter.Fetch<WaehrungenItem>(parameters);
		}
		
		/// <summary>
		/// Builds a key-only item with no adapter and returns only the IsSucceeded flag of
		/// TryDelete.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, string wKz) {
			var entity = new WaehrungenItem(wKz);
			return adapter.TryDelete(entity).IsSucceeded;
		}

        /// <summary>
        /// For an item in the New state, returns an empty set without calling the adapter.
        /// Otherwise it fetches by WKz only, so the set spans every Mandant and Periode stored for
        /// that WKz. The result is not registered in Container, so a direct call gives a fresh set
        /// separate from RelatedWaehrungenKurse.
        /// </summary>
        public WaehrungenKurseSet GetRelatedWaehrungenKurse() {
            if (State == EntityDataState.New) return new WaehrungenKurseSet();
            return WaehrungenKurseSet.Fetch(Adapter, WKz, false);
        }
        /// <summary>
        /// Copies this item's WKz into a WaehrungenKurseItem child. For example, a child added
        /// under WKz "ABC" ends up with WKz "ABC" whatever it held before. Children of any other
        /// type are left untouched.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity) {
            var child1 = childEntity as WaehrungenKurseItem; if (child1 != null) { child1.WKz = WKz; return; }
        }

		#endregion
    }
    #endregion
    #region WaehrungenSet
    [Serializable]
    public class WaehrungenSet : EntitySet<WaehrungenItem> {

	    public WaehrungenSet() { }

        public override Type EntityType {
            get { return typeof(WaehrungenItem); }
        }

		public static WaehrungenSet Fetch(IEntityAdapter adapter) {
			return Fetch(adapter, false);
		}

		/// <summary>
		/// No clause parameter is added, so the list carries no filter on WaehrungenItem rows.
		/// </summary>
		public static WaehrungenSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot) { 
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
	
			return Fetch(adapter, parameters);
		}
		
		public static WaehrungenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			return adapter.Fetch<WaehrungenSet>(parameters);
		}
		// Find item (custom key)

		public WaehrungenItem FindItem(string wKz) {
			// Searches on the single key field through FindFirst's field-and-value overload, using
			// the item's constant rather than a literal.
			return FindFirst(WaehrungenItem.WKzFieldID, wKz);
		}
	}
	#endregion
    #region WaehrungenKurseItem
    [Serializable]	
    public class WaehrungenKurseItem : EntityItem {
	    #region Field Name constants	
        /// <summary>
        /// WKz, Periode and Mandant together form the key. WKz is the field
        /// WaehrungenItem.UpdateConstrainedData sets from the parent.
        /// </summary>
        public const string WKzFieldID = "WKz";
        public const string PeriodeFieldID = "Periode";
        public const string MandantFieldID = "Mandant";
        public const string KursFieldID = "Kurs";
        public const string MittelkursFieldID = "Mittelkurs";
        public const string BriefkursFieldID = "Briefkurs";
        public const string TimestampFieldID = "Timestamp";
	    #endregion
        
        public WaehrungenKurseItem() {}
        
        /// <summary>
        /// Sets only the three key fields and leaves Adapter unset; Create and Delete build on
        /// this.
        /// </summary>
        public WaehrungenKurseItem(string wKz, int periode, short mandant) {
            WKz = wKz;
            Periode = periode;
            Mandant = mandant;
        }

        public WaehrungenKurseItem(WaehrungenKurseItem source) {
            Clone(source);
        }
	
        public string WKz {
            get { return GetString(WKzFieldID); }
            set { this[WKzFieldID] = value; }
        }
	
        public int Periode {
            get { return GetInt32(PeriodeFieldID); }
            set { this[PeriodeFieldID] = value; }
        }
	
        public short Mandant {
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        public Double? Kurs {
            get { return GetNullableDouble(KursFieldID); }
            set { this[KursFieldID] = value; }
        }

		/// <summary>
		/// Returns Kurs when not null; otherwise the default value.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]		
		public double KursValue { 
			get { return GetDouble(KursFieldID); } 
		}
	
        public Double? Mittelkurs {
            get { return GetNullableDouble(MittelkursFieldID); }
            set { this[MittelkursFieldID] = value; }
        }

		/// <summary>
		/// Returns Mittelkurs when not null; otherwise the default value.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]		
		public double MittelkursValue { 
			get { return GetDouble(MittelkursFieldID); } 
		}
	
        public Double? Briefkurs {
            get { return GetNullableDouble(BriefkursFieldID); }
            set { this[BriefkursFieldID] = value; }
        }

		/// <summary>
		/// Returns Briefkurs when not null; otherwise the default value.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]		
		public double BriefkursValue { 
			get { return GetDouble(BriefkursFieldID); } 
		}
	
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
        public byte[] Timestamp {
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }

        public override Type EntityType {
            get { return typeof(WaehrungenKurseItem); }
        }
	    
		#region Constructors		
		public static WaehrungenKurseItem Create(IEntityAdapter adapter, string wKz, int periode, short mandant) {
			return new WaehrungenKurseItem(wKz, periode, mandant) { Adapter = adapter };
		}
		#endregion

	    #region Static selects
		public static WaehrungenKurseItem Fetch(IEntityAdapter adapter, string wKz, int periode, short mandant) {
			return Fetch(adapter, wKz, periode, mandant, false);
		}

		public static WaehrungenKurseItem Fetch(IEntityAdapter adapter, string wKz, int periode, short mandant, bool uncommittedSnapshot) { 
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
	
		    parameters.AddClauseParameter(WKzFieldID, wKz);
		    parameters.AddClauseParameter(PeriodeFieldID, periode);
		    parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
		
		public static WaehrungenKurseItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			return adapter.Fetch<WaehrungenKurseItem>(parameters);
		}
		
		public static bool Delete(IEntityAdapter adapter, string wKz, int periode, short mandant) {
			var entity = new WaehrungenKurseItem(wKz, periode, mandant);
			return adapter.TryDelete(entity).IsSucceeded;
		}

        /// <summary>
        /// This item declares no child sets, so there is nothing to propagate and the override is
        /// empty.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity) {
        }

		#endregion
    }
    #endregion
    #region WaehrungenKurseSet
    /// <summary>
    /// Holds WaehrungenKurseItem rows. Its Fetch overloads filter by Mandant, by WKz, or by a
    /// supplied parameter list.
    /// </summary>
    [Serializable]
    public class WaehrungenKurseSet : EntitySet<WaehrungenKurseItem> {
	
	    public WaehrungenKurseSet() { }

		public override Type EntityType {
			get { return typeof(WaehrungenKurseItem); }
		}

		public static WaehrungenKurseSet Fetch(IEntityAdapter adapter, short mandant) {
			return Fetch(adapter, mandant, false);
		}

		public static WaehrungenKurseSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot) { 
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
	
			// This literal has the same text as WaehrungenKurseItem.MandantFieldID but is not
			// bound to that constant.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}
		
		public static WaehrungenKurseSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			return adapter.Fetch<WaehrungenKurseSet>(parameters);
		}
		// Find item (custom key)

		public WaehrungenKurseItem FindItem(string wKz, int periode, short mandant) {
			// Combines equality tests on all three key fields. For WKz "ABC", Periode 3 and
			// Mandant 1 it returns FindFirst's result for a row carrying exactly those values. The
			// names are literals that must match the item's field IDs.
			var parameters = new PredicatePropertyCollection();
			parameters.AddEquals("WKz", wKz);
			parameters.AddEquals("Periode", periode);
			parameters.AddEquals("Mandant", mandant);
			return FindFirst(parameters);
		}
		
		/// <summary>
		/// Filters on WKz alone, so the set holds rows for every Periode and Mandant of that WKz.
		/// GetRelatedWaehrungenKurse runs this query with uncommittedSnapshot false.
		/// </summary>
		public static WaehrungenKurseSet Fetch(IEntityAdapter adapter, string wKz, bool uncommittedSnapshot) { 
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
	
		    parameters.AddClauseParameter("WKz", wKz);
			return Fetch(adapter, parameters);
		}
	}
	#endregion
}
#pragma warning restore 1591
