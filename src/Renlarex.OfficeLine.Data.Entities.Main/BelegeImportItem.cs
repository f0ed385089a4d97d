using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{

#pragma warning disable 1591

    /// <summary>
    /// <para>Represents a strongly typed entity that maps to the database table Belege_Import.</para>
    /// </summary>
	[Serializable]
	public class BelegeImportItem : EntityItem
	{
		/// <summary>This const represents the ELNELIA.NET entity field identifier for the field ImportID</summary>
		public const string ImportIDFieldID = "ImportID";
		/// <summary>This const represents the ELNELIA.NET entity field identifier for the field Mandant</summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>This const represents the ELNELIA.NET entity field identifier for the field Bezeichnung</summary>
		public const string BezeichnungFieldID = "Bezeichnung";
		/// <summary>This const represents the ELNELIA.NET entity field identifier for the field Datum</summary>
		public const string DatumFieldID = "Datum";
		/// <summary>This const represents the ELNELIA.NET entity field identifier for the field Timestamp</summary>
		public const string TimestampFieldID = "Timestamp";
		
		/// <summary>
		/// This constructor creates a new instance of this item, resulting in a transient entity.
		/// </summary>
	    public BelegeImportItem()
	    {}
	    
	    /// <summary>
		/// This constructor creates a new instance of this item, resulting in a transient entity.
		/// </summary>
		/// <param name="importID">value for field ImportID</param>
		/// <param name="mandant">value for field Mandant</param>
		public BelegeImportItem(int importID, short mandant)
		{
			// ImportID and Mandant together are the key used by Fetch, Delete and FindItem.
			this.ImportID = importID;
			this.Mandant = mandant;
		}
		
	    /// <summary>
		/// This constructor creates a new instance of this item, resulting in a transient entity.
		/// </summary>
		/// <param name="source">BelegeImportItem object to clone from</param>
		public BelegeImportItem(BelegeImportItem source)
		{
			// Copies all fields of the source, including its key and Timestamp.
			this.Clone(source);

			// ImportID is reset to 0 so the copy does not carry the source's key; Mandant is kept.
			this.ImportID = 0;
		}
		
		/// <summary>
		/// This property represents the strongly typed value for BelegeImportItem.ImportID.
		/// </summary>
		public int ImportID
		{
			get
			{ 
				return this.GetInt32(BelegeImportItem.ImportIDFieldID); 
			}
			set
			{
				this[BelegeImportItem.ImportIDFieldID] = value;
			}
		}
		
		/// <summary>
		/// This property represents the strongly typed value for BelegeImportItem.Mandant.
		/// </summary>
		public short Mandant
		{
			get
			{ 
				return this.GetInt16(BelegeImportItem.MandantFieldID); 
			}
			set
			{
				this[BelegeImportItem.MandantFieldID] = value;
			}
		}
		
		/// <summary>
		/// This property represents the strongly typed value for BelegeImportItem.Bezeichnung.
		/// </summary>
		public string Bezeichnung
		{
			get
			{ 
				// May be null; BezeichnungValue reads the same field without the nullable getter.
				return this.GetNullableString(BelegeImportItem.BezeichnungFieldID); 
			}
			set
			{
				this[BelegeImportItem.BezeichnungFieldID] = value;
			}
		}

		/// <summary>
		/// This property represents the strongly typed value for BelegeImportItem.BezeichnungValue.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string BezeichnungValue
		{
			get
			{ 
				return this.GetString(BelegeImportItem.BezeichnungFieldID); 
			}
		}
		
		/// <summary>
		/// This property represents the strongly typed value for BelegeImportItem.Datum.
		/// </summary>
		public DateTime Datum
		{
			get
			{ 
				// Datum is a plain DateTime with no nullable variant, so this record type expects
				// it to always be set.
				return this.GetDateTime(BelegeImportItem.DatumFieldID); 
			}
			set
			{
				this[BelegeImportItem.DatumFieldID] = value;
			}
		}
		
		/// <summary>
		/// This property represents the strongly typed value for BelegeImportItem.Timestamp.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get
			{ 
				return this.GetBytes(BelegeImportItem.TimestampFieldID); 
			}
			set
			{
				this[BelegeImportItem.TimestampFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the System.Type of this item.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(BelegeImportItem);
			}
		}

		/// <summary>
		/// Creates a new, unpersisted BelegeImportItem instance.
		/// </summary>
		/// <param name="adapter">Adapter that should be used to fetch the underlying object.</param>
		/// <returns>A new instance of the item corresponding to the primary key fields containing
		/// the values specified in the <b>primaryKeyFieldValues</b> argument.</returns>
		public static BelegeImportItem Create(IEntityAdapter adapter, int importID, short mandant)
		{
			// Creates the record in memory only; it is not stored until the adapter saves it.
			return new BelegeImportItem(importID, mandant) { Adapter = adapter };
		}

		/// <summary>Retrieves an instance from the data source through the specified adapter.</summary>
		/// <param name="adapter">Adapter that should be used to fetch the underlying object.</param>
		/// <returns>An entity item of the fetched data.</returns>
		/// <exception cref="System.Collections.Generic.KeyNotFoundException">Thrown when the input primary keys identify an entity which doesn't exist in the data source.</exception>
		/// <exception cref="Renlarex.Core.ExceptionManagement.ErrorException">Thrown when the there is another fetch error.</exception>
		public static BelegeImportItem Fetch(IEntityAdapter adapter, int importID, short mandant)
		{
			return Fetch(adapter, importID, mandant, false);
		}

		/// <summary>Retrieves an instance from the data source through the specified adapter.</summary>
		/// <param name="adapter">Adapter that should be used to fetch the underlying object.</param>
		/// <param name="uncommittedSnapshot">Indicates whether the current transaction can read a version of the read data that is not committed yet (use this 
		///     flag current for transaction isolation levels).</param>
		/// <returns>An entity item of the fetched data.</returns>
		/// <exception cref="System.Collections.Generic.KeyNotFoundException">Thrown when the input primary keys identify an entity which doesn't exist in the data source.</exception>
		/// <exception cref="Renlarex.Core.ExceptionManagement.ErrorException">Thrown when the there is another fetch error.</exception>
		public static BelegeImportItem Fetch(IEntityAdapter adapter, int importID, short mandant, bool uncommittedSnapshot)
		{
    		QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// Both key fields are required, so the query names exactly one record; a missing one
			// throws KeyNotFoundException.
			queryParameters.AddClauseParameter(BelegeImportItem.ImportIDFieldID, importID);
			queryParameters.AddClauseParameter(BelegeImportItem.MandantFieldID, mandant);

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
		public static BelegeImportItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<BelegeImportItem>(parameters);
		}

		/// <summary>
		/// Deletes an existing instance from the data source through the specified adapter.
		/// </summary>
		/// <param name="adapter">Adapter that should be used to fetch the underlying object.</param>
		/// <param name="importID">Input argument for entity field ImportID.</param>
		/// <param name="mandant">Input argument for entity field Mandant.</param>
		public static bool Delete(IEntityAdapter adapter, int importID, short mandant)
		{
		    // A key-only item is enough for the delete, so the record is not loaded first.
		    BelegeImportItem tempBelegeImport = new BelegeImportItem(importID, mandant);
			// Returns false when the delete does not succeed instead of throwing.
			return adapter.TryDelete(tempBelegeImport).IsSucceeded;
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
