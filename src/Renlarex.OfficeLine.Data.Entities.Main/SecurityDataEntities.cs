/*
 * Maps rows of several security tables to typed entity items and collections that read and write
 * through an IEntityAdapter. Each item class exposes its columns as properties over the base
 * indexer, keyed by string constants that are also used as clause-parameter names in its Fetch
 * queries. Each set class loads collections the same way and can search its already loaded items
 * by key with FindItem. Every Fetch overload ends in one adapter.Fetch<T> call that takes a
 * QueryParameterList, and the shorter overloads pass false for uncommittedSnapshot. The
 * form-option and option items load their child sets lazily by their own key, cache them in
 * Container, and copy that key onto child entities in UpdateConstrainedData.
 */
using System;
using System.Text;
using System.ComponentModel;
using System.Data.SqlTypes;
using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

#region USysSecurityFormGroups model
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Serializable collection of USysSecurityFormGroupsItem rows. It is the child set that
    /// USysSecurityFormOptionsItem loads and caches, and it is keyed by GroupID, FormName and
    /// ControlKey, as FindItem shows.
    /// </summary>
    [Serializable()]
    public class USysSecurityFormGroupsSet : EntitySet<USysSecurityFormGroupsItem>
    {
        public USysSecurityFormGroupsSet() : base()
        {
        }

        #region Overrides of EntityCollection

        /// <summary>
        /// The type of entity held in the collection.
        /// </summary>
        public override Type EntityType
        {
            get
            {
                return typeof (USysSecurityFormGroupsItem);
            }
        }
        #endregion

        #region Fetching methods
        /// <summary>
        /// The shortest overload passes false for uncommittedSnapshot and adds no clause
        /// parameters, so no column filter is sent to the adapter.
        /// </summary>
        public static USysSecurityFormGroupsSet Fetch(IEntityAdapter adapter)
        {
            return Fetch(adapter, false);
        }

        public static USysSecurityFormGroupsSet Fetch(IEntityAdapter adapter,
                                    bool uncommittedSnapshot)
        {
            // The list carries only the snapshot flag here. Adding clause parameters is left to
            // the filtered overloads further down, which also end in the QueryParameterList
            // overload.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;

            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Every fetch path in this set ends here, so changing how the adapter is called affects
        /// the filtered fetches as well as the unfiltered ones.
        /// </summary>
        public static USysSecurityFormGroupsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<USysSecurityFormGroupsSet>(parameters);
        }
        #endregion

        #region Entity manipulation methods

        /// <summary>
        /// Searches only the items already held in this set and does not query the database. An
        /// item matches only when all three key columns are equal to the arguments, and the first
        /// such item in the set is returned.
        /// </summary>
        public USysSecurityFormGroupsItem FindItem(
            int groupID, 
            string formName, 
            string controlKey)
        {
            // The column names are written as literal strings, so they must stay in step with the
            // column names of USysSecurityFormGroupsItem. A misspelled name would make the
            // predicate match nothing.
            PredicatePropertyCollection pkProps = new PredicatePropertyCollection();
            pkProps.AddEquals("GroupID", groupID);
            pkProps.AddEquals("FormName", formName);
            pkProps.AddEquals("ControlKey", controlKey);
            return FindFirst(pkProps);
        }
      
        #endregion
    
        /// <summary>
        /// Despite its name, this method filters on GroupID only, so it returns every form and
        /// control row assigned to that group, whatever its FormName or ControlKey.
        /// </summary>
        public static USysSecurityFormGroupsSet FetchByUSysSecurityFormGroupNames(
            IEntityAdapter adapter, 
            int groupID,                
            bool uncommittedSnapshot)
        {
            QueryParameterList queryParameters = new QueryParameterList();
            queryParameters.UncommittedSnapshot = uncommittedSnapshot;

            queryParameters.AddClauseParameter("GroupID", groupID);
            
            return Fetch(adapter, queryParameters);
        }
        
        /// <summary>
        /// Filters on FormName and ControlKey together.
        /// USysSecurityFormOptionsItem.GetRelatedUSysSecurityFormGroups calls it with its own key
        /// and false for the snapshot flag, to list the groups attached to one form control.
        /// </summary>
        public static USysSecurityFormGroupsSet FetchByUSysSecurityFormOptions(
            IEntityAdapter adapter, 
            string formName, 
            string controlKey, 
            bool uncommittedSnapshot)
        {
            QueryParameterList queryParameters = new QueryParameterList();
            queryParameters.UncommittedSnapshot = uncommittedSnapshot;

            queryParameters.AddClauseParameter("FormName", formName);
            queryParameters.AddClauseParameter("ControlKey", controlKey);
            
            return Fetch(adapter, queryParameters);
        }
        
    }
}
#endregion

