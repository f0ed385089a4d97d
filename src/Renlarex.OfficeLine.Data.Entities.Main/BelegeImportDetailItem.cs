using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{

#pragma warning disable 1591

    /// <summary>
    /// <para>Represents a strongly typed entity that maps to the database table Belege_ImportDetail.</para>
    /// </summary>
	[Serializable]
	public class BelegeImportDetailItem : EntityItem
	{
		/// <summary>This const represents the ELNELIA.NET entity field identifier for the field ItemID</summary>
		public const string ItemIDFieldID = "ItemID";
		/// <summary>This const represents the ELNELIA.NET entity field identifier for the field Mandant</summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>This const represents the ELNELIA.NET entity field identifier for the field IstVK</summary>
		public const string IstVKFieldID = "IstVK";
		/// <summary>This const represents the ELNELIA.NET entity field identifier for the field ExterneBelNr</summary>
		public const string ExterneBelNrFieldID = "ExterneBelNr";
		/// <summary>This const represents the ELNELIA.NET entity field identifier for the field ImportID</summary>
		public const string ImportIDFieldID = "ImportID";
		/// <summary>This const represents the ELNELIA.NET entity field identifier for the field BelID</summary>
		public const string BelIDFieldID = "BelID";
		/// <summary>This const represents the ELNELIA.NET entity field identifier for the field IstImportiert</summary>
		public const string IstImportiertFieldID = "IstImportiert";
		/// <summary>This const represents the ELNELIA.NET entity field identifier for the field IstKorrigiert</summary>
		public const string IstKorrigiertFieldID = "IstKorrigiert";
		/// <summary>This const represents the ELNELIA.NET entity field identifier for the field IstManuell</summary>
		public const string IstManuellFieldID = "IstManuell";
		/// <summary>This const represents the ELNELIA.NET entity field identifier for the field Timestamp</summary>
		public const string TimestampFieldID = "Timestamp";
		
		/// <summary>
		/// This constructor creates a new instance of this item, resulting in a transient entity.
		/// </summary>
	    public BelegeImportDetailItem()
	    {}
	    
	    /// <summary>
		/// This constructor creates a new instance of this item, resulting in a transient entity.
		/// </summary>
		/// <param name="itemID">value for field ItemID</param>
		/// <param name="mandant">value for field Mandant</param>
		public BelegeImportDetailItem(int itemID, short mandant)
		{
			// ItemID and Mandant together are the key used by Fetch, Delete and FindItem.
			this.ItemID = itemID;
			this.Mandant = mandant;
		}
		
	    /// <summary>
		/// This constructor creates a new instance of this item, resulting in a transient entity.
		/// </summary>
		/// <param name="source">BelegeImportDetailItem object to clone from</param>
		public BelegeImportDetailItem(BelegeImportDetailItem source)
		{
			// Copies all fields of the source, including its key and Timestamp.
			this.Clone(source);

			// ItemID is reset to 0 so the copy does not carry the source's key; Mandant is kept.
			this.ItemID = 0;
		}
		
		/// <summary>
		/// This property represents the strongly typed value for BelegeImportDetailItem.ItemID.
		/// </summary>
		public int ItemID
		{
			get
			{ 
				return this.GetInt32(BelegeImportDetailItem.ItemIDFieldID); 
			}
			set
			{
				this[BelegeImportDetailItem.ItemIDFieldID] = value;
			}
		}
		
		/// <summary>
		/// This property represents the strongly typed value for BelegeImportDetailItem.Mandant.
		/// </summary>
		public short Mandant
		{
			get
			{ 
				return this.GetInt16(BelegeImportDetailItem.MandantFieldID); 
			}
			set
			{
				this[BelegeImportDetailItem.MandantFieldID] = value;
			}
		}
		
		/// <summary>
		/// This property represents the strongly typed value for BelegeImportDetailItem.IstVK.
		/// </summary>
		public bool IstVK
		{
			get
			{ 
				// Stored as a short; any non-zero value reads as true.
				return Convert.ToBoolean(this.GetInt16(BelegeImportDetailItem.IstVKFieldID));
			}
			set
			{
				// True is stored as -1 and false as 0, the same encoding every flag in these
				// records uses.
				if (value)
				{
					this[BelegeImportDetailItem.IstVKFieldID] = (short)(-1);
				}
				else
				{
					this[BelegeImportDetailItem.IstVKFieldID] = (short)0;
				}
			}
		}
		
		/// <summary>
		/// This property represents the strongly typed value for BelegeImportDetailItem.ExterneBelNr.
		/// </summary>
		public string ExterneBelNr
		{
			get
			{ 
				// May be null; ExterneBelNrValue reads the same field without the nullable getter.
				return this.GetNullableString(BelegeImportDetailItem.ExterneBelNrFieldID); 
			}
			set
			{
				this[BelegeImportDetailItem.ExterneBelNrFieldID] = value;
			}
		}

		/// <summary>
		/// This property represents the strongly typed value for BelegeImportDetailItem.ExterneBelNrValue.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ExterneBelNrValue
		{
			get
			{ 
				return this.GetString(BelegeImportDetailItem.ExterneBelNrFieldID); 
			}
		}
		
		/// <summary>
		/// This property represents the strongly typed value for BelegeImportDetailItem.ImportID.
		/// </summary>
		public int ImportID
		{
			get
			{ 
				// ImportID is a plain field here and not part of this record's key.
				return this.GetInt32(BelegeImportDetailItem.ImportIDFieldID); 
			}
			set
			{
				this[BelegeImportDetailItem.ImportIDFieldID] = value;
			}
		}
		
		/// <summary>
		/// This property represents the strongly typed value for BelegeImportDetailItem.BelID.
		/// </summary>
		public int? BelID
		{
			get
			{ 
				// A null BelID means no document is linked; BelIDValue gives a plain int and
				// cannot express that.
				return this.GetNullableInt32(BelegeImportDetailItem.BelIDFieldID); 
			}
			set
			{
				this[BelegeImportDetailItem.BelIDFieldID] = value;
			}
		}

		/// <summary>
		/// This property represents the strongly typed value for BelegeImportDetailItem.BelIDValue.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int BelIDValue
		{
			get
			{ 
				// Reads the same field as BelID without a null case; use it only where a value is
				// known to exist.
				return this.GetInt32(BelegeImportDetailItem.BelIDFieldID); 
			}
		}
		
		/// <summary>
		/// This property represents the strongly typed value for BelegeImportDetailItem.IstImportiert.
		/// </summary>
		public bool IstImportiert
		{
			get
			{ 
				// Uses the same -1/0 short encoding as the other flags; any non-zero value reads
				// as true.
				return Convert.ToBoolean(this.GetInt16(BelegeImportDetailItem.IstImportiertFieldID));
			}
			set
			{
				if (value)
				{
					this[BelegeImportDetailItem.IstImportiertFieldID] = (short)(-1);
				}
				else
				{
					this[BelegeImportDetailItem.IstImportiertFieldID] = (short)0;
				}
			}
		}
		
		/// <summary>
		/// This property represents the strongly typed value for BelegeImportDetailItem.IstKorrigiert.
		/// </summary>
		public bool IstKorrigiert
		{
			get
			{ 
				// Uses the same -1/0 short encoding as the other flags.
				return Convert.ToBoolean(this.GetInt16(BelegeImportDetailItem.IstKorrigiertFieldID));
			}
			set
			{
				if (value)
				{
					this[BelegeImportDetailItem.IstKorrigiertFieldID] = (short)(-1);
				}
				else
				{
					this[BelegeImportDetailItem.IstKorrigiertFieldID] = (short)0;
				}
			}
		}
		
		/// <summary>
		/// This property represents the strongly typed value for BelegeImportDetailItem.IstManuell.
		/// </summary>
		public bool IstManuell
		{
			get
			{ 
				// Uses the same -1/0 short encoding as the other flags.
				return Convert.ToBoolean(this.GetInt16(BelegeImportDetailItem.IstManuellFieldID));
			}
			set
			{
				if (value)
				{
					this[BelegeImportDetailItem.IstManuellFieldID] = (short)(-1);
				}
				else
				{
					this[BelegeImportDetailItem.IstManuellFieldID] = (short)0;
				}
			}
		}
		
		/// <summary>
		/// This property represents the strongly typed value for BelegeImportDetailItem.Timestamp.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get
			{ 
				return this.GetBytes(BelegeImportDetailItem.TimestampFieldID); 
			}
			set
			{
				this[BelegeImportDetailItem.TimestampFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the System.Type of this item.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(BelegeImportDetailItem);
			}
		}

		/// <summary>
		/// Creates a new, unpersisted BelegeImportDetailItem instance.
		/// </summary>
		/// <param name="adapter">Adapter that should be used to fetch the underlying object.</param>
		/// <returns>A new instance of the item corresponding to the primary key fields containing
		/// the values specified in the <b>primaryKeyFieldValues</b> argument.</returns>
		public static BelegeImportDetailItem Create(IEntityAdapter adapter, int itemID, short mandant)
		{
			// Creates the record in memory only; it is not stored until the adapter saves it.
			return new BelegeImportDetailItem(itemID, mandant) { Adapter = adapter };
		}

		/// <summary>Retrieves an instance from the data source through the specified adapter.</summary>
		/// <param name="adapter">Adapter that should be used to fetch the underlying object.</param>
		/// <returns>An entity item of the fetched data.</returns>
		/// <exception cref="System.Collections.Generic.KeyNotFoundException">Thrown when the input primary keys identify an entity which doesn't exist in the data source.</exception>
		/// <exception cref="Renlarex.Core.ExceptionManagement.ErrorException">Thrown when the there is another fetch error.</exception>
		public static BelegeImportDetailItem Fetch(IEntityAdapter adapter, int itemID, short mandant)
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
		public static BelegeImportDetailItem Fetch(IEntityAdapter adapter, int itemID, short mandant, bool uncommittedSnapshot)
		{
    		QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// Both key fields are required, so the query names exactly one record; a missing one
			// throws KeyNotFoundException.
			queryParameters.AddClauseParameter(BelegeImportDetailItem.ItemIDFieldID, itemID);
			queryParameters.AddClauseParameter(BelegeImportDetailItem.MandantFieldID, mandant);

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
		public static BelegeImportDetailItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<BelegeImportDetailItem>(parameters);
		}

		/// <summary>
		/// Deletes an existing instance from the data source through the specified adapter.
		/// </summary>
		/// <param name="adapter">Adapter that should be used to fetch the underlying object.</param>
		/// <param name="itemID">Input argument for entity field ItemID.</param>
		/// <param name="mandant">Input argument for entity field Mandant.</param>
		public static bool Delete(IEntityAdapter adapter, int itemID, short mandant)
		{
		    // The delete needs only the key, so a key-only item is built instead of loading the
		    // record.
		    BelegeImportDetailItem tempBelegeImportDetail = new BelegeImportDetailItem(itemID, mandant);
			// Returns false when the delete does not succeed instead of throwing.
			return adapter.TryDelete(tempBelegeImportDetail).IsSucceeded;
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
