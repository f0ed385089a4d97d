using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    #region ProvisionsgruppenItem
    
    /// <summary>
    /// Represents a ProvisionsgruppenItem business object that can be directly bound to a 
    /// UI control.
    /// </summary>
    [Serializable]
    public class ProvisionsgruppenItem : EntityItem
    {
        #region FieldID constants

        /// <summary>
        /// FieldID for the 'Provisionsgruppe' field
        /// </summary>
        public const string ProvisionsgruppeFieldID = "Provisionsgruppe";

        /// <summary>
        /// FieldID for the 'Mandant' field
        /// </summary>
        public const string MandantFieldID = "Mandant";

        /// <summary>
        /// FieldID for the 'Bezeichnung' field
        /// </summary>
        public const string BezeichnungFieldID = "Bezeichnung";

        /// <summary>
        /// FieldID for the 'IstUmsatzbezogen' field
        /// </summary>
        public const string IstUmsatzbezogenFieldID = "IstUmsatzbezogen";

        /// <summary>
        /// FieldID for the 'Timestamp' field
        /// </summary>
        public const string TimestampFieldID = "Timestamp";

        #endregion

        #region Constructors

        /// <summary>
        /// Default constructor
        /// </summary>
        public ProvisionsgruppenItem()
        {
        }

        /// <summary>
        /// Creates a new instance of the ProvisionsgruppenItem class.
        /// </summary>
        public ProvisionsgruppenItem(System.Int16 mandant
                               , System.String provisionsgruppe)
        {
            // Mandant and Provisionsgruppe together form the key used by Fetch, FindItem and
            // Delete.
            this.Mandant = mandant;
            // Provisionsgruppe is a string key; the item stores it as given, with no trimming or
            // case change.
            this.Provisionsgruppe = provisionsgruppe;
        }

        /// <summary>
        /// Creates a new instance of the ProvisionsgruppenItem class by cloning the given source.
        /// </summary>
        /// <param name="source">An ProvisionsgruppenItem object.</param>
        public ProvisionsgruppenItem(ProvisionsgruppenItem source)
        {
            // Unlike the booking item's clone constructor, this one keeps the key, so the copy
            // holds the same Mandant and Provisionsgruppe as the source.
            this.Clone(source);
        }
        #endregion

        #region Public properties
        /// <summary>
        /// Gets/sets the value of the 'Provisionsgruppe' field.
        /// </summary>
        public System.String Provisionsgruppe
        {
            get { return this.GetString(ProvisionsgruppeFieldID) ; }
            set { this[ProvisionsgruppeFieldID] = value ; }
        }

        /// <summary>
        /// Gets/sets the value of the 'Mandant' field.
        /// </summary>
        public System.Int16 Mandant
        {
            get { return this.GetInt16(MandantFieldID) ; }
            set { this[MandantFieldID] = value ; }
        }

        /// <summary>
        /// Gets/sets the value of the 'Bezeichnung' field.
        /// </summary>
        public System.String Bezeichnung
        {
            // Bezeichnung is optional; the key fields above are read with the non-nullable
            // getters.
            get { return this.GetNullableString(BezeichnungFieldID) ; }
            set { this[BezeichnungFieldID] = value ; }
        }

        /// <summary>
        /// Provided only for DataBinding purposes.  Not meant to be called directly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public System.String BezeichnungValue
        {
            get { return this.GetString(BezeichnungFieldID) ; }
        }

        /// <summary>
        /// Gets/sets the value of the 'IstUmsatzbezogen' field.
        /// </summary>
        public System.Boolean IstUmsatzbezogen
        {
            // The field is stored as a short and turned into a bool with Convert.ToBoolean, so any
            // non-zero value reads as true, for example both -1 and 1.
            get { return Convert.ToBoolean(this.GetInt16(IstUmsatzbezogenFieldID)) ; }
            set
            {
                // True is written as -1 rather than 1, so rows written here keep the -1 convention
                // for true; readers that compare with 1 would see them as false.
                if (value)
                {
                    this[IstUmsatzbezogenFieldID] = (short)(-1) ;
                }
                else
                {
                    this[IstUmsatzbezogenFieldID] = (short)0 ;
                }
            }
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
            get { return typeof(ProvisionsgruppenItem) ; }
        }
        #region RelatedProvisionssaetze property


        /// <summary>
        /// Gets the collection of ProvisionssaetzeItem items related to this item.
        /// </summary>
        [TypeContained(typeof(ProvisionssaetzeItem))]
        public ProvisionssaetzeSet RelatedProvisionssaetze
        {
            get
            {
                // The related set is cached in the container under this name, so later reads
                // return the same instance and its pending changes instead of fetching again.
                ProvisionssaetzeSet set = (ProvisionssaetzeSet)Container.GetChild("RelatedProvisionssaetze") ;
                if (set == null)
                {
                    // Loaded only on first access; a cached set is not refreshed when the rows
                    // change in the database.
                    set = GetRelatedProvisionssaetze();
                    // Setting Parent links the set to this group, which is what lets
                    // UpdateConstrainedData reach the child items.
                    set.Parent = this ;
                    // The name passed to AddChild must match the name passed to GetChild above, or
                    // every read would fetch a new set.
                    Container.AddChild("RelatedProvisionssaetze", set) ;
                }

                return set ;
            }
        }
        #endregion
        #endregion

        #region Factory methods
        /// <summary>
        /// Creates a new instance of the ProvisionsgruppenItem class.
        /// </summary>
        public static ProvisionsgruppenItem Create(IEntityAdapter adapter
                                             , System.Int16 mandant
                                             , System.String provisionsgruppe)
        {
            // The adapter is attached after the key is set, so the new item can later be saved or
            // deleted through it.
            return new ProvisionsgruppenItem(mandant
                                          , provisionsgruppe)
			            { Adapter = adapter } ;
        }
        #endregion

        #region Static Fetch methods
        /// <summary>
        /// Fetches the Provisionsgruppen record as an ProvisionsgruppenItem object.
        /// </summary>
        /// <param name="adapter">Adapter.</param>
        /// <param name="mandant">Value for item's Mandant property.</param>
        /// <param name="provisionsgruppe">Value for item's Provisionsgruppe property.</param>
        /// <returns>ProvisionsgruppenItem</returns>
        public static ProvisionsgruppenItem Fetch(IEntityAdapter adapter
                                            , System.Int16 mandant
                                            , System.String provisionsgruppe)
        {
            // The three-argument overload always reads with uncommittedSnapshot set to false.
            return Fetch(adapter
                , mandant
                , provisionsgruppe
                , false);
        }

        /// <summary>
        /// Fetches the Provisionsgruppen record as an ProvisionsgruppenItem object.
        /// </summary>
        /// <param name="adapter">Adapter.</param>
        /// <param name="mandant">Value for item's Mandant property.</param>
        /// <param name="provisionsgruppe">Value for item's Provisionsgruppe property.</param>
        /// <param name="uncommittedSnapshot">True for uncommitted, false otherwise.</param>
        /// <returns>ProvisionsgruppenItem</returns>
        public static ProvisionsgruppenItem Fetch(IEntityAdapter adapter
                                            , System.Int16 mandant
                                            , System.String provisionsgruppe
                                            , bool uncommittedSnapshot)
        {
            QueryParameterList qpl = new QueryParameterList();
            qpl.UncommittedSnapshot = uncommittedSnapshot;


            // Equality filters on both key fields, so at most one group is meant to match.
            qpl.AddClauseParameter(MandantFieldID, mandant);

            qpl.AddClauseParameter(ProvisionsgruppeFieldID, provisionsgruppe);


            return Fetch(adapter, qpl);
        }
        
        /// <summary>
        /// Fetches the Provisionsgruppen record as an ProvisionsgruppenItem object.
        /// </summary>
        /// <param name="adapter">Adapter.</param>
        /// <param name="parameters">
        /// A query parameter collection filter (does not include the 'WHERE' keyword).
        /// </param>
        /// <returns>ProvisionsgruppenItem</returns>
        public static ProvisionsgruppenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // What is returned when no row matches is decided by adapter.Fetch, not here.
            return adapter.Fetch<ProvisionsgruppenItem>(parameters) ;
        }
        #endregion

        #region Delete methods
        /// <summary>
        /// Attempts to delete the ProvisionsgruppenItem record that directly corresponds to the given primary keyvalues.  Returns
        /// true if the record was deleted, false if the record did not exist.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, System.Int16 mandant, System.String provisionsgruppe)
        {
            // Only the key fields are set on this temporary item; no load happens before the
            // delete.
            ProvisionsgruppenItem target = new ProvisionsgruppenItem(mandant, provisionsgruppe);

            // Only IsSucceeded is passed on, so a missing row and a failed delete both give false.
            return adapter.TryDelete(target).IsSucceeded;
        }
        #endregion

        #region GetRelated methods
        /// <summary>
        /// Gets the collection of ProvisionssaetzeItem items related to this item.
        /// </summary>
        public ProvisionssaetzeSet GetRelatedProvisionssaetze()
        {
            // A new group has no stored rates yet, so an empty set is returned without querying;
            // this also avoids querying with a key that may not be saved.
            if (State == EntityDataState.New)
            {
                return new ProvisionssaetzeSet() ;
            }

            // The rates are loaded by Mandant and Provisionsgruppe, not by an ID, so changing
            // either key on this group changes which rates belong to it.
            return ProvisionssaetzeSet.Fetch(
                Adapter
                , Mandant
                , Provisionsgruppe
                , false);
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
            // Only rate items are handled; any other child type is left unchanged.
            if (childEntity is ProvisionssaetzeItem)
            {
                ((ProvisionssaetzeItem)childEntity).Mandant = this.Mandant;
                ((ProvisionssaetzeItem)childEntity).Provisionsgruppe = this.Provisionsgruppe;
                // The child's Mandant and Provisionsgruppe are copied from this group so the link
                // fields stay equal to the parent's key after a change.
                return;
            }
        }
        #endregion
    }
    #endregion

    #region ProvisionsgruppenSet
    
    /// <summary>
    /// Represents a collection of ProvisionsgruppenItem business objects that can be directly 
    /// bound to a UI control.
    /// </summary>
    [global::System.Serializable]
    public class ProvisionsgruppenSet : EntitySet<ProvisionsgruppenItem>
    {
        #region Constructors

        /// <summary>
        /// Default constructor
        /// </summary>
        public ProvisionsgruppenSet()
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
            get { return typeof(ProvisionsgruppenItem) ; }
        }
        #endregion

        #region Static Fetch methods
        /// <summary>
        /// Fetches a collection of ProvisionsgruppenItems.
        /// </summary>
        /// <param name="adapter">Adapter.</param>
        /// <param name="mandant">Value for the item's Mandant property.</param>
        /// <returns>ProvisionsgruppenSet</returns>
        public static ProvisionsgruppenSet Fetch(IEntityAdapter adapter
                                             , System.Int16 mandant)
        {
            // Reads with uncommittedSnapshot set to false and returns every group of the given
            // Mandant.
            return Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// Fetches a collection of ProvisionsgruppenItems.
        /// </summary>
        /// <param name="adapter">Adapter.</param>
        /// <param name="mandant">Value for the item's Mandant property.</param>
        /// <param name="uncommittedSnapshot">True for uncommitted, false otherwise.</param>
        /// <returns>ProvisionsgruppenSet</returns>
        public static ProvisionsgruppenSet Fetch(IEntityAdapter adapter
                                             , System.Int16 mandant
                                             , bool uncommittedSnapshot)
        {
            QueryParameterList qpl = new QueryParameterList();
            qpl.UncommittedSnapshot = uncommittedSnapshot;


            // The Mandant field constant is taken from the item class so the set and the item
            // filter on the same field name.
            qpl.AddClauseParameter(ProvisionsgruppenItem.MandantFieldID, mandant);


            return Fetch(adapter, qpl);
        }
        
        /// <summary>
        /// Fetches a collection of ProvisionsgruppenItems.
        /// </summary>
        /// <param name="adapter">Adapter.</param>
        /// <param name="parameters">
        /// A query parameter collection filter (does not include the 'WHERE' keyword).
        /// </param>
        /// <returns>ProvisionsgruppenSet</returns>
        public static ProvisionsgruppenSet Fetch(IEntityAdapter adapter
                                             , QueryParameterList parameters)
        {
            // All set-level Fetch overloads end here, so any filtering beyond the parameter list
            // has to be added by the caller.
            return adapter.Fetch<ProvisionsgruppenSet>(parameters);
        }
        #endregion

        #region Finder methods
        /// <summary>
        /// Finds an ProvisionsgruppenItem in this set
        /// </summary>
        /// <returns>ProvisionsgruppenItem</returns>
        public ProvisionsgruppenItem FindItem(
                      System.Int16 mandant
                    , System.String provisionsgruppe)
        {
            // The search runs only over the groups already loaded into this set, not against the
            // database.
            PredicatePropertyCollection pcol = new PredicatePropertyCollection();
            pcol.AddEquals(ProvisionsgruppenItem.MandantFieldID, mandant);
            pcol.AddEquals(ProvisionsgruppenItem.ProvisionsgruppeFieldID, provisionsgruppe);
            // Returns the first match only; Mandant and Provisionsgruppe together are expected to
            // pick at most one group.
            return FindFirst(pcol);
        }
        #endregion

    }
    #endregion

}