#region USysSecurityFormOptions model
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Serializable entity for one form control option. FormName and ControlKey form its key for
    /// Fetch, Delete and FindItem. It owns two lazily loaded child sets: form groups and form
    /// restrictions.
    /// </summary>
    [Serializable()]
    public class USysSecurityFormOptionsItem : EntityItem
    {        
        #region Column name constants
        /// <summary>
        /// Each constant is used as the indexer key for its property and, in Fetch, as the
        /// clause-parameter name. Renaming one changes both the column read and the query filter.
        /// </summary>
        public const string FormNameFieldID = "FormName";
        public const string ControlKeyFieldID = "ControlKey";
        public const string DescriptionFieldID = "Description";
        public const string RightsMaskFieldID = "RightsMask";
        public const string IgnoreFieldID = "Ignore";
        public const string CheckedFieldID = "Checked";
        public const string TimestampFieldID = "Timestamp";
        #endregion

        #region Constructors
        public USysSecurityFormOptionsItem() : base()
        {
        }

        /// <summary>
        /// The key values go through the property setters and so through the same indexer path as
        /// any later edit. No other column is set.
        /// </summary>
        public USysSecurityFormOptionsItem(string formName, string controlKey)
        {
            this.FormName = formName;
            this.ControlKey = controlKey;
        }

        /// <summary>
        /// Takes its column values from source through the base Clone method. No key column is
        /// assigned separately here.
        /// </summary>
        public USysSecurityFormOptionsItem(USysSecurityFormOptionsItem source)
        {
            Clone(source);
        }
        #endregion

        #region Table Properties

        /// <summary>
        /// FormName and ControlKey are read with GetString, unlike the nullable Description,
        /// because they are key columns.
        /// </summary>
        public string FormName
        {
            get
            {
                return base.GetString(FormNameFieldID);
            }
            set
            {
                this[FormNameFieldID] = value;
            }
        }

        public string ControlKey
        {
            get
            {
                return base.GetString(ControlKeyFieldID);
            }
            set
            {
                this[ControlKeyFieldID] = value;
            }
        }

        public string Description
        {
            get
            {
                // Description is read with GetNullableString. The DescriptionValue property below
                // reads the same column through GetString instead, for callers that want the
                // non-nullable accessor.
                return base.GetNullableString(DescriptionFieldID);
            }
            set
            {
                this[DescriptionFieldID] = value;
            }
        }

        /// <summary>
        /// Hidden from data binding and from the property browser, so a bound grid shows only the
        /// nullable Description column and not a second copy of it.
        /// </summary>
        [HiddenForDataBinding,Browsable(false)]
        public string DescriptionValue
        {
            get
            {
                return base.GetString(DescriptionFieldID);                
            }
        }

        /// <summary>
        /// Assigning null stores a null Int16? in the column, and RightsMaskValue reads the same
        /// column through GetInt16.
        /// </summary>
        public Int16? RightsMask
        {
            get
            {
                return base.GetNullableInt16(RightsMaskFieldID);
            }
            set
            {
                this[RightsMaskFieldID] = value;
            }
        }

        [HiddenForDataBinding,Browsable(false)]
        public Int16 RightsMaskValue
        {
            get
            {
                return base.GetInt16(RightsMaskFieldID);                
            }
        }

        /// <summary>
        /// The column holds an Int16 flag. Convert.ToBoolean treats any nonzero value as true. For
        /// example, a stored 1 reads as true, and writing true back stores -1.
        /// </summary>
        public Boolean Ignore
        {
            get
            {
                return Convert.ToBoolean(base.GetInt16(IgnoreFieldID));
            }
            set
            {
                if (value)
                {
                    // The value is cast to Int16 so that the boxed value matches the column's
                    // Int16 type; a plain -1 literal would box as Int32. True is stored as -1 and
                    // false as 0.
                    this[IgnoreFieldID] =  (Int16)(-1);
                }
                else
                {
                    this[IgnoreFieldID] =  (Int16)(0);
                }
            }
        }

        /// <summary>
        /// Uses the same -1/0 Int16 encoding as Ignore, so the two flags behave alike on both reads
        /// and writes.
        /// </summary>
        public Boolean Checked
        {
            get
            {
                return Convert.ToBoolean(base.GetInt16(CheckedFieldID));
            }
            set
            {
                if (value)
                {
                    this[CheckedFieldID] =  (Int16)(-1);
                }
                else
                {
                    this[CheckedFieldID] =  (Int16)(0);
                }
            }
        }

        /// <summary>
        /// Raw byte array of the row's Timestamp column. It is hidden from binding and from the
        /// property browser, but it can still be set through the indexer.
        /// </summary>
        [HiddenForDataBinding,Browsable(false)]
        public byte[] Timestamp
        {
            get
            {
                return base.GetBytes(TimestampFieldID);
            }
            set
            {
                this[TimestampFieldID] = value;
            }
        }
        #endregion

        #region Overrides of DataRecord

        /// <summary>
        /// Represents the type of the <see cref="T:DataRecord"/> implementing class.
        /// </summary>
        public override Type EntityType
        {
            get
            {
                return typeof (USysSecurityFormOptionsItem);
            }
        }

        #endregion
        #region Contained and related entity collections
        /// <summary>
        /// Lazily loads this option's form groups and caches them. The first read fetches the set
        /// and registers it in Container under a fixed name, and later reads return that same
        /// cached instance, so edits made to it are kept.
        /// </summary>
        [TypeContained(typeof(USysSecurityFormGroupsItem))]
        public USysSecurityFormGroupsSet RelatedUSysSecurityFormGroups
        {
            get
            {
                USysSecurityFormGroupsSet retValue = (USysSecurityFormGroupsSet)Container.GetChild("RelatedUSysSecurityFormGroups");
                // A null result means nothing is cached yet under this name. Only then are the
                // rows fetched, so the database is queried at most once while the child stays
                // registered.
                if (retValue == null)
                {
                    retValue = GetRelatedUSysSecurityFormGroups();
                    // Parent is set before the set is registered in Container, so the set is
                    // linked to this item from the first time it is cached.
                    retValue.Parent = this;
                    Container.AddChild("RelatedUSysSecurityFormGroups", retValue);
                }
                return retValue;
            }
        }    
        /// <summary>
        /// Works like RelatedUSysSecurityFormGroups, but caches the restrictions set under its own
        /// child name in Container.
        /// </summary>
        [TypeContained(typeof(USysSecurityFormRestrictionsItem))]
        public USysSecurityFormRestrictionsSet RelatedUSysSecurityFormRestrictions
        {
            get
            {
                USysSecurityFormRestrictionsSet retValue = (USysSecurityFormRestrictionsSet)Container.GetChild("RelatedUSysSecurityFormRestrictions");
                if (retValue == null)
                {
                    retValue = GetRelatedUSysSecurityFormRestrictions();
                    retValue.Parent = this;
                    Container.AddChild("RelatedUSysSecurityFormRestrictions", retValue);
                }
                return retValue;
            }
        }        
        #endregion
            
    #region Create and Fetch and Delete methods
        /// <summary>
        /// The object initializer runs after the key constructor, so FormName and ControlKey are
        /// written before Adapter is attached. The returned item is built in memory only; nothing
        /// is read from the database.
        /// </summary>
        public static USysSecurityFormOptionsItem Create(
            IEntityAdapter adapter, 
            string formName, 
            string controlKey)
        {
            return new USysSecurityFormOptionsItem(formName, controlKey) { Adapter = adapter};
        }

        /// <summary>
        /// Passes false for uncommittedSnapshot and otherwise behaves like the four-argument
        /// overload.
        /// </summary>
        public  static USysSecurityFormOptionsItem Fetch(
            IEntityAdapter adapter, 
            string formName, 
            string controlKey)
        {
            return Fetch(adapter, formName, controlKey, false);
        }

        public  static USysSecurityFormOptionsItem Fetch(
            IEntityAdapter adapter, 
            string formName, 
            string controlKey, 
            bool uncommittedSnapshot)
        {
            QueryParameterList queryParameters = new QueryParameterList();
            queryParameters.UncommittedSnapshot = uncommittedSnapshot;

            // Both key columns become clause parameters, named by the same constants the
            // properties use as indexer keys.
            queryParameters.AddClauseParameter(FormNameFieldID, formName);
            queryParameters.AddClauseParameter(ControlKeyFieldID, controlKey);
            return Fetch(adapter, queryParameters);
        }

        /// <summary>
        /// All single-item fetch paths end here. What the adapter returns when no row matches is
        /// decided by the adapter, not by this class.
        /// </summary>
        public static USysSecurityFormOptionsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<USysSecurityFormOptionsItem>(parameters);
        }
        
        /// <summary>
        /// Builds a new item that holds only the two key values and passes it to TryDelete, without
        /// fetching the row first. The outcome is returned as the IsSucceeded flag alone.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, string formName, string controlKey)
        {
            USysSecurityFormOptionsItem entity = new USysSecurityFormOptionsItem(formName, controlKey);
            return adapter.TryDelete(entity).IsSucceeded;
        }
        #endregion

            
        #region Related data collection fetch methods
        /// <summary>
        /// An item in the New state returns an empty set without querying the database. Any other
        /// state fetches the form groups by this item's FormName and ControlKey through its
        /// Adapter.
        /// </summary>
        public USysSecurityFormGroupsSet GetRelatedUSysSecurityFormGroups()
        {
            if (this.State == EntityDataState.New)
            {
                return new USysSecurityFormGroupsSet();
            }
            else
            {
                // Passes false for the snapshot flag, so the lazy RelatedUSysSecurityFormGroups
                // property always loads without an uncommitted snapshot.
                return USysSecurityFormGroupsSet.FetchByUSysSecurityFormOptions(
                    Adapter, 
                    this.FormName, 
                    this.ControlKey, 
                    false);
            }
        }  
        /// <summary>
        /// Uses the same New-state rule as GetRelatedUSysSecurityFormGroups, calling the
        /// restrictions set's FormName and ControlKey Fetch overload.
        /// </summary>
        public USysSecurityFormRestrictionsSet GetRelatedUSysSecurityFormRestrictions()
        {
            if (this.State == EntityDataState.New)
            {
                return new USysSecurityFormRestrictionsSet();
            }
            else
            {
                return USysSecurityFormRestrictionsSet.Fetch(
                    Adapter, 
                    this.FormName, 
                    this.ControlKey, 
                    false);
            }
        }  
        #endregion
                
        #region Overrides of EntityItem

        /// <summary>
        /// Copies this item's FormName and ControlKey onto a child form-group or form-restriction
        /// entity, so the child's key columns match its parent. A child of any other type is left
        /// unchanged.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
            if (childEntity is USysSecurityFormGroupsItem)
            {
                ((USysSecurityFormGroupsItem)childEntity).FormName = this.FormName;
                ((USysSecurityFormGroupsItem)childEntity).ControlKey = this.ControlKey;
            }
            // A separate if rather than an else, but the two types are distinct entity classes, so
            // at most one branch writes to a given child.
            if (childEntity is USysSecurityFormRestrictionsItem)
            {
                ((USysSecurityFormRestrictionsItem)childEntity).FormName = this.FormName;
                ((USysSecurityFormRestrictionsItem)childEntity).ControlKey = this.ControlKey;
            }
        }

        #endregion

    }
}
#endregion

