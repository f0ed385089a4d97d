using System;
using System.ComponentModel;
using System.Data;

using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Global
{
	/// <summary>
	/// Entity item for Global_Ticket
	/// </summary>
	[Serializable]
	public class TicketItem : EntityItem
	{
		/// <summary>
		/// Field identifier for User
		/// </summary>
		public const string UserFieldID = "User";
		/// <summary>
		/// Field identifier for Property
		/// </summary>
		public const string PropertyFieldID = "Property";
		/// <summary>
		/// Field identifier for Value
		/// </summary>
		public const string ValueFieldID = "Value";
		/// <summary>
		/// Field identifier for Timestamp
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
	
		/// <summary>
		/// Initialize a new instance
		/// </summary>
		public TicketItem() : base() {}
		
		/// <summary>
		/// Initialize a new instance
		/// </summary>
		/// <param name="user">initial value for User.</param>
		/// <param name="property">initial value for Property.</param>
		public TicketItem(string user, string property) : base()
		{
			// User and Property together form the key that Fetch, Delete and FindItem match on, so
			// an item built here can address one stored row without any other field set.
			User = user;
			Property = property;
		}
		
		/// <summary>
		/// Initialize a new instance
		/// </summary>
		/// <param name="source">Item to clone</param>
		public TicketItem(TicketItem source) : base()
		{
			// Copies field values from the source through the base class rather than sharing the
			// instance, so later changes to this item go through its own field store.
			Clone(source);
		}
		
		/// <summary>
		/// Gets or sets the value of the User field.
		/// </summary>
		public string User
		{
			get { return base.GetString(UserFieldID); }
			set { this[UserFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the value of the Property field.
		/// </summary>
		public string Property
		{
			get { return base.GetString(PropertyFieldID); }
			set { this[PropertyFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the value of the Value field.
		/// </summary>
		public string Value
		{
			// Value may be absent; this getter returns null in that case, while ValueValue below
			// returns the base class default for a missing string instead.
			get { return base.GetNullableString(ValueFieldID); }
			set { this[ValueFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the underlying value of the Value field, or the system default value if null.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ValueValue
		{
			get { return base.GetString(ValueFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value of the Timestamp field.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Byte[] Timestamp
		{
			// Timestamp is carried as raw bytes and hidden from data binding and the property
			// grid, so it travels with the item without being shown or edited in bound views.
			get { return base.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
			
		/// <summary>
		/// Retrieves the System.Type of this entity
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(TicketItem); }
		}

		#region Static methods

		/// <summary>
		/// Create a new item instance for an entity
		/// </summary>
		/// <param name="adapter">The adapter instance to attach to the new item.</param>
		/// <param name="user">The User to assign.</param>
		/// <param name="property">The Property to assign.</param>
		/// <returns>A new item instance associated with the adapter.</returns>
		public static TicketItem Create(IEntityAdapter adapter, string user, string property)
		{
			// The item is built with only its key fields; Value and Timestamp stay unset until the
			// caller assigns them or the adapter fills them.
			TicketItem item = new TicketItem(user, property);
			item.Adapter = adapter;
			return item;
		}

		/// <summary>
		/// Fetch an item instance from the data source
		/// </summary>
		/// <param name="adapter">The adapter to use for the operation.</param>
		/// <param name="user">The User.</param>
		/// <param name="property">The Property.</param>
		/// <returns>A new item instance associated with the adapter, or null on failure.</returns>
		public static TicketItem Fetch(IEntityAdapter adapter, string user, string property)
		{
			// Defaults to a committed read; pass true to the overload below to allow reading
			// uncommitted data.
			return Fetch(adapter, user, property, false);
		}

		/// <summary>
		/// Fetch an item instance from the data source
		/// </summary>
		/// <param name="adapter">The adapter to use for the operation.</param>
		/// <param name="user">The User.</param>
		/// <param name="property">The Property.</param>
		/// <param name="uncommittedSnapshot">Value to indicate whether to use uncommited operations.</param>
		/// <returns>A new item instance associated with the adapter, or null on failure.</returns>
		public static TicketItem Fetch(IEntityAdapter adapter, string user, string property, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Both key fields are added as equality clauses, so the fetch targets exactly one User
			// and Property pair; the result is null when the adapter finds nothing or fails.
			parameters.AddClauseParameter(TicketItem.UserFieldID, user);
			parameters.AddClauseParameter(TicketItem.PropertyFieldID, property);
			
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Fetches a data item from the data source
		/// </summary>
		/// <param name="adapter">The adapter to use for the request.</param>
		/// <param name="parameters">The parameters for the request.</param>
		/// <returns>A new item instance capable of fetching the item from the data source, or null on error.</returns>
		public static TicketItem Fetch(
			IEntityAdapter adapter,
			QueryParameterList parameters)
		{
			// The adapter owns the query and mapping; a null result here means either no match or
			// an error, and callers cannot tell the two apart from this return value.
			return adapter.Fetch<TicketItem>(parameters);
		}
			
		/// <summary>
		/// Deletes a Ticket entity from the database 
		/// </summary>
		/// <param name="adapter">The entity adapter to use for the operation.</param>
		/// <param name="user">The User.</param>
		/// <param name="property">The Property.</param>
		/// <returns>Returns true if the record is successfully deleted from the data source.</returns>
		public static bool Delete(IEntityAdapter adapter, string user, string property)
		{
			// Deletion needs only the key, so a bare item carrying User and Property is enough; no
			// prior fetch is made and Timestamp is left unset.
			TicketItem removeItem = new TicketItem(user, property);
			// Failure is reported as false instead of an exception, so a missing row and a failed
			// delete look the same to the caller.
			return adapter.TryDelete(removeItem).IsSucceeded;
		}
		
		#endregion
			
		#region IEntityItem overrides

		/// <summary>
		/// Updates the constrained data for a child item.
		/// </summary>
		/// <param name="childEntity">The child item that is being persisted.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}
	
	/// <summary>
	/// Entity set for Global_Ticket
	/// </summary>
	[Serializable]
	public class TicketSet : EntitySet<TicketItem>
	{	
		/// <summary>
		/// Initialize a new instance of TicketSet.
		/// </summary>
		public TicketSet() : base() {}
		
		/// <summary>
		/// Retrieves the System.Type of this entity
		/// </summary>
		public override Type EntityType
		{
			// The set reports the item type, not its own type, so generic code can tell which
			// entity the set holds.
			get { return typeof(TicketItem); }
		}
		
		#region Static methods
		
		/// <summary>
		/// Fetches a data set from the data source
		/// </summary>
		/// <param name="adapter">The entity adapter to use for the operation.</param>
		/// <returns>Returns the fetched data set, or null on error</returns>
		public static TicketSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter, false);
		}
		
		/// <summary>
		/// Fetches a data set from the data source
		/// </summary>
		/// <param name="adapter">The entity adapter to use for the operation.</param>
		/// <param name="uncommittedSnapshot">Value to indicate whether to use uncommited operations.</param>
		/// <returns>Returns the fetched data set, or null on error</returns>
		public static TicketSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// With no clause parameters every row of the table is fetched.
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Fetches a data set from the data source
		/// </summary>
		/// <param name="adapter">The entity adapter to use for the operation.</param>
		/// <param name="parameters">The parameters to use when running the operation.</param>
		/// <returns>Returns the fetched data set, or null on error</returns>
		public static TicketSet Fetch(
			IEntityAdapter adapter,
			QueryParameterList parameters)
		{
			return adapter.Fetch<TicketSet>(parameters);
		}
		
		#endregion
		#region Additional instance methods and properties

		/// <summary>
		/// Locates an item in the set that matches the specified key data.
		/// </summary>
		/// <param name="user">The User.</param>
		/// <param name="property">The Property.</param>
		public TicketItem FindItem(string user, string property)
		{
			// FindItem searches only the rows already loaded into this set; it never queries the
			// data source.
			PredicatePropertyCollection values = new PredicatePropertyCollection();
			values.AddEquals(TicketItem.UserFieldID, user);
			values.AddEquals(TicketItem.PropertyFieldID, property);
			
			// Returns the first match, or null when no loaded item has both key values.
			return FindFirst(values);
		}
		
		#endregion
	}
}
