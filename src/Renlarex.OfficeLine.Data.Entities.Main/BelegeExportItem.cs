using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{

#pragma warning disable 1591

    /// <summary>
    /// <para>Represents a strongly typed entity that maps to the database table Belege_Export.</para>
    /// </summary>
	[Serializable]
	public class BelegeExportItem : EntityItem
	{
		/// <summary>This const represents the ELNELIA.NET entity field identifier for the field Mandant</summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>This const represents the ELNELIA.NET entity field identifier for the field BelID</summary>
		public const string BelIDFieldID = "BelID";
		/// <summary>This const represents the ELNELIA.NET entity field identifier for the field ExportTan</summary>
		public const string ExportTanFieldID = "ExportTan";
		/// <summary>This const represents the ELNELIA.NET entity field identifier for the field Exportdatum</summary>
		public const string ExportdatumFieldID = "Exportdatum";
		/// <summary>This const represents the ELNELIA.NET entity field identifier for the field Ziel</summary>
		public const string ZielFieldID = "Ziel";
		/// <summary>This const represents the ELNELIA.NET entity field identifier for the field IstVerkauf</summary>
		public const string IstVerkaufFieldID = "IstVerkauf";
		/// <summary>This const represents the ELNELIA.NET entity field identifier for the field Timestamp</summary>
		public const string TimestampFieldID = "Timestamp";
		
		/// <summary>
		/// This constructor creates a new instance of this item, resulting in a transient entity.
		/// </summary>
	    public BelegeExportItem()
	    {}
	    
	    /// <summary>
		/// This constructor creates a new instance of this item, resulting in a transient entity.
		/// </summary>
		/// <param name="mandant">value for field Mandant</param>
		/// <param name="belID">value for field BelID</param>
		/// <param name="exportTan">value for field ExportTan</param>
		public BelegeExportItem(short mandant, int belID, int exportTan)
		{
			// The three values set here form the key that Fetch, Delete and FindItem look up by,
			// so a record made with this constructor can be deleted without first loading it.
			this.Mandant = mandant;
			this.BelID = belID;
			this.ExportTan = exportTan;
		}
		
	    /// <summary>
		/// This constructor creates a new instance of this item, resulting in a transient entity.
		/// </summary>
		/// <param name="source">BelegeExportItem object to clone from</param>
		public BelegeExportItem(BelegeExportItem source)
		{
			// Copies every field of the source, including its key and Timestamp, before the key
			// part below is changed.
			this.Clone(source);

			// ExportTan is reset to 0 so the copy does not keep the source's full key; Mandant and
			// BelID stay copied, so the copy still needs its own ExportTan before it is saved.
			this.ExportTan = 0;
		}
		
		/// <summary>
		/// This property represents the strongly typed value for BelegeExportItem.Mandant.
		/// </summary>
		public short Mandant
		{
			get
			{ 
				// Mandant is a short, matching the short parameter that every Fetch, Delete and
				// FindItem here takes for it.
				return this.GetInt16(BelegeExportItem.MandantFieldID); 
			}
			set
			{
				this[BelegeExportItem.MandantFieldID] = value;
			}
		}
		
		/// <summary>
		/// This property represents the strongly typed value for BelegeExportItem.BelID.
		/// </summary>
		public int BelID
		{
			get
			{ 
				return this.GetInt32(BelegeExportItem.BelIDFieldID); 
			}
			set
			{
				this[BelegeExportItem.BelIDFieldID] = value;
			}
		}
		
		/// <summary>
		/// This property represents the strongly typed value for BelegeExportItem.ExportTan.
		/// </summary>
		public int ExportTan
		{
			get
			{ 
				return this.GetInt32(BelegeExportItem.ExportTanFieldID); 
			}
			set
			{
				this[BelegeExportItem.ExportTanFieldID] = value;
			}
		}
		
		/// <summary>
		/// This property represents the strongly typed value for BelegeExportItem.Exportdatum.
		/// </summary>
		public DateTime? Exportdatum
		{
			get
			{ 
				// A null here means no export date is stored; use ExportdatumValue only where a
				// date is known to be present.
				return this.GetNullableDateTime(BelegeExportItem.ExportdatumFieldID); 
			}
			set
			{
				this[BelegeExportItem.ExportdatumFieldID] = value;
			}
		}

		/// <summary>
		/// This property represents the strongly typed value for BelegeExportItem.ExportdatumValue.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime ExportdatumValue
		{
			get
			{ 
				// Reads the same field as Exportdatum but as a plain DateTime, so it has no way to
				// express a missing value.
				return this.GetDateTime(BelegeExportItem.ExportdatumFieldID); 
			}
		}
		
		/// <summary>
		/// This property represents the strongly typed value for BelegeExportItem.Ziel.
		/// </summary>
		public string Ziel
		{
			get
			{ 
				// Ziel may come back null; ZielValue reads the same field through the non-nullable
				// getter.
				return this.GetNullableString(BelegeExportItem.ZielFieldID); 
			}
			set
			{
				this[BelegeExportItem.ZielFieldID] = value;
			}
		}

		/// <summary>
		/// This property represents the strongly typed value for BelegeExportItem.ZielValue.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ZielValue
		{
			get
			{ 
				return this.GetString(BelegeExportItem.ZielFieldID); 
			}
		}
		
		/// <summary>
		/// This property represents the strongly typed value for BelegeExportItem.IstVerkauf.
		/// </summary>
		public bool IstVerkauf
		{
			get
			{ 
				// The field is stored as a short; Convert.ToBoolean treats any non-zero value as
				// true, so both -1 and 1 read as true.
				return Convert.ToBoolean(this.GetInt16(BelegeExportItem.IstVerkaufFieldID));
			}
			set
			{
				// True is written as -1 and false as 0, so other code reading the raw short sees
				// the same values this setter uses.
				if (value)
				{
					this[BelegeExportItem.IstVerkaufFieldID] = (short)(-1);
				}
				else
				{
					this[BelegeExportItem.IstVerkaufFieldID] = (short)0;
				}
			}
		}
		
		/// <summary>
		/// This property represents the strongly typed value for BelegeExportItem.Timestamp.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get
			{ 
				// Timestamp is a byte array hidden from data binding and from the property grid,
				// so it does not show up as an editable column.
				return this.GetBytes(BelegeExportItem.TimestampFieldID); 
			}
			set
			{
				this[BelegeExportItem.TimestampFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the System.Type of this item.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(BelegeExportItem);
			}
		}

		/// <summary>
		/// Creates a new, unpersisted BelegeExportItem instance.
		/// </summary>
		/// <param name="adapter">Adapter that should be used to fetch the underlying object.</param>
		/// <returns>A new instance of the item corresponding to the primary key fields containing
		/// the values specified in the <b>primaryKeyFieldValues</b> argument.</returns>
		public static BelegeExportItem Create(IEntityAdapter adapter, short mandant, int belID, int exportTan)
		{
			// The key values go through the constructor and the adapter is set afterwards; nothing
			// is written until the adapter saves the item.
			return new BelegeExportItem(mandant, belID, exportTan) { Adapter = adapter };
		}

		/// <summary>Retrieves an instance from the data source through the specified adapter.</summary>
		/// <param name="adapter">Adapter that should be used to fetch the underlying object.</param>
		/// <returns>An entity item of the fetched data.</returns>
		/// <exception cref="System.Collections.Generic.KeyNotFoundException">Thrown when the input primary keys identify an entity which doesn't exist in the data source.</exception>
		/// <exception cref="Renlarex.Core.ExceptionManagement.ErrorException">Thrown when the there is another fetch error.</exception>
		public static BelegeExportItem Fetch(IEntityAdapter adapter, short mandant, int belID, int exportTan)
		{
			// Plain fetch passes false, so only committed data is read unless the caller asks
			// otherwise.
			return Fetch(adapter, mandant, belID, exportTan, false);
		}

		/// <summary>Retrieves an instance from the data source through the specified adapter.</summary>
		/// <param name="adapter">Adapter that should be used to fetch the underlying object.</param>
		/// <param name="uncommittedSnapshot">Indicates whether the current transaction can read a version of the read data that is not committed yet (use this 
		///     flag current for transaction isolation levels).</param>
		/// <returns>An entity item of the fetched data.</returns>
		/// <exception cref="System.Collections.Generic.KeyNotFoundException">Thrown when the input primary keys identify an entity which doesn't exist in the data source.</exception>
		/// <exception cref="Renlarex.Core.ExceptionManagement.ErrorException">Thrown when the there is another fetch error.</exception>
		public static BelegeExportItem Fetch(IEntityAdapter adapter, short mandant, int belID, int exportTan, bool uncommittedSnapshot)
		{
    		QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// All three key fields are added, so the query names exactly one record; if none
			// matches, the documented KeyNotFoundException is thrown.
			queryParameters.AddClauseParameter(BelegeExportItem.MandantFieldID, mandant);
			queryParameters.AddClauseParameter(BelegeExportItem.BelIDFieldID, belID);
			queryParameters.AddClauseParameter(BelegeExportItem.ExportTanFieldID, exportTan);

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
		public static BelegeExportItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<BelegeExportItem>(parameters);
		}

		/// <summary>
		/// Deletes an existing instance from the data source through the specified adapter.
		/// </summary>
		/// <param name="adapter">Adapter that should be used to fetch the underlying object.</param>
		/// <param name="mandant">Input argument for entity field Mandant.</param>
		/// <param name="belID">Input argument for entity field BelID.</param>
		/// <param name="exportTan">Input argument for entity field ExportTan.</param>
		public static bool Delete(IEntityAdapter adapter, short mandant, int belID, int exportTan)
		{
		    // A throwaway item holding only the key is enough for the delete, so the record does
		    // not need to be loaded first.
		    BelegeExportItem tempBelegeExport = new BelegeExportItem(mandant, belID, exportTan);
			// Returns false instead of throwing when the delete does not succeed, so callers must
			// check the result.
			return adapter.TryDelete(tempBelegeExport).IsSucceeded;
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