#region USysSecurityFormOptions model
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Serializable collection of USysSecurityFormOptionsItem rows. It uses the same fetch chain as
    /// the other sets, plus a FindItem over FormName and ControlKey.
    /// </summary>
    [Serializable()]
    public class USysSecurityFormOptionsSet : EntitySet<USysSecurityFormOptionsItem>
    {
        public USysSecurityFormOptionsSet() : base()
        {
        }

        #region Overrides of EntityCollection

        /// <summary>
        /// The type of entity held in the collection.
        /// </summary>
        public override Type EntityType
        {
            get
            {
                return typeof (USysSecurityFormOptionsItem);
            }
        }
        #endregion

        #region Fetching methods
        /// <summary>
        /// Passes false for uncommittedSnapshot and adds no clause parameters.
        /// </summary>
        public static USysSecurityFormOptionsSet Fetch(IEntityAdapter adapter)
        {
            return Fetch(adapter, false);
        }

        public static USysSecurityFormOptionsSet Fetch(IEntityAdapter adapter,
                                    bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;

            return Fetch(adapter, parameters);
        }

        public static USysSecurityFormOptionsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<USysSecurityFormOptionsSet>(parameters);
        }
        #endregion

        #region Entity manipulation methods

        /// <summary>
        /// Searches only the loaded items and needs both key columns to be equal. A row with the
        /// same FormName but a different ControlKey does not match.
        /// </summary>
        public USysSecurityFormOptionsItem FindItem(
            string formName, 
            string controlKey)
        {
            PredicatePropertyCollection pkProps = new PredicatePropertyCollection();
            pkProps.AddEquals("FormName", formName);
            pkProps.AddEquals("ControlKey", controlKey);
            return FindFirst(pkProps);
        }
      
        #endregion
    
        /// <summary>
        /// Fetches the entity data collection related to one instance of 
        /// <see cref="USysSecurityFormOptionsItem" />
        /// by foreign key values as defined in relationship <b>FK_USysSecurityFormOptions</b>.
        /// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter" /> to use in
        /// exceuting the query.</param>
        /// <param name="formName">Value of FormName to match.</param>
        /// <param name="uncommittedSnapshot">Value of <b>true</b> to read uncommitted data.</param>
        public static USysSecurityFormOptionsSet Fetch(
            IEntityAdapter adapter,
            string formName,            
            bool uncommittedSnapshot)
        {
            // Filters on FormName only, so every ControlKey row of that form is returned. Overload
            // resolution tells it apart from Fetch(adapter, bool) by its string parameter.
            QueryParameterList queryParameters = new QueryParameterList();
            queryParameters.UncommittedSnapshot = uncommittedSnapshot;

            queryParameters.AddClauseParameter("FormName", formName);
            
            return Fetch(adapter, queryParameters);
        }
        

    }
}
#endregion

