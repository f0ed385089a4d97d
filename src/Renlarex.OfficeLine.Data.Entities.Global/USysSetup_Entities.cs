using System;
using System.ComponentModel;
using System.Data;

using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Global
{
	/// <summary>
	/// Entity item for Global_USysSetup
	/// </summary>
	[Serializable]
	public class USysSetupItem : EntityItem
	{
		/// <summary>
		/// Field identifier for Tree
		/// </summary>
		public const string TreeFieldID = "Tree";
		/// <summary>
		/// Field identifier for Token
		/// </summary>
		public const string TokenFieldID = "Token";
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
		public USysSetupItem() : base() {}
		
		/// <summary>
		/// Initialize a new instance
		/// </summary>
		/// <param name="tree">initial value for Tree.</param>
		/// <param name="token">initial value for Token.</param>
		/// <param name="property">initial value for Property.</param>
		public USysSetupItem(string tree, string token, string property) : base()
		{
			// Tree, Token and Property together form the three-part key; all three are needed to
			// address one setting row.
			Tree = tree;
			Token = token;
			Property = property;
		}
		
		/// <summary>
		/// Initialize a new instance
		/// </summary>
		/// <param name="source">Item to clone</param>
		public USysSetupItem(USysSetupItem source) : base()
		{
			// Copies field values from the source through the base class rather than sharing the
			// instance.
			Clone(source);
		}
		
		/// <summary>
		/// Gets or sets the value of the Tree field.
		/// </summary>
		public string Tree
		{
			get { return base.GetString(TreeFieldID); }
			set { this[TreeFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the value of the Token field.
		/// </summary>
		public string Token
		{
			get { return base.GetString(TokenFieldID); }
			set { this[TokenFieldID] = value; }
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
			// Value may be absent; this returns null in that case, while ValueValue returns the
			// base class default for a missing string.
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
			// Timestamp is raw bytes hidden from data binding and the property grid, so it travels
			// with the item without being displayed.
			get { return base.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
			
		/// <summary>
		/// Retrieves the System.Type of this entity
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(USysSetupItem); }
		}

		#region Static methods

		/// <summary>
		/// Create a new item instance for an entity
		/// </summary>
		/// <param name="adapter">The adapter instance to attach to the new item.</param>
		/// <param name="tree">The Tree to assign.</param>
		/// <param name="token">The Token to assign.</param>
		/// <param name="property">The Property to assign.</param>
		/// <returns>A new item instance associated with the adapter.</returns>
		public static USysSetupItem Create(IEntityAdapter adapter, string tree, string token, string property)
		{
			// Only the three key fields are set; Value and Timestamp stay unset until assigned or
			// loaded.
			USysSetupItem item = new USysSetupItem(tree, token, property);
			item.Adapter = adapter;
			return item;
		}

		/// <summary>
		/// Fetch an item instance from the data source
		/// </summary>
		/// <param name="adapter">The adapter to use for the operation.</param>
		/// <param name="tree">The Tree.</param>
		/// <param name="token">The Token.</param>
		/// <param name="property">The Property.</param>
		/// <returns>A new item instance associated with the adapter, or null on failure.</returns>
		public static USysSetupItem Fetch(IEntityAdapter adapter, string tree, string token, string property)
		{
			// Defaults to a committed read; the overload below can allow uncommitted data.
			return Fetch(adapter, tree, token, property, false);
		}

		/// <summary>
		/// Fetch an item instance from the data source
		/// </summary>
		/// <param name="adapter">The adapter to use for the operation.</param>
		/// <param name="tree">The Tree.</param>
		/// <param name="token">The Token.</param>
		/// <param name="property">The Property.</param>
		/// <param name="uncommittedSnapshot">Value to indicate whether to use uncommited operations.</param>
		/// <returns>A new item instance associated with the adapter, or null on failure.</returns>
		public static USysSetupItem Fetch(IEntityAdapter adapter, string tree, string token, string property, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// All three key parts are added as equality clauses, so a setting is found only when
			// Tree, Token and Property all match; otherwise the result is null.
			parameters.AddClauseParameter(USysSetupItem.TreeFieldID, tree);
			parameters.AddClauseParameter(USysSetupItem.TokenFieldID, token);
			parameters.AddClauseParameter(USysSetupItem.PropertyFieldID, property);
			
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Fetches a data item from the data source
		/// </summary>
		/// <param name="adapter">The adapter to use for the request.</param>
		/// <param name="parameters">The parameters for the request.</param>
		/// <returns>A new item instance capable of fetching the item from the data source, or null on error.</returns>
		public static USysSetupItem Fetch(
			IEntityAdapter adapter,
			QueryParameterList parameters)
		{
			// The adapter owns the query; a null result means no match or an error, and this
			// return value does not say which.
			return adapter.Fetch<USysSetupItem>(parameters);
		}
			
		/// <summary>
		/// Deletes a USysSetup entity from the database 
		/// </summary>
		/// <param name="adapter">The entity adapter to use for the operation.</param>
		/// <param name="tree">The Tree.</param>
		/// <param name="token">The Token.</param>
		/// <param name="property">The Property.</param>
		/// <returns>Returns true if the record is successfully deleted from the data source.</returns>
		public static bool Delete(IEntityAdapter adapter, string tree, string token, string property)
		{
			// Deletion needs only the three key parts, so no prior fetch is made and Timestamp is
			// left unset.
			USysSetupItem removeItem = new USysSetupItem(tree, token, property);
			// A false result covers both a missing row and a failed delete.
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
	/// Entity set for Global_USysSetup
	/// </summary>
	[Serializable]
	public class USysSetupSet : EntitySet<USysSetupItem>
	{	
		/// <summary>
		/// Initialize a new instance of USysSetupSet.
		/// </summary>
		public USysSetupSet() : base() {}
		
		/// <summary>
		/// Retrieves the System.Type of this entity
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(USysSetupItem); }
		}
		
		#region Static methods
		
		/// <summary>
		/// Fetches a data set from the data source
		/// </summary>
		/// <param name="adapter">The entity adapter to use for the operation.</param>
		/// <returns>Returns the fetched data set, or null on error</returns>
		public static USysSetupSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter, false);
		}
		
		/// <summary>
		/// Fetches a data set from the data source
		/// </summary>
		/// <param name="adapter">The entity adapter to use for the operation.</param>
		/// <param name="uncommittedSnapshot">Value to indicate whether to use uncommited operations.</param>
		/// <returns>Returns the fetched data set, or null on error</returns>
		public static USysSetupSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// With no clause parameters every setting row is fetched.
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Fetches a data set from the data source
		/// </summary>
		/// <param name="adapter">The entity adapter to use for the operation.</param>
		/// <param name="parameters">The parameters to use when running the operation.</param>
		/// <returns>Returns the fetched data set, or null on error</returns>
		public static USysSetupSet Fetch(
			IEntityAdapter adapter,
			QueryParameterList parameters)
		{
			return adapter.Fetch<USysSetupSet>(parameters);
		}
		
		#endregion
		#region Additional instance methods and properties

		/// <summary>
		/// Locates an item in the set that matches the specified key data.
		/// </summary>
		/// <param name="tree">The Tree.</param>
		/// <param name="token">The Token.</param>
		/// <param name="property">The Property.</param>
		public USysSetupItem FindItem(string tree, string token, string property)
		{
			// Matches all three key parts against the items already loaded in this set, with no
			// database access.
			PredicatePropertyCollection values = new PredicatePropertyCollection();
			values.AddEquals(USysSetupItem.TreeFieldID, tree);
			values.AddEquals(USysSetupItem.TokenFieldID, token);
			values.AddEquals(USysSetupItem.PropertyFieldID, property);
			
			// Returns the first item matching all three parts, or null when none does.
			return FindFirst(values);
		}
		
		#endregion
	}
}
