/*
 * Represents one bank record keyed by Hausbank and Mandant and stores every column through the
 * base item's field-ID indexer. It links the record to six child sets (GSKontoauszuege,
 * GSTemplates and the HausbankenA, CH, D and L sets), which hold the same key in their HB and
 * Mandant fields. Each Related property fetches its child set once through the matching GetRelated
 * method and caches it in Container. GetRelated returns an empty set while the item is New.
 * UpdateConstrainedData copies Hausbank and Mandant onto a child item, and static Create, Fetch
 * and Delete wrap an IEntityAdapter.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Marked Serializable. It declares no instance fields, so the state that gets serialized is
    /// whatever EntityItem holds.
    /// </summary>
    [Serializable]
    public class HausbankenItem : EntityItem
    {
    #region Class -  ItemTemplate
        /// <summary>
        /// The field IDs are the keys passed to the base Get methods and to the indexer. Hausbank
        /// and Mandant together form the key used by Fetch, Delete and every child lookup.
        /// </summary>
        public const string HausbankFieldID = "Hausbank";
        public const string MandantFieldID = "Mandant";
        public const string LandFieldID = "Land";
        public const string AttributFieldID = "Attribut";
        public const string BezeichnungFieldID = "Bezeichnung";
        public const string WkzFieldID = "Wkz";
        public const string SaKtoBankFieldID = "SaKtoBank";
        public const string SaKtoTransitFieldID = "SaKtoTransit";
        public const string ScheckkreditorFieldID = "Scheckkreditor";
        public const string KreditlinieFieldID = "Kreditlinie";
        public const string MemoFieldID = "Memo";
        public const string IstZahlungsServiceFieldID = "IstZahlungsService";
        public const string TimestampFieldID = "Timestamp";

        /// <summary>
        /// Leaves every field unset and attaches no Adapter. Use Create when the item must later
        /// fetch its children, because the GetRelated methods read Adapter.
        /// </summary>
        public HausbankenItem()
        {
            //empty
        }

        /// <summary>
        /// Sets only the two key fields. Delete relies on this constructor to build a key-only item
        /// for the adapter.
        /// </summary>
        public HausbankenItem(System.String hausbank, System.Int16 mandant)
        {
            this.Hausbank = hausbank;
            this.Mandant = mandant;
        }

        /// <summary>
        /// Delegates to the base Clone, so what is copied, and how deeply, is decided there.
        /// </summary>
        public HausbankenItem(HausbankenItem source)
        {
            this.Clone(source);
        }

        // ClassItemProperties
        // PropertyItemPK

        public string Hausbank
        {
            get { return GetString(HausbankFieldID); }
            set { this[HausbankFieldID] = value; }
        }

        /// <summary>
        /// Mandant is a non-nullable Int16 key, so it is read with GetInt16 rather than a nullable
        /// getter.
        /// </summary>
        public Int16 Mandant
        {
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        // PropertyItemNormal

        public Int16? Land
        {
            // Nullable columns expose a T? property for binding. The paired Value property reads
            // the same field ID with the non-nullable getter.
            get { return GetNullableInt16(LandFieldID); }
            set { this[LandFieldID] = value; }
        }

        //Not Null properties carry an additional property xxxValue which ist not bound to the datasource

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public Int16 LandValue
        {
            // Has no setter. To change the value, assign the nullable Land property, which writes
            // the same field ID.
            get { return GetInt16(LandFieldID); }
        }
        public Int32? Attribut
        {
            get { return GetNullableInt32(AttributFieldID); }
            set { this[AttributFieldID] = value; }
        }

        //Not Null properties carry an additional property xxxValue which ist not bound to the datasource

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public Int32 AttributValue
        {
            get { return GetInt32(AttributFieldID); }
        }
        public string Bezeichnung
        {
            get { return GetNullableString(BezeichnungFieldID); }
            set { this[BezeichnungFieldID] = value; }
        }

        //Not Null properties carry an additional property xxxValue which ist not bound to the datasource

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string BezeichnungValue
        {
            get { return GetString(BezeichnungFieldID); }
        }
        public string Wkz
        {
            get { return GetNullableString(WkzFieldID); }
            set { this[WkzFieldID] = value; }
        }

        //Not Null properties carry an additional property xxxValue which ist not bound to the datasource

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string WkzValue
        {
            get { return GetString(WkzFieldID); }
        }
        public string SaKtoBank
        {
            get { return GetNullableString(SaKtoBankFieldID); }
            set { this[SaKtoBankFieldID] = value; }
        }

        //Not Null properties carry an additional property xxxValue which ist not bound to the datasource

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string SaKtoBankValue
        {
            get { return GetString(SaKtoBankFieldID); }
        }
        public string SaKtoTransit
        {
            get { return GetNullableString(SaKtoTransitFieldID); }
            set { this[SaKtoTransitFieldID] = value; }
        }

        //Not Null properties carry an additional property xxxValue which ist not bound to the datasource

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string SaKtoTransitValue
        {
            get { return GetString(SaKtoTransitFieldID); }
        }
        public string Scheckkreditor
        {
            get { return GetNullableString(ScheckkreditorFieldID); }
            set { this[ScheckkreditorFieldID] = value; }
        }

        //Not Null properties carry an additional property xxxValue which ist not bound to the datasource

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string ScheckkreditorValue
        {
            get { return GetString(ScheckkreditorFieldID); }
        }
        /// <summary>
        /// Kept as Decimal?; KreditlinieValue reads the same field through GetDecimal for callers
        /// that need a plain decimal.
        /// </summary>
        public Decimal? Kreditlinie
        {
            get { return GetNullableDecimal(KreditlinieFieldID); }
            set { this[KreditlinieFieldID] = value; }
        }

        //Not Null properties carry an additional property xxxValue which ist not bound to the datasource

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public Decimal KreditlinieValue
        {
            get { return GetDecimal(KreditlinieFieldID); }
        }
        public string Memo
        {
            get { return GetNullableString(MemoFieldID); }
            set { this[MemoFieldID] = value; }
        }

        //Not Null properties carry an additional property xxxValue which ist not bound to the datasource

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string MemoValue
        {
            get { return GetString(MemoFieldID); }
        }
        /// <summary>
        /// Stored as Int32? rather than bool, so callers compare numbers.
        /// </summary>
        public Int32? IstZahlungsService
        {
            get { return GetNullableInt32(IstZahlungsServiceFieldID); }
            set { this[IstZahlungsServiceFieldID] = value; }
        }

        //Not Null properties carry an additional property xxxValue which ist not bound to the datasource

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public Int32 IstZahlungsServiceValue
        {
            get { return GetInt32(IstZahlungsServiceFieldID); }
        }

        // PropertyItemCortax

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public byte[] Timestamp
        {
            // Unlike the other columns it has no Value twin, and the attributes keep it out of
            // binding and the property grid. It is read and written as a raw byte array under its
            // field ID.
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }





        #endregion

        /// <summary>
        /// Returns the concrete item type. HausbankenLItem's override likewise returns its own
        /// type.
        /// </summary>
        public override Type EntityType
        {
            get { return typeof(Renlarex.OfficeLine.Data.Entities.Main.HausbankenItem); }
        }


        /// <summary>
        /// TypeContained names the item type the set holds. The getter caches under the key
        /// RelatedGSKontoauszuege, and GetChild and AddChild must use the same string or every read
        /// fetches again.
        /// </summary>
        [TypeContained(typeof(GSKontoauszuegeItem))]
        public GSKontoauszuegeSet RelatedGSKontoauszuege
        {
            get 
			{
	            // A C# cast: whatever Container holds under this key must be a GSKontoauszuegeSet,
	            // or an InvalidCastException is thrown.
	            GSKontoauszuegeSet set = (GSKontoauszuegeSet)Container.GetChild("RelatedGSKontoauszuege");
	            // Null means the set is not loaded yet. Once a set is cached, this getter does not
	            // compare keys or reload, even if the set was created empty while the item was
	            // New.
	            if (set == null) {
                    set = GetRelatedGSKontoauszuege();
	                // Links the set back to this master item before it is stored.
	                set.Parent = this;
                    Container.AddChild("RelatedGSKontoauszuege", set);
                }
                return set;
            }
        }

        /// <summary>
        /// Follows the same lazy-load-and-cache steps as RelatedGSKontoauszuege, under its own key
        /// RelatedGSTemplates.
        /// </summary>
        [TypeContained(typeof(GSTemplatesItem))]
        public GSTemplatesSet RelatedGSTemplates
        {
            get 
			{
	            GSTemplatesSet set = (GSTemplatesSet)Container.GetChild("RelatedGSTemplates");
	            if (set == null) {
                    set = GetRelatedGSTemplates();
	                set.Parent = this;
                    Container.AddChild("RelatedGSTemplates", set);
                }
                return set;
            }
        }

        /// <summary>
        /// Same lazy pattern, cached under RelatedHausbankenA and filled by GetRelatedHausbankenA.
        /// </summary>
        [TypeContained(typeof(HausbankenAItem))]
        public HausbankenASet RelatedHausbankenA
        {
            get 
			{
	            HausbankenASet set = (HausbankenASet)Container.GetChild("RelatedHausbankenA");
	            if (set == null) {
                    set = GetRelatedHausbankenA();
	                set.Parent = this;
                    Container.AddChild("RelatedHausbankenA", set);
                }
                return set;
            }
        }

        /// <summary>
        /// Same lazy pattern, cached under RelatedHausbankenCH.
        /// </summary>
        [TypeContained(typeof(HausbankenCHItem))]
        public HausbankenCHSet RelatedHausbankenCH
        {
            get 
			{
	            HausbankenCHSet set = (HausbankenCHSet)Container.GetChild("RelatedHausbankenCH");
	            if (set == null) {
                    set = GetRelatedHausbankenCH();
	                set.Parent = this;
                    Container.AddChild("RelatedHausbankenCH", set);
                }
                return set;
            }
        }

        /// <summary>
        /// Filled by GetRelatedHausbankenD, which uses the HB plus Mandant Fetch overload of
        /// HausbankenDSet.
        /// </summary>
        [TypeContained(typeof(HausbankenDItem))]
        public HausbankenDSet RelatedHausbankenD
        {
            get 
			{
	            HausbankenDSet set = (HausbankenDSet)Container.GetChild("RelatedHausbankenD");
	            if (set == null) {
                    set = GetRelatedHausbankenD();
	                set.Parent = this;
                    Container.AddChild("RelatedHausbankenD", set);
                }
                return set;
            }
        }

        /// <summary>
        /// Same lazy pattern, cached under RelatedHausbankenL.
        /// </summary>
        [TypeContained(typeof(HausbankenLItem))]
        public HausbankenLSet RelatedHausbankenL
        {
            get 
			{
	            HausbankenLSet set = (HausbankenLSet)Container.GetChild("RelatedHausbankenL");
	            if (set == null) {
                    set = GetRelatedHausbankenL();
	                set.Parent = this;
                    Container.AddChild("RelatedHausbankenL", set);
                }
                return set;
            }
        }

        /// <summary>
        /// Differs from the key constructor only in attaching the adapter, which the GetRelated
        /// methods need in order to fetch children.
        /// </summary>
        public static HausbankenItem Create(IEntityAdapter adapter, System.String hausbank, System.Int16 mandant)
        {
            HausbankenItem item = new HausbankenItem(hausbank, mandant);
            item.Adapter = adapter;
            return item;
        }


                        /// <summary>
                        /// Passes false for uncommittedSnapshot.
                        /// </summary>
                        static public new HausbankenItem Fetch(IEntityAdapter adapter, System.String hausbank, System.Int16 mandant)
        {
            return Fetch(adapter, hausbank, mandant, false);
        }

        /// <summary>
        /// Puts both key clauses into one parameter list, which the adapter receives in a single
        /// Fetch call.
        /// </summary>
        static public new HausbankenItem Fetch(IEntityAdapter adapter, System.String hausbank, System.Int16 mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(HausbankFieldID, hausbank);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Every Fetch overload ends here. Callers with their own clauses can build a
        /// QueryParameterList and call this overload directly. The keyword new hides the base
        /// static Fetch.
        /// </summary>
        static public new HausbankenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<HausbankenItem>(parameters);
        }

        /// <summary>
        /// Deletes by key without loading the row first. A key-only item goes to TryDelete, and
        /// only its IsSucceeded flag is returned, so any failure detail is dropped.
        /// </summary>
        static public new bool Delete(IEntityAdapter adapter, System.String hausbank, System.Int16 mandant)
        {
            HausbankenItem item = new HausbankenItem(hausbank, mandant);
            return adapter.TryDelete(item).IsSucceeded;
        }

        /// <summary>
        /// An item in state New gets an empty set instead of a database query, so an unsaved
        /// master does not load children for an unsaved key.
        /// </summary>
        public GSKontoauszuegeSet GetRelatedGSKontoauszuege()
        {
            if (State == EntityDataState.New)
                return new GSKontoauszuegeSet();
            // Uses the item's Adapter and current key. Every GetRelated method reads with
            // uncommittedSnapshot false.
            return GSKontoauszuegeSet.Fetch(Adapter, Hausbank, Mandant, false);
        }

        /// <summary>
        /// Applies the same New check; otherwise it loads the templates with the current Hausbank
        /// and Mandant.
        /// </summary>
        public GSTemplatesSet GetRelatedGSTemplates()
        {
            if (State == EntityDataState.New)
                return new GSTemplatesSet();
            return GSTemplatesSet.Fetch(Adapter, Hausbank, Mandant, false);
        }

        public HausbankenASet GetRelatedHausbankenA()
        {
            if (State == EntityDataState.New)
                return new HausbankenASet();
            return HausbankenASet.Fetch(Adapter, Hausbank, Mandant, false);
        }

        public HausbankenCHSet GetRelatedHausbankenCH()
        {
            if (State == EntityDataState.New)
                return new HausbankenCHSet();
            return HausbankenCHSet.Fetch(Adapter, Hausbank, Mandant, false);
        }

        public HausbankenDSet GetRelatedHausbankenD()
        {
            if (State == EntityDataState.New)
                return new HausbankenDSet();
            return HausbankenDSet.Fetch(Adapter, Hausbank, Mandant, false);
        }

        public HausbankenLSet GetRelatedHausbankenL()
        {
            if (State == EntityDataState.New)
                return new HausbankenLSet();
            return HausbankenLSet.Fetch(Adapter, Hausbank, Mandant, false);
        }


        /// <summary>
        /// This override copies the master key onto a child. Hausbank goes into the child's HB and
        /// Mandant into its Mandant. Example: a master with Hausbank "B1" and Mandant 2 gives a
        /// HausbankenDItem HB "B1" and Mandant 2.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
            // The type tests run in order and the first match wins. A child of any other type is
            // left unchanged.
            if (childEntity is GSKontoauszuegeItem) {
                ((GSKontoauszuegeItem)childEntity).HB = Hausbank;
                ((GSKontoauszuegeItem)childEntity).Mandant = Mandant;
            } else if (childEntity is GSTemplatesItem) {
                ((GSTemplatesItem)childEntity).HB = Hausbank;
                ((GSTemplatesItem)childEntity).Mandant = Mandant;
            } else if (childEntity is HausbankenAItem) {
                ((HausbankenAItem)childEntity).HB = Hausbank;
                ((HausbankenAItem)childEntity).Mandant = Mandant;
            } else if (childEntity is HausbankenCHItem) {
                ((HausbankenCHItem)childEntity).HB = Hausbank;
                ((HausbankenCHItem)childEntity).Mandant = Mandant;
            } else if (childEntity is HausbankenDItem) {
                ((HausbankenDItem)childEntity).HB = Hausbank;
                ((HausbankenDItem)childEntity).Mandant = Mandant;
            } else if (childEntity is HausbankenLItem) {
                ((HausbankenLItem)childEntity).HB = Hausbank;
                ((HausbankenLItem)childEntity).Mandant = Mandant;
            }
        }
    }
}