#region USysSecurityFormRestrictions model
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Serializable entity for one per-user form restriction. Its key has four parts: FormName,
    /// ControlKey, UserType and UserName. The first two tie it to a USysSecurityFormOptionsItem.
    /// </summary>
    [Serializable()]
    public class USysSecurityFormRestrictionsItem : EntityItem
    {        
        #region Column name constants
        public const string FormNameFieldID = "FormName";
        public const string ControlKeyFieldID = "ControlKey";
        public const string UserTypeFieldID = "UserType";
        public const string UserNameFieldID = "UserName";
        public const string UserRightsFieldID = "UserRights";
        public const string TimestampFieldID = "Timestamp";
        #endregion

        #region Constructors
        public USysSecurityFormRestrictionsItem() : base()
        {
        }

        /// <summary>
        /// Sets all four key columns through their setters. UserRights and Timestamp stay unset.
        /// </summary>
        public USysSecurityFormRestrictionsItem(
            string formName, 
            string controlKey, 
            Int16 userType, 
            string userName)
        {
            this.FormName = formName;
            this.ControlKey = controlKey;
            this.UserType = userType;
            this.UserName = userName;
        }

        public USysSecurityFormRestrictionsItem(USysSecurityFormRestrictionsItem source)
        {
            Clone(source);
        }
        #endregion

        #region Table Properties

        public string FormName
        {
            get
            {
                return base.GetString(FormNameFieldID);
            }
            set
            {
                this[FormNameFieldID] = value;
            }
        }

        public string ControlKey
        {
            get
            {
                return base.GetString(ControlKeyFieldID);
            }
            set
            {
                this[ControlKeyFieldID] = value;
            }
        }

        /// <summary>
        /// UserType is part of the key and is read with GetInt16, not as a nullable value, in
        /// contrast to UserRights.
        /// </summary>
        public Int16 UserType
        {
            get
            {
                return base.GetInt16(UserTypeFieldID);
            }
            set
            {
                this[UserTypeFieldID] = value;
            }
        }

        public string UserName
        {
            get
            {
                return base.GetString(UserNameFieldID);
            }
            set
            {
                this[UserNameFieldID] = value;
            }
        }

        /// <summary>
        /// Nullable rights value for this user. UserRightsValue reads the same column through
        /// GetInt16 for callers that want the non-nullable accessor.
        /// </summary>
        public Int16? UserRights
        {
            get
            {
                return base.GetNullableInt16(UserRightsFieldID);
            }
            set
            {
                this[UserRightsFieldID] = value;
            }
        }

        [HiddenForDataBinding,Browsable(false)]
        public Int16 UserRightsValue
        {
            get
            {
                return base.GetInt16(UserRightsFieldID);                
            }
        }

        [HiddenForDataBinding,Browsable(false)]
        public byte[] Timestamp
        {
            get
            {
                return base.GetBytes(TimestampFieldID);
            }
            set
            {
                this[TimestampFieldID] = value;
            }
        }
        #endregion

        #region Overrides of DataRecord

        /// <summary>
        /// Represents the type of the <see cref="T:DataRecord"/> implementing class.
        /// </summary>
        public override Type EntityType
        {
            get
            {
                return typeof (USysSecurityFormRestrictionsItem);
            }
        }

        #endregion
        
    #region Create and Fetch and Delete methods
        /// <summary>
        /// Sets the four key values and then attaches the adapter. Nothing is sent to the database.
        /// </summary>
        public static USysSecurityFormRestrictionsItem Create(
            IEntityAdapter adapter, 
            string formName, 
            string controlKey, 
            Int16 userType, 
            string userName)
        {
            return new USysSecurityFormRestrictionsItem(formName, controlKey, userType, userName) { Adapter = adapter};
        }

        public  static USysSecurityFormRestrictionsItem Fetch(
            IEntityAdapter adapter, 
            string formName, 
            string controlKey, 
            Int16 userType, 
            string userName)
        {
            return Fetch(adapter, formName, controlKey, userType, userName, false);
        }

        /// <summary>
        /// All four key columns are added as clause parameters, so the filter names exactly one row
        /// in the key's terms.
        /// </summary>
        public  static USysSecurityFormRestrictionsItem Fetch(
            IEntityAdapter adapter, 
            string formName, 
            string controlKey, 
            Int16 userType, 
            string userName, 
            bool uncommittedSnapshot)
        {
            QueryParameterList queryParameters = new QueryParameterList();
            queryParameters.UncommittedSnapshot = uncommittedSnapshot;

            queryParameters.AddClauseParameter(FormNameFieldID, formName);
            queryParameters.AddClauseParameter(ControlKeyFieldID, controlKey);
            queryParameters.AddClauseParameter(UserTypeFieldID, userType);
            queryParameters.AddClauseParameter(UserNameFieldID, userName);
            return Fetch(adapter, queryParameters);
        }

        public static USysSecurityFormRestrictionsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<USysSecurityFormRestrictionsItem>(parameters);
        }
        
        /// <summary>
        /// Deletes by a new item that carries only the four key values. TryDelete's result is
        /// reduced to its IsSucceeded flag.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, string formName, string controlKey, Int16 userType, string userName)
        {
            USysSecurityFormRestrictionsItem entity = new USysSecurityFormRestrictionsItem(formName, controlKey, userType, userName);
            return adapter.TryDelete(entity).IsSucceeded;
        }
        #endregion
            
                
        #region Overrides of EntityItem

        /// <summary>
        /// Empty because this item has no child collections whose key columns would need to follow
        /// it.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }

        #endregion

    }
}
#endregion

