using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{

#pragma warning disable 1591

    /// <summary>
    /// <para>Represents a strongly typed entity that maps to the database table Belege_ImportFehler.</para>
    /// </summary>
	[Serializable]
	public class BelegeImportFehlerItem : EntityItem
	{
		/// <summary>This const represents the ELNELIA.NET entity field identifier for the field ItemID</summary>
		public const string ItemIDFieldID = "ItemID";
		/// <summary>This const represents the ELNELIA.NET entity field identifier for the field Mandant</summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>This const represents the ELNELIA.NET entity field identifier for the field DocID</summary>
		public const string DocIDFieldID = "DocID";
		/// <summary>This const represents the ELNELIA.NET entity field identifier for the field Grund</summary>
		public const string GrundFieldID = "Grund";
		/// <summary>This const represents the ELNELIA.NET entity field identifier for the field Fehlertext</summary>
		public const string FehlertextFieldID = "Fehlertext";
		/// <summary>This const represents the ELNELIA.NET entity field identifier for the field Item</summary>
		public const string ItemFieldID = "Item";
		/// <summary>This const represents the ELNELIA.NET entity field identifier for the field NodeTree</summary>
		public const string NodeTreeFieldID = "NodeTree";
		/// <summary>This const represents the ELNELIA.NET entity field identifier for the field Timestamp</summary>
		public const string TimestampFieldID = "Timestamp";
		
		/// <summary>
		/// This constructor creates a new instance of this item, resulting in a transient entity.
		/// </summary>
	    public BelegeImportFehlerItem()
	    {}
	    
	    /// <summary>
		/// This constructor creates a new instance of this item, resulting in a transient entity.
		/// </summary>
		/// <param name="itemID">value for field ItemID</param>
		/// <param name="mandant">value for field Mandant</param>
		public BelegeImportFehlerItem(int itemID, short mandant)
		{
			// ItemID and Mandant together are the key used by Fetch, Delete and FindItem.
			this.ItemID = itemID;
			this.Mandant = mandant;
		}
		
	    /// <summary>
		/// This constructor creates a new instance of this item, resulting in a transient entity.
		/// </summary>
		/// <param name="source">BelegeImportFehlerItem object to clone from</param>
		public BelegeImportFehlerItem(BelegeImportFehlerItem source)
		{
			// Unlike the other clone constructors in this group, ItemID is not reset here, so the
			// copy keeps the source's full key until the caller changes it.
			this.Clone(source);
		}
		
		/// <summary>
		/// This property represents the strongly typed value for BelegeImportFehlerItem.ItemID.
		/// </summary>
		public int ItemID
		{
			get
			{ 
				return this.GetInt32(BelegeImportFehlerItem.ItemIDFieldID); 
			}
			set
			{
				this[BelegeImportFehlerItem.ItemIDFieldID] = value;
			}
		}
		
		/// <summary>
		/// This property represents the strongly typed value for BelegeImportFehlerItem.Mandant.
		/// </summary>
		public short Mandant
		{
			get
			{ 
				return this.GetInt16(BelegeImportFehlerItem.MandantFieldID); 
			}
			set
			{
				this[BelegeImportFehlerItem.MandantFieldID] = value;
			}
		}
		
		/// <summary>
		/// This property represents the strongly typed value for BelegeImportFehlerItem.DocID.
		/// </summary>
		public int? DocID
		{
			get
			{ 
				// A null DocID means no document id is stored; DocIDValue gives a plain int and
				// cannot express that.
				return this.GetNullableInt32(BelegeImportFehlerItem.DocIDFieldID); 
			}
			set
			{
				this[BelegeImportFehlerItem.DocIDFieldID] = value;
			}
		}

		/// <summary>
		/// This property represents the strongly typed value for BelegeImportFehlerItem.DocIDValue.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int DocIDValue
		{
			get
			{ 
				// Reads the same field as DocID without a null case; use it only where a value is
				// known to exist.
				return this.GetInt32(BelegeImportFehlerItem.DocIDFieldID); 
			}
		}
		
		/// <summary>
		/// This property represents the strongly typed value for BelegeImportFehlerItem.Grund.
		/// </summary>
		public short? Grund
		{
			get
			{ 
				// Grund is a nullable short; GrundValue reads the same field without the null
				// case.
				return this.GetNullableInt16(BelegeImportFehlerItem.GrundFieldID); 
			}
			set
			{
				this[BelegeImportFehlerItem.GrundFieldID] = value;
			}
		}

		/// <summary>
		/// This property represents the strongly typed value for BelegeImportFehlerItem.GrundValue.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short GrundValue
		{
			get
			{ 
				return this.GetInt16(BelegeImportFehlerItem.GrundFieldID); 
			}
		}
		
		/// <summary>
		/// This property represents the strongly typed value for BelegeImportFehlerItem.Fehlertext.
		/// </summary>
		public string Fehlertext
		{
			get
			{ 
				// The text may be null; FehlertextValue reads the same field without the nullable
				// getter.
				return this.GetNullableString(BelegeImportFehlerItem.FehlertextFieldID); 
			}
			set
			{
				this[BelegeImportFehlerItem.FehlertextFieldID] = value;
			}
		}

		/// <summary>
		/// This property represents the strongly typed value for BelegeImportFehlerItem.FehlertextValue.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string FehlertextValue
		{
			get
			{ 
				return this.GetString(BelegeImportFehlerItem.FehlertextFieldID); 
			}
		}
		
		/// <summary>
		/// This property represents the strongly typed value for BelegeImportFehlerItem.Item.
		/// </summary>
		public string Item
		{
			get
			{ 
				// This Item property is a stored string field and not the record itself.
				return this.GetNullableString(BelegeImportFehlerItem.ItemFieldID); 
			}
			set
			{
				this[BelegeImportFehlerItem.ItemFieldID] = value;
			}
		}

		/// <summary>
		/// This property represents the strongly typed value for BelegeImportFehlerItem.ItemValue.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ItemValue
		{
			get
			{ 
				return this.GetString(BelegeImportFehlerItem.ItemFieldID); 
			}
		}
		
		/// <summary>
		/// This property represents the strongly typed value for BelegeImportFehlerItem.NodeTree.
		/// </summary>
		public string NodeTree
		{
			get
			{ 
				// NodeTree may be null; NodeTreeValue reads the same field without the nullable
				// getter.
				return this.GetNullableString(BelegeImportFehlerItem.NodeTreeFieldID); 
			}
			set
			{
				this[BelegeImportFehlerItem.NodeTreeFieldID] = value;
			}
		}

		/// <summary>
		/// This property represents the strongly typed value for BelegeImportFehlerItem.NodeTreeValue.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string NodeTreeValue
		{
			get
			{ 
				return this.GetString(BelegeImportFehlerItem.NodeTreeFieldID); 
			}
		}
		
		/// <summary>
		/// This property represents the strongly typed value for BelegeImportFehlerItem.Timestamp.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get
			{ 
				return this.GetBytes(BelegeImportFehlerItem.TimestampFieldID); 
			}
			set
			{
				this[BelegeImportFehlerItem.TimestampFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the System.Type of this item.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(BelegeImportFehlerItem);
			}
		}

		/// <summary>
		/// Creates a new, unpersisted BelegeImportFehlerItem instance.
		/// </summary>
		/// <param name="adapter">Adapter that should be used to fetch the underlying object.</param>
		/// <returns>A new instance of the item corresponding to the primary key fields containing
		/// the values specified in the <b>primaryKeyFieldValues</b> argument.</returns>
		public static BelegeImportFehlerItem Create(IEntityAdapter adapter, int itemID, short mandant)
		{
			// Creates the record in memory only; it is not stored until the adapter saves it.
			return new BelegeImportFehlerItem(itemID, mandant) { Adapter = adapter };
		}

		/// <summary>Retrieves an instance from the data source through the specified adapter.</summary>
		/// <param name="adapter">Adapter that should be used to fetch the underlying object.</param>
		/// <returns>An entity item of the fetched data.</returns>
		/// <exception cref="System.Collections.Generic.KeyNotFoundException">Thrown when the input primary keys identify an entity which doesn't exist in the data source.</exception>
		/// <exception cref="Renlarex.Core.ExceptionManagement.ErrorException">Thrown when the there is another fetch error.</exception>
		public static BelegeImportFehlerItem Fetch(IEntityAdapter adapter, int itemID, short mandant)
		{
			return Fetch(adapter, itemID, mandant, false);
		}

		/// <summary>Retrieves an instance from the data source through the specified adapter.</summary>
		/// <param name="adapter">Adapter that should be used to fetch the underlying object.</param>
		/// <param name="uncommittedSnapshot">Indicates whether the current transaction can read a version of the read data that is not committed yet (use this 
		///     flag current for transaction isolation levels).</param>
		/// <returns>An entity item of the fetched data.</returns>
		/// <exception cref="System.Collections.Generic.KeyNotFoundException">Thrown when the input primary keys identify an entity which doesn't exist in the data source.</exception>
		/// <exception cref="Renlarex.Core.ExceptionManagement.ErrorException">Thrown when the there is another fetch error.</exception>
		public static BelegeImportFehlerItem Fetch(IEntityAdapter adapter, int itemID, short mandant, bool uncommittedSnapshot)
		{
    		QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// Both key fields are required, so the query names exactly one record; a missing one
			// throws KeyNotFoundException.
			queryParameters.AddClauseParameter(BelegeImportFehlerItem.ItemIDFieldID, itemID);
			queryParameters.AddClauseParameter(BelegeImportFehlerItem.MandantFieldID, mandant);

			return Fetch(adapter, queryParameters);
		}

		/// <summary>
		/// Retrieves an instance from the data source through the specified adapter.
		/// </summary>
		/// <param name="adapter">Adapter that should be used to fetch the underlying object.</param>
		/// <param name="parameters">Additional query parameters and needed options to fetch the underlying object.</param>
		/// <returns>An entity item of the fetched data.</returns>
		/// <exception cref="System.Collections.Generic.KeyNotFoundException">Thrown when the input primary keys identify an entity which doesn't exist in the data source.</exception>
		/// <exception cref="Renlarex.Core.ExceptionManagement.ErrorException">Thrown when the there is another fetch error.</exception>
		public static BelegeImportFehlerItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<BelegeImportFehlerItem>(parameters);
		}

		/// <summary>
		/// Deletes an existing instance from the data source through the specified adapter.
		/// </summary>
		/// <param name="adapter">Adapter that should be used to fetch the underlying object.</param>
		/// <param name="itemID">Input argument for entity field ItemID.</param>
		/// <param name="mandant">Input argument for entity field Mandant.</param>
		public static bool Delete(IEntityAdapter adapter, int itemID, short mandant)
		{
		    // A key-only item is enough for the delete, so the record is not loaded first.
		    BelegeImportFehlerItem tempBelegeImportFehler = new BelegeImportFehlerItem(itemID, mandant);
			// Returns false when the delete does not succeed instead of throwing.
			return adapter.TryDelete(tempBelegeImportFehler).IsSucceeded;
		}

		/// <summary>
		/// Left empty, so changes to a child entity are not carried into this item.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
#pragma warning restore 1591
}
