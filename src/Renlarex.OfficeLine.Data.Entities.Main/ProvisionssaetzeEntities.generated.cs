using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    #region ProvisionssaetzeItem
    
    /// <summary>
    /// Represents a ProvisionssaetzeItem business object that can be directly bound to a 
    /// UI control.
    /// </summary>
    [Serializable]
    public class ProvisionssaetzeItem : EntityItem
    {
        #region FieldID constants

        /// <summary>
        /// FieldID for the 'Mandant' field
        /// </summary>
        public const string MandantFieldID = "Mandant";

        /// <summary>
        /// FieldID for the 'Provisionsgruppe' field
        /// </summary>
        public const string ProvisionsgruppeFieldID = "Provisionsgruppe";

        /// <summary>
        /// FieldID for the 'Artikelgruppe' field
        /// </summary>
        public const string ArtikelgruppeFieldID = "Artikelgruppe";

        /// <summary>
        /// FieldID for the 'Kundengruppe' field
        /// </summary>
        public const string KundengruppeFieldID = "Kundengruppe";

        /// <summary>
        /// FieldID for the 'Provisionssatz' field
        /// </summary>
        public const string ProvisionssatzFieldID = "Provisionssatz";

        /// <summary>
        /// FieldID for the 'ID' field
        /// </summary>
        public const string IDFieldID = "ID";

        /// <summary>
        /// FieldID for the 'Hauptartikelgruppe' field
        /// </summary>
        public const string HauptartikelgruppeFieldID = "Hauptartikelgruppe";

        /// <summary>
        /// FieldID for the 'Vaterartikelgruppe' field
        /// </summary>
        public const string VaterartikelgruppeFieldID = "Vaterartikelgruppe";

        /// <summary>
        /// FieldID for the 'Timestamp' field
        /// </summary>
        public const string TimestampFieldID = "Timestamp";

        #endregion

        #region Constructors

        /// <summary>
        /// Default constructor
        /// </summary>
        public ProvisionssaetzeItem()
        {
        }

        /// <summary>
        /// Creates a new instance of the ProvisionssaetzeItem class.
        /// </summary>
        public ProvisionssaetzeItem(System.Int16 mandant)
        {
            // Only Mandant is set; the ID half of the key (Mandant, ID) is left unset and has to
            // be assigned separately, as Delete does.
            this.Mandant = mandant;
        }

        /// <summary>
        /// Creates a new instance of the ProvisionssaetzeItem class by cloning the given source.
        /// </summary>
        /// <param name="source">An ProvisionssaetzeItem object.</param>
        public ProvisionssaetzeItem(ProvisionssaetzeItem source)
        {
            // The clone keeps ID and Mandant, so the copy has the same key as the source.
            this.Clone(source);
        }
        #endregion

        #region Public properties
        /// <summary>
        /// Gets/sets the value of the 'Mandant' field.
        /// </summary>
        public System.Int16 Mandant
        {
            get { return this.GetInt16(MandantFieldID) ; }
            set { this[MandantFieldID] = value ; }
        }

        /// <summary>
        /// Gets/sets the value of the 'Provisionsgruppe' field.
        /// </summary>
        public System.String Provisionsgruppe
        {
            // Provisionsgruppe is the link to the parent group and is nullable here, so a rate can
            // exist without a group.
            get { return this.GetNullableString(ProvisionsgruppeFieldID) ; }
            set { this[ProvisionsgruppeFieldID] = value ; }
        }

        /// <summary>
        /// Provided only for DataBinding purposes.  Not meant to be called directly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public System.String ProvisionsgruppeValue
        {
            get { return this.GetString(ProvisionsgruppeFieldID) ; }
        }

        /// <summary>
        /// Gets/sets the value of the 'Artikelgruppe' field.
        /// </summary>
        public System.String Artikelgruppe
        {
            // Artikelgruppe, Kundengruppe, Hauptartikelgruppe and Vaterartikelgruppe are
            // independent optional strings; no rule here ties them to each other.
            get { return this.GetNullableString(ArtikelgruppeFieldID) ; }
            set { this[ArtikelgruppeFieldID] = value ; }
        }

        /// <summary>
        /// Provided only for DataBinding purposes.  Not meant to be called directly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public System.String ArtikelgruppeValue
        {
            get { return this.GetString(ArtikelgruppeFieldID) ; }
        }

        /// <summary>
        /// Gets/sets the value of the 'Kundengruppe' field.
        /// </summary>
        public System.String Kundengruppe
        {
            get { return this.GetNullableString(KundengruppeFieldID) ; }
            set { this[KundengruppeFieldID] = value ; }
        }

        /// <summary>
        /// Provided only for DataBinding purposes.  Not meant to be called directly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public System.String KundengruppeValue
        {
            get { return this.GetString(KundengruppeFieldID) ; }
        }

        /// <summary>
        /// Gets/sets the value of the 'Provisionssatz' field.
        /// </summary>
        public System.Decimal ? Provisionssatz
        {
            // Provisionssatz is optional; null is kept distinct from a rate of zero, which
            // ProvisionssatzValue cannot show.
            get { return this.GetNullableDecimal(ProvisionssatzFieldID) ; }
            set { this[ProvisionssatzFieldID] = value ; }
        }

        /// <summary>
        /// Provided only for DataBinding purposes.  Not meant to be called directly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public System.Decimal ProvisionssatzValue
        {
            get { return this.GetDecimal(ProvisionssatzFieldID) ; }
        }

        /// <summary>
        /// Gets/sets the value of the 'ID' field.
        /// </summary>
        public System.Int32 ID
        {
            // ID is the second key field together with Mandant, and it is read with the
            // non-nullable getter.
            get { return this.GetInt32(IDFieldID) ; }
            set { this[IDFieldID] = value ; }
        }

        /// <summary>
        /// Gets/sets the value of the 'Hauptartikelgruppe' field.
        /// </summary>
        public System.String Hauptartikelgruppe
        {
            get { return this.GetNullableString(HauptartikelgruppeFieldID) ; }
            set { this[HauptartikelgruppeFieldID] = value ; }
        }

        /// <summary>
        /// Provided only for DataBinding purposes.  Not meant to be called directly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public System.String HauptartikelgruppeValue
        {
            get { return this.GetString(HauptartikelgruppeFieldID) ; }
        }

        /// <summary>
        /// Gets/sets the value of the 'Vaterartikelgruppe' field.
        /// </summary>
        public System.String Vaterartikelgruppe
        {
            get { return this.GetNullableString(VaterartikelgruppeFieldID) ; }
            set { this[VaterartikelgruppeFieldID] = value ; }
        }

        /// <summary>
        /// Provided only for DataBinding purposes.  Not meant to be called directly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public System.String VaterartikelgruppeValue
        {
            get { return this.GetString(VaterartikelgruppeFieldID) ; }
        }

        /// <summary>
        /// Provided only for DataBinding purposes.  Not meant to be called directly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public System.Byte[] Timestamp
        {
            get { return this.GetBytes(TimestampFieldID) ; }
            set { this[TimestampFieldID] = value ; }
        }
		
        /// <summary>
        /// Returns the type of <see cref="Renlarex.OfficeLine.Data.EntityItem"/> that this class is. 
        /// </summary>
        public override Type EntityType
        {
            get { return typeof(ProvisionssaetzeItem) ; }
        }
        #endregion

        #region Factory methods
        /// <summary>
        /// Creates a new instance of the ProvisionssaetzeItem class.
        /// </summary>
        public static ProvisionssaetzeItem Create(IEntityAdapter adapter
                                             , System.Int16 mandant)
        {
            // Only Mandant is set at creation; ID stays unset here.
            return new ProvisionssaetzeItem(mandant)
			            { Adapter = adapter } ;
        }
        #endregion

        #region Static Fetch methods
        /// <summary>
        /// Fetches the Provisionssaetze record as an ProvisionssaetzeItem object.
        /// </summary>
        /// <param name="adapter">Adapter.</param>
        /// <param name="mandant">Value for item's Mandant property.</param>
        /// <param name="iD">Value for item's ID property.</param>
        /// <returns>ProvisionssaetzeItem</returns>
        public static ProvisionssaetzeItem Fetch(IEntityAdapter adapter
                                            , System.Int16 mandant
                                            , System.Int32 iD)
        {
            // The three-argument overload always reads with uncommittedSnapshot set to false.
            return Fetch(adapter
                , mandant
                , iD
                , false);
        }

        /// <summary>
        /// Fetches the Provisionssaetze record as an ProvisionssaetzeItem object.
        /// </summary>
        /// <param name="adapter">Adapter.</param>
        /// <param name="mandant">Value for item's Mandant property.</param>
        /// <param name="iD">Value for item's ID property.</param>
        /// <param name="uncommittedSnapshot">True for uncommitted, false otherwise.</param>
        /// <returns>ProvisionssaetzeItem</returns>
        public static ProvisionssaetzeItem Fetch(IEntityAdapter adapter
                                            , System.Int16 mandant
                                            , System.Int32 iD
                                            , bool uncommittedSnapshot)
        {
            QueryParameterList qpl = new QueryParameterList();
            qpl.UncommittedSnapshot = uncommittedSnapshot;


            // Equality filters on Mandant and ID; the group is not part of this key.
            qpl.AddClauseParameter(MandantFieldID, mandant);

            qpl.AddClauseParameter(IDFieldID, iD);


            return Fetch(adapter, qpl);
        }
        
        /// <summary>
        /// Fetches the Provisionssaetze record as an ProvisionssaetzeItem object.
        /// </summary>
        /// <param name="adapter">Adapter.</param>
        /// <param name="parameters">
        /// A query parameter collection filter (does not include the 'WHERE' keyword).
        /// </param>
        /// <returns>ProvisionssaetzeItem</returns>
        public static ProvisionssaetzeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // What is returned when no row matches is decided by adapter.Fetch, not here.
            return adapter.Fetch<ProvisionssaetzeItem>(parameters) ;
        }
        #endregion

        #region Delete methods
        /// <summary>
        /// Attempts to delete the ProvisionssaetzeItem record that directly corresponds to the given primary keyvalues.  Returns
        /// true if the record was deleted, false if the record did not exist.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, System.Int16 mandant, System.Int32 iD)
        {
            // The constructor sets only Mandant, so ID has to be assigned on the next line to
            // complete the key before the delete.
            ProvisionssaetzeItem target = new ProvisionssaetzeItem(mandant);
            target.ID = iD;

            // Only IsSucceeded is passed on, so a missing row and a failed delete both give false.
            return adapter.TryDelete(target).IsSucceeded;
        }
        #endregion

        #region Parent/Child methods
        /// <summary>
        /// Instructs child entities to update any of their properties that would be 
        /// constrained by a change in the value of this parent entity.
        /// </summary>
        /// <param name="childEntity">The child entity to update.</param>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
        #endregion
    }
    #endregion

    #region ProvisionssaetzeSet
    
    /// <summary>
    /// Represents a collection of ProvisionssaetzeItem business objects that can be directly 
    /// bound to a UI control.
    /// </summary>
    [global::System.Serializable]
    public class ProvisionssaetzeSet : EntitySet<ProvisionssaetzeItem>
    {
        #region Constructors

        /// <summary>
        /// Default constructor
        /// </summary>
        public ProvisionssaetzeSet()
        {
        }
        #endregion
        #region Public properties
        /// <summary>
        /// Returns the type of <see cref="Renlarex.OfficeLine.Data.EntityItem"/> that this class 
        /// contains in its collection. 
        /// </summary>
        public override Type EntityType
        {
            // EntitySet uses this to know which item type it holds.
            get { return typeof(ProvisionssaetzeItem) ; }
        }
        #endregion

        #region Static Fetch methods
        /// <summary>
        /// Fetches a collection of ProvisionssaetzeItems.
        /// </summary>
        /// <param name="adapter">Adapter.</param>
        /// <param name="mandant">Value for the item's Mandant property.</param>
        /// <returns>ProvisionssaetzeSet</returns>
        public static ProvisionssaetzeSet Fetch(IEntityAdapter adapter
                                             , System.Int16 mandant)
        {
            // Reads with uncommittedSnapshot set to false and returns every rate of the given
            // Mandant, across all groups.
            return Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// Fetches a collection of ProvisionssaetzeItems.
        /// </summary>
        /// <param name="adapter">Adapter.</param>
        /// <param name="mandant">Value for the item's Mandant property.</param>
        /// <param name="uncommittedSnapshot">True for uncommitted, false otherwise.</param>
        /// <returns>ProvisionssaetzeSet</returns>
        public static ProvisionssaetzeSet Fetch(IEntityAdapter adapter
                                             , System.Int16 mandant
                                             , bool uncommittedSnapshot)
        {
            QueryParameterList qpl = new QueryParameterList();
            qpl.UncommittedSnapshot = uncommittedSnapshot;


            // The Mandant field constant is taken from the item class so the set and the item
            // filter on the same field name.
            qpl.AddClauseParameter(ProvisionssaetzeItem.MandantFieldID, mandant);


            return Fetch(adapter, qpl);
        }
        
        /// <summary>
        /// Fetches a collection of ProvisionssaetzeItems.
        /// </summary>
        /// <param name="adapter">Adapter.</param>
        /// <param name="parameters">
        /// A query parameter collection filter (does not include the 'WHERE' keyword).
        /// </param>
        /// <returns>ProvisionssaetzeSet</returns>
        public static ProvisionssaetzeSet Fetch(IEntityAdapter adapter
                                             , QueryParameterList parameters)
        {
            // All set-level Fetch overloads end here, so any filtering beyond the parameter list
            // has to be added by the caller.
            return adapter.Fetch<ProvisionssaetzeSet>(parameters);
        }
        #endregion

        #region Finder methods
        /// <summary>
        /// Finds an ProvisionssaetzeItem in this set
        /// </summary>
        /// <returns>ProvisionssaetzeItem</returns>
        public ProvisionssaetzeItem FindItem(
                      System.Int16 mandant
                    , System.Int32 iD)
        {
            // The search runs only over the rates already loaded into this set.
            PredicatePropertyCollection pcol = new PredicatePropertyCollection();
            pcol.AddEquals(ProvisionssaetzeItem.MandantFieldID, mandant);
            pcol.AddEquals(ProvisionssaetzeItem.IDFieldID, iD);
            // Returns the first match only; Mandant and ID together are expected to pick at most
            // one rate.
            return FindFirst(pcol);
        }
        #endregion

        #region Named Query Methods
        /// <summary>
        /// Fetches a collection of ProvisionssaetzeItems by Mandant and Provisionsgruppe.
        /// </summary>
        /// <param name="adapter">Adapter.</param>
        /// <param name="mandant">Value for the item's Mandant property.</param>
        /// <param name="provisionsgruppe">Value for the item's Provisionsgruppe property.</param>
        /// <param name="uncommittedSnapshot">True for uncommitted, false otherwise.</param>
        /// <returns>ProvisionssaetzeSet</returns>
        public static ProvisionssaetzeSet Fetch(IEntityAdapter adapter
                                            , System.Int16 mandant
                                            , System.String provisionsgruppe
                                            , bool uncommittedSnapshot)
        {
            // ProvisionsgruppenItem uses this query to load its related rates, so changing its
            // filters changes what RelatedProvisionssaetze contains.
            QueryParameterList qpl = new QueryParameterList();
            qpl.UncommittedSnapshot = uncommittedSnapshot;
            qpl.AddClauseParameter(ProvisionssaetzeItem.MandantFieldID, mandant);
            // A null provisionsgruppe is passed on unchanged; how the adapter matches it against
            // stored nulls is not decided here.
            qpl.AddClauseParameter(ProvisionssaetzeItem.ProvisionsgruppeFieldID, provisionsgruppe);
 
            return Fetch(adapter, qpl) ;
        }

        #endregion
    }
    #endregion

}