#region USysSecurityFormRestrictions model
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Serializable collection of form restrictions. The parent form option fills it, through its
    /// Fetch overload on FormName and ControlKey.
    /// </summary>
    [Serializable()]
    public class USysSecurityFormRestrictionsSet : EntitySet<USysSecurityFormRestrictionsItem>
    {
        public USysSecurityFormRestrictionsSet() : base()
        {
        }

        #region Overrides of EntityCollection

        /// <summary>
        /// The type of entity held in the collection.
        /// </summary>
        public override Type EntityType
        {
            get
            {
                return typeof (USysSecurityFormRestrictionsItem);
            }
        }
        #endregion

        #region Fetching methods
        public static USysSecurityFormRestrictionsSet Fetch(IEntityAdapter adapter)
        {
            return Fetch(adapter, false);
        }

        public static USysSecurityFormRestrictionsSet Fetch(IEntityAdapter adapter,
                                    bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;

            return Fetch(adapter, parameters);
        }

        public static USysSecurityFormRestrictionsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<USysSecurityFormRestrictionsSet>(parameters);
        }
        #endregion

        #region Entity manipulation methods

        /// <summary>
        /// Matches all four key parts against the items already loaded. For example, a row with the
        /// same form, control and UserName but a different UserType does not match.
        /// </summary>
        public USysSecurityFormRestrictionsItem FindItem(
            string formName, 
            string controlKey, 
            Int16 userType, 
            string userName)
        {
            PredicatePropertyCollection pkProps = new PredicatePropertyCollection();
            pkProps.AddEquals("FormName", formName);
            pkProps.AddEquals("ControlKey", controlKey);
            pkProps.AddEquals("UserType", userType);
            pkProps.AddEquals("UserName", userName);
            return FindFirst(pkProps);
        }
      
        #endregion
    
        /// <summary>
        /// Fetches the entity data collection related to one instance of 
        /// <see cref="USysSecurityFormRestrictionsItem" />
        /// by foreign key values as defined in relationship <b>FK_USysSecurityFormRestrictions</b>.
        /// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter" /> to use in
        /// exceuting the query.</param>
        /// <param name="formName">Value of FormName to match.</param>
        /// <param name="controlKey">Value of ControlKey to match.</param>
        /// <param name="uncommittedSnapshot">Value of <b>true</b> to read uncommitted data.</param>
        public static USysSecurityFormRestrictionsSet Fetch(
            IEntityAdapter adapter,
            string formName, 
            string controlKey, 
            bool uncommittedSnapshot)
        {
            // Filters on FormName and ControlKey only, so every user's restriction for that
            // control is returned. GetRelatedUSysSecurityFormRestrictions calls it with false for
            // the snapshot flag.
            QueryParameterList queryParameters = new QueryParameterList();
            queryParameters.UncommittedSnapshot = uncommittedSnapshot;

            queryParameters.AddClauseParameter("FormName", formName);
            queryParameters.AddClauseParameter("ControlKey", controlKey);
            
            return Fetch(adapter, queryParameters);
        }
        

    }
}
#endregion

#region USysSecurityOptions model
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Serializable entity for one option within a permission, keyed by PermissionName and
    /// OptionName. It owns a lazily loaded rights set and keeps that set's key columns in step with
    /// its own.
    /// </summary>
    [Serializable()]
    public class USysSecurityOptionsItem : EntityItem
    {        
        #region Column name constants
        public const string PermissionNameFieldID = "PermissionName";
        public const string OptionNameFieldID = "OptionName";
        public const string DescriptionFieldID = "Description";
        public const string RightsMaskFieldID = "RightsMask";
        public const string TimestampFieldID = "Timestamp";
        #endregion

        #region Constructors
        public USysSecurityOptionsItem() : base()
        {
        }

        /// <summary>
        /// Sets only the two key columns, through their setters.
        /// </summary>
        public USysSecurityOptionsItem(string permissionName, string optionName)
        {
            this.PermissionName = permissionName;
            this.OptionName = optionName;
        }

        public USysSecurityOptionsItem(USysSecurityOptionsItem source)
        {
            Clone(source);
        }
        #endregion

        #region Table Properties

        public string PermissionName
        {
            get
            {
                return base.GetString(PermissionNameFieldID);
            }
            set
            {
                this[PermissionNameFieldID] = value;
            }
        }

        public string OptionName
        {
            get
            {
                return base.GetString(OptionNameFieldID);
            }
            set
            {
                this[OptionNameFieldID] = value;
            }
        }

        public string Description
        {
            get
            {
                return base.GetNullableString(DescriptionFieldID);
            }
            set
            {
                this[DescriptionFieldID] = value;
            }
        }

        [HiddenForDataBinding,Browsable(false)]
        public string DescriptionValue
        {
            get
            {
                return base.GetString(DescriptionFieldID);                
            }
        }

        /// <summary>
        /// Nullable rights mask. Assigning null stores null, and RightsMaskValue reads the same
        /// column through GetInt16.
        /// </summary>
        public Int16? RightsMask
        {
            get
            {
                return base.GetNullableInt16(RightsMaskFieldID);
            }
            set
            {
                this[RightsMaskFieldID] = value;
            }
        }

        [HiddenForDataBinding,Browsable(false)]
        public Int16 RightsMaskValue
        {
            get
            {
                return base.GetInt16(RightsMaskFieldID);                
            }
        }

        [HiddenForDataBinding,Browsable(false)]
        public byte[] Timestamp
        {
            get
            {
                return base.GetBytes(TimestampFieldID);
            }
            set
            {
                this[TimestampFieldID] = value;
            }
        }
        #endregion

        #region Overrides of DataRecord

        /// <summary>
        /// Represents the type of the <see cref="T:DataRecord"/> implementing class.
        /// </summary>
        public override Type EntityType
        {
            get
            {
                return typeof (USysSecurityOptionsItem);
            }
        }

        #endregion
        #region Contained and related entity collections
        /// <summary>
        /// The rights set is fetched on first access, given this item as Parent and cached in
        /// Container. Later reads return the cached instance instead of querying again.
        /// </summary>
        [TypeContained(typeof(USysSecurityRightsItem))]
        public USysSecurityRightsSet RelatedUSysSecurityRights
        {
            get
            {
                USysSecurityRightsSet retValue = (USysSecurityRightsSet)Container.GetChild("RelatedUSysSecurityRights");
                if (retValue == null)
                {
                    retValue = GetRelatedUSysSecurityRights();
                    retValue.Parent = this;
                    Container.AddChild("RelatedUSysSecurityRights", retValue);
                }
                return retValue;
            }
        }        
        #endregion
            
    #region Create and Fetch and Delete methods
        /// <summary>
        /// Sets the key first and then attaches the adapter through the initializer. The item
        /// exists only in memory until it is saved elsewhere.
        /// </summary>
        public static USysSecurityOptionsItem Create(
            IEntityAdapter adapter, 
            string permissionName, 
            string optionName)
        {
            return new USysSecurityOptionsItem(permissionName, optionName) { Adapter = adapter};
        }

        public  static USysSecurityOptionsItem Fetch(
            IEntityAdapter adapter, 
            string permissionName, 
            string optionName)
        {
            return Fetch(adapter, permissionName, optionName, false);
        }

        /// <summary>
        /// Filters on both key columns, using the constants as clause-parameter names.
        /// </summary>
        public  static USysSecurityOptionsItem Fetch(
            IEntityAdapter adapter, 
            string permissionName, 
            string optionName, 
            bool uncommittedSnapshot)
        {
            QueryParameterList queryParameters = new QueryParameterList();
            queryParameters.UncommittedSnapshot = uncommittedSnapshot;

            queryParameters.AddClauseParameter(PermissionNameFieldID, permissionName);
            queryParameters.AddClauseParameter(OptionNameFieldID, optionName);
            return Fetch(adapter, queryParameters);
        }

        public static USysSecurityOptionsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<USysSecurityOptionsItem>(parameters);
        }
        
        /// <summary>
        /// Deletes by a new item that holds only the two key values, without loading the row first.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, string permissionName, string optionName)
        {
            USysSecurityOptionsItem entity = new USysSecurityOptionsItem(permissionName, optionName);
            return adapter.TryDelete(entity).IsSucceeded;
        }
        #endregion

            
        #region Related data collection fetch methods
        /// <summary>
        /// A New item returns an empty rights set, with no query. Otherwise the rights are fetched
        /// by this item's PermissionName and OptionName, with false for the snapshot flag.
        /// </summary>
        public USysSecurityRightsSet GetRelatedUSysSecurityRights()
        {
            if (this.State == EntityDataState.New)
            {
                return new USysSecurityRightsSet();
            }
            else
            {
                return USysSecurityRightsSet.Fetch(
                    Adapter, 
                    this.PermissionName, 
                    this.OptionName, 
                    false);
            }
        }  
        #endregion
                
        #region Overrides of EntityItem

        /// <summary>
        /// Writes this option's PermissionName and OptionName onto a child rights entity. A child
        /// of any other type is left unchanged.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
            if (childEntity is USysSecurityRightsItem)
            {
                ((USysSecurityRightsItem)childEntity).PermissionName = this.PermissionName;
                ((USysSecurityRightsItem)childEntity).OptionName = this.OptionName;
            }
        }

        #endregion

    }
}
#endregion

#region USysSecurityOptions model
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Serializable collection of USysSecurityOptionsItem rows, searchable by the two-part key with
    /// FindItem.
    /// </summary>
    [Serializable()]
    public class USysSecurityOptionsSet : EntitySet<USysSecurityOptionsItem>
    {
        public USysSecurityOptionsSet() : base()
        {
        }

        #region Overrides of EntityCollection

        /// <summary>
        /// The type of entity held in the collection.
        /// </summary>
        public override Type EntityType
        {
            get
            {
                return typeof (USysSecurityOptionsItem);
            }
        }
        #endregion

        #region Fetching methods
        public static USysSecurityOptionsSet Fetch(IEntityAdapter adapter)
        {
            return Fetch(adapter, false);
        }

        public static USysSecurityOptionsSet Fetch(IEntityAdapter adapter,
                                    bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;

            return Fetch(adapter, parameters);
        }

        public static USysSecurityOptionsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<USysSecurityOptionsSet>(parameters);
        }
        #endregion

        #region Entity manipulation methods

        /// <summary>
        /// Searches only the loaded items, requiring both PermissionName and OptionName to be
        /// equal.
        /// </summary>
        public USysSecurityOptionsItem FindItem(
            string permissionName, 
            string optionName)
        {
            PredicatePropertyCollection pkProps = new PredicatePropertyCollection();
            pkProps.AddEquals("PermissionName", permissionName);
            pkProps.AddEquals("OptionName", optionName);
            return FindFirst(pkProps);
        }
      
        #endregion
    
        /// <summary>
        /// Fetches the entity data collection related to one instance of 
        /// <see cref="USysSecurityOptionsItem" />
        /// by foreign key values as defined in relationship <b>FK_USysSecurityOptions</b>.
        /// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter" /> to use in
        /// exceuting the query.</param>
        /// <param name="permissionName">Value of PermissionName to match.</param>
        /// <param name="uncommittedSnapshot">Value of <b>true</b> to read uncommitted data.</param>
        public static USysSecurityOptionsSet Fetch(
            IEntityAdapter adapter,
            string permissionName,            
            bool uncommittedSnapshot)
        {
            // Filters on PermissionName only, so it returns every option row for that permission.
            QueryParameterList queryParameters = new QueryParameterList();
            queryParameters.UncommittedSnapshot = uncommittedSnapshot;

            queryParameters.AddClauseParameter("PermissionName", permissionName);
            
            return Fetch(adapter, queryParameters);
        }
        

    }
}
#endregion

#region USysSecurityParameter model
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Serializable entity for one security parameter row, keyed by the Int32 ParameterID alone.
    /// Every other column is nullable and has a Value companion hidden from binding.
    /// </summary>
    [Serializable()]
    public class USysSecurityParameterItem : EntityItem
    {        
        #region Column name constants
        public const string ParameterIDFieldID = "ParameterID";
        public const string PermissionNameFieldID = "PermissionName";
        public const string RuleNameFieldID = "RuleName";
        public const string UserTypeFieldID = "UserType";
        public const string UserNameFieldID = "UserName";
        public const string CompareOperatorFieldID = "CompareOperator";
        public const string CompareValueFieldID = "CompareValue";
        public const string CompareValue2FieldID = "CompareValue2";
        public const string TimestampFieldID = "Timestamp";
        #endregion

        #region Constructors
        /// <summary>
        /// There is no key constructor. Callers set ParameterID through its property, as Delete
        /// does.
        /// </summary>
        public USysSecurityParameterItem() : base()
        {
        }

        public USysSecurityParameterItem(USysSecurityParameterItem source)
        {
            Clone(source);
        }
        #endregion

        #region Table Properties
        /// <summary>
        /// The single key column. It is read with GetInt32 and used as the only clause parameter in
        /// Fetch and the only value set in Delete.
        /// </summary>
        public Int32 ParameterID
        {
            get
            {
                return base.GetInt32(ParameterIDFieldID);
            }
            set
            {
                this[ParameterIDFieldID] = value;
            }
        }

        public string PermissionName
        {
            get
            {
                // Read as a nullable string, unlike PermissionName in USysSecurityOptionsItem,
                // where it is part of the key and read with GetString.
                return base.GetNullableString(PermissionNameFieldID);
            }
            set
            {
                this[PermissionNameFieldID] = value;
            }
        }

        [HiddenForDataBinding,Browsable(false)]
        public string PermissionNameValue
        {
            get
            {
                return base.GetString(PermissionNameFieldID);                
            }
        }

        public string RuleName
        {
            get
            {
                return base.GetNullableString(RuleNameFieldID);
            }
            set
            {
                this[RuleNameFieldID] = value;
            }
        }

        [HiddenForDataBinding,Browsable(false)]
        public string RuleNameValue
        {
            get
            {
                return base.GetString(RuleNameFieldID);                
            }
        }

        /// <summary>
        /// Nullable here, while the same column name is a non-nullable key part in
        /// USysSecurityFormRestrictionsItem.
        /// </summary>
        public Int16? UserType
        {
            get
            {
                return base.GetNullableInt16(UserTypeFieldID);
            }
            set
            {
                this[UserTypeFieldID] = value;
            }
        }

        [HiddenForDataBinding,Browsable(false)]
        public Int16 UserTypeValue
        {
            get
            {
                return base.GetInt16(UserTypeFieldID);                
            }
        }

        public string UserName
        {
            get
            {
                return base.GetNullableString(UserNameFieldID);
            }
            set
            {
                this[UserNameFieldID] = value;
            }
        }

        [HiddenForDataBinding,Browsable(false)]
        public string UserNameValue
        {
            get
            {
                return base.GetString(UserNameFieldID);                
            }
        }

        /// <summary>
        /// Nullable Int16 operator code. CompareOperatorValue reads the same column through
        /// GetInt16.
        /// </summary>
        public Int16? CompareOperator
        {
            get
            {
                return base.GetNullableInt16(CompareOperatorFieldID);
            }
            set
            {
                this[CompareOperatorFieldID] = value;
            }
        }

        [HiddenForDataBinding,Browsable(false)]
        public Int16 CompareOperatorValue
        {
            get
            {
                return base.GetInt16(CompareOperatorFieldID);                
            }
        }

        /// <summary>
        /// CompareValue and CompareValue2 are both stored as strings, whatever kind of value they
        /// are compared against.
        /// </summary>
        public string CompareValue
        {
            get
            {
                return base.GetNullableString(CompareValueFieldID);
            }
            set
            {
                this[CompareValueFieldID] = value;
            }
        }

        [HiddenForDataBinding,Browsable(false)]
        public string CompareValueValue
        {
            get
            {
                return base.GetString(CompareValueFieldID);                
            }
        }

        public string CompareValue2
        {
            get
            {
                return base.GetNullableString(CompareValue2FieldID);
            }
            set
            {
                this[CompareValue2FieldID] = value;
            }
        }

        [HiddenForDataBinding,Browsable(false)]
        public string CompareValue2Value
        {
            get
            {
                return base.GetString(CompareValue2FieldID);                
            }
        }

        [HiddenForDataBinding,Browsable(false)]
        public byte[] Timestamp
        {
            get
            {
                return base.GetBytes(TimestampFieldID);
            }
            set
            {
                this[TimestampFieldID] = value;
            }
        }
        #endregion

        #region Overrides of DataRecord

        /// <summary>
        /// Represents the type of the <see cref="T:DataRecord"/> implementing class.
        /// </summary>
        public override Type EntityType
        {
            get
            {
                return typeof (USysSecurityParameterItem);
            }
        }

        #endregion
        
    #region Create and Fetch and Delete methods
        /// <summary>
        /// Unlike the other Create methods, this one sets no key. ParameterID is left for the
        /// caller to assign before the item is used by key.
        /// </summary>
        public static USysSecurityParameterItem Create(IEntityAdapter adapter)
        {
            return new USysSecurityParameterItem() { Adapter = adapter};
        }

        public  static USysSecurityParameterItem Fetch(
            IEntityAdapter adapter, 
            int parameterID)
        {
            return Fetch(adapter, parameterID, false);
        }

        /// <summary>
        /// ParameterID is the only clause parameter, so the filter names at most one row.
        /// </summary>
        public  static USysSecurityParameterItem Fetch(
            IEntityAdapter adapter, 
            int parameterID, 
            bool uncommittedSnapshot)
        {
            QueryParameterList queryParameters = new QueryParameterList();
            queryParameters.UncommittedSnapshot = uncommittedSnapshot;

            queryParameters.AddClauseParameter(ParameterIDFieldID, parameterID);
            return Fetch(adapter, queryParameters);
        }

        public static USysSecurityParameterItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<USysSecurityParameterItem>(parameters);
        }
        
        /// <summary>
        /// Builds a blank item, sets only ParameterID and passes it to TryDelete, returning the
        /// IsSucceeded flag.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, int parameterID)
        {
            USysSecurityParameterItem entity = new USysSecurityParameterItem();
            entity.ParameterID = parameterID;
            return adapter.TryDelete(entity).IsSucceeded;
        }
        #endregion
            
                
        #region Overrides of EntityItem

        /// <summary>
        /// Empty because this item has no child collections.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }

        #endregion

    }
}
#endregion

#region USysSecurityParameter model
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Serializable collection of security parameters. It adds a FindItem by ParameterID and a
    /// fetch filtered on PermissionName and RuleName.
    /// </summary>
    [Serializable()]
    public class USysSecurityParameterSet : EntitySet<USysSecurityParameterItem>
    {
        public USysSecurityParameterSet() : base()
        {
        }

        #region Overrides of EntityCollection

        /// <summary>
        /// The type of entity held in the collection.
        /// </summary>
        public override Type EntityType
        {
            get
            {
                return typeof (USysSecurityParameterItem);
            }
        }
        #endregion

        #region Fetching methods
        public static USysSecurityParameterSet Fetch(IEntityAdapter adapter)
        {
            return Fetch(adapter, false);
        }

        public static USysSecurityParameterSet Fetch(IEntityAdapter adapter,
                                    bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;

            return Fetch(adapter, parameters);
        }

        public static USysSecurityParameterSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<USysSecurityParameterSet>(parameters);
        }
        #endregion

        #region Entity manipulation methods

        /// <summary>
        /// Uses the single-column FindFirst overload with the item's ParameterID constant,
        /// searching only the loaded items.
        /// </summary>
        public USysSecurityParameterItem FindItem(
            int parameterID)
        {
            return FindFirst(USysSecurityParameterItem.ParameterIDFieldID, parameterID);
        }
      
        #endregion
    
    /// <summary>
    /// Fetches the entity data collection related to one instance of 
    /// <see cref="USysSecurityParameterItem" />
    /// by foreign key values as defined in relationship <b>FK_USysSecurityParameter</b>.
    /// </summary>
    /// <param name="adapter">The <see cref="IEntityAdapter" /> to use in
    /// exceuting the query.</param>
    /// <param name="permissionName">Value of PermissionName to match.</param>
    /// <param name="ruleName">Value of RuleName to match.</param>
    /// <param name="uncommittedSnapshot">Value of <b>true</b> to read uncommitted data.</param>
    public static USysSecurityParameterSet Fetch(
        IEntityAdapter adapter,
        string permissionName, 
        string ruleName, 
        bool uncommittedSnapshot)
    {
        // Filters on PermissionName and RuleName together, so every user and compare row for that
        // permission and rule is returned.
        QueryParameterList queryParameters = new QueryParameterList();
        queryParameters.UncommittedSnapshot = uncommittedSnapshot;

        queryParameters.AddClauseParameter("PermissionName", permissionName);
        queryParameters.AddClauseParameter("RuleName", ruleName);
            
        return Fetch(adapter, queryParameters);
    }
        

    }
}
#endregion
