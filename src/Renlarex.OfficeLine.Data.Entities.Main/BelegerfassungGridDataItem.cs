using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{

#pragma warning disable 1591

    /// <summary>
    /// <para>Represents a strongly typed entity that maps to the database table Belegerfassung_GridData.</para>
    /// </summary>
	[Serializable]
	public class BelegerfassungGridDataItem : EntityItem
	{
		/// <summary>This const represents the ELNELIA.NET entity field identifier for the field Erfassungstyp</summary>
		public const string ErfassungstypFieldID = "Erfassungstyp";
		/// <summary>This const represents the ELNELIA.NET entity field identifier for the field GridField</summary>
		public const string GridFieldFieldID = "GridField";
		/// <summary>This const represents the ELNELIA.NET entity field identifier for the field Belegkennzeichen</summary>
		public const string BelegkennzeichenFieldID = "Belegkennzeichen";
		/// <summary>This const represents the ELNELIA.NET entity field identifier for the field GridDataType</summary>
		public const string GridDataTypeFieldID = "GridDataType";
		/// <summary>This const represents the ELNELIA.NET entity field identifier for the field Timestamp</summary>
		public const string TimestampFieldID = "Timestamp";
		
		/// <summary>
		/// This constructor creates a new instance of this item, resulting in a transient entity.
		/// </summary>
	    public BelegerfassungGridDataItem()
	    {}
	    
	    /// <summary>
		/// This constructor creates a new instance of this item, resulting in a transient entity.
		/// </summary>
		/// <param name="erfassungstyp">value for field Erfassungstyp</param>
		/// <param name="gridField">value for field GridField</param>
		/// <param name="belegkennzeichen">value for field Belegkennzeichen</param>
		public BelegerfassungGridDataItem(short erfassungstyp, string gridField, string belegkennzeichen)
		{
			// Erfassungstyp, GridField and Belegkennzeichen together form the key; this table has
			// no Mandant field.
			this.Erfassungstyp = erfassungstyp;
			this.GridField = gridField;
			this.Belegkennzeichen = belegkennzeichen;
		}
		
	    /// <summary>
		/// This constructor creates a new instance of this item, resulting in a transient entity.
		/// </summary>
		/// <param name="source">BelegerfassungGridDataItem object to clone from</param>
		public BelegerfassungGridDataItem(BelegerfassungGridDataItem source)
		{
			// Copies every field, including the whole key, so saving the copy unchanged would
			// target the source's key.
			this.Clone(source);
		}
		
		/// <summary>
		/// This property represents the strongly typed value for BelegerfassungGridDataItem.Erfassungstyp.
		/// </summary>
		public short Erfassungstyp
		{
			get
			{ 
				return this.GetInt16(BelegerfassungGridDataItem.ErfassungstypFieldID); 
			}
			set
			{
				this[BelegerfassungGridDataItem.ErfassungstypFieldID] = value;
			}
		}
		
		/// <summary>
		/// This property represents the strongly typed value for BelegerfassungGridDataItem.GridField.
		/// </summary>
		public string GridField
		{
			get
			{ 
				// GridField is read through the non-nullable getter because it is part of the key.
				return this.GetString(BelegerfassungGridDataItem.GridFieldFieldID); 
			}
			set
			{
				this[BelegerfassungGridDataItem.GridFieldFieldID] = value;
			}
		}
		
		/// <summary>
		/// This property represents the strongly typed value for BelegerfassungGridDataItem.Belegkennzeichen.
		/// </summary>
		public string Belegkennzeichen
		{
			get
			{ 
				// Belegkennzeichen is part of the key and is read without the nullable getter.
				return this.GetString(BelegerfassungGridDataItem.BelegkennzeichenFieldID); 
			}
			set
			{
				this[BelegerfassungGridDataItem.BelegkennzeichenFieldID] = value;
			}
		}
		
		/// <summary>
		/// This property represents the strongly typed value for BelegerfassungGridDataItem.GridDataType.
		/// </summary>
		public short? GridDataType
		{
			get
			{ 
				// A null GridDataType means no type is stored; GridDataTypeValue reads the same
				// field without the null case.
				return this.GetNullableInt16(BelegerfassungGridDataItem.GridDataTypeFieldID); 
			}
			set
			{
				this[BelegerfassungGridDataItem.GridDataTypeFieldID] = value;
			}
		}

		/// <summary>
		/// This property represents the strongly typed value for BelegerfassungGridDataItem.GridDataTypeValue.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short GridDataTypeValue
		{
			get
			{ 
				return this.GetInt16(BelegerfassungGridDataItem.GridDataTypeFieldID); 
			}
		}
		
		/// <summary>
		/// This property represents the strongly typed value for BelegerfassungGridDataItem.Timestamp.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get
			{ 
				return this.GetBytes(BelegerfassungGridDataItem.TimestampFieldID); 
			}
			set
			{
				this[BelegerfassungGridDataItem.TimestampFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets the System.Type of this item.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(BelegerfassungGridDataItem);
			}
		}

		/// <summary>
		/// Creates a new, unpersisted BelegerfassungGridDataItem instance.
		/// </summary>
		/// <param name="adapter">Adapter that should be used to fetch the underlying object.</param>
		/// <returns>A new instance of the item corresponding to the primary key fields containing
		/// the values specified in the <b>primaryKeyFieldValues</b> argument.</returns>
		public static BelegerfassungGridDataItem Create(IEntityAdapter adapter, short erfassungstyp, string gridField, string belegkennzeichen)
		{
			// Creates the record in memory only; it is not stored until the adapter saves it.
			return new BelegerfassungGridDataItem(erfassungstyp, gridField, belegkennzeichen) { Adapter = adapter };
		}

		/// <summary>Retrieves an instance from the data source through the specified adapter.</summary>
		/// <param name="adapter">Adapter that should be used to fetch the underlying object.</param>
		/// <returns>An entity item of the fetched data.</returns>
		/// <exception cref="System.Collections.Generic.KeyNotFoundException">Thrown when the input primary keys identify an entity which doesn't exist in the data source.</exception>
		/// <exception cref="Renlarex.Core.ExceptionManagement.ErrorException">Thrown when the there is another fetch error.</exception>
		public static BelegerfassungGridDataItem Fetch(IEntityAdapter adapter, short erfassungstyp, string gridField, string belegkennzeichen)
		{
			return Fetch(adapter, erfassungstyp, gridField, belegkennzeichen, false);
		}

		/// <summary>Retrieves an instance from the data source through the specified adapter.</summary>
		/// <param name="adapter">Adapter that should be used to fetch the underlying object.</param>
		/// <param name="uncommittedSnapshot">Indicates whether the current transaction can read a version of the read data that is not committed yet (use this 
		///     flag current for transaction isolation levels).</param>
		/// <returns>An entity item of the fetched data.</returns>
		/// <exception cref="System.Collections.Generic.KeyNotFoundException">Thrown when the input primary keys identify an entity which doesn't exist in the data source.</exception>
		/// <exception cref="Renlarex.Core.ExceptionManagement.ErrorException">Thrown when the there is another fetch error.</exception>
		public static BelegerfassungGridDataItem Fetch(IEntityAdapter adapter, short erfassungstyp, string gridField, string belegkennzeichen, bool uncommittedSnapshot)
		{
    		QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			queryParameters.AddClauseParameter(BelegerfassungGridDataItem.ErfassungstypFieldID, erfassungstyp);
			// The string key parts are passed exactly as given.
			queryParameters.AddClauseParameter(BelegerfassungGridDataItem.GridFieldFieldID, gridField);
			queryParameters.AddClauseParameter(BelegerfassungGridDataItem.BelegkennzeichenFieldID, belegkennzeichen);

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
		public static BelegerfassungGridDataItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<BelegerfassungGridDataItem>(parameters);
		}

		/// <summary>
		/// Deletes an existing instance from the data source through the specified adapter.
		/// </summary>
		/// <param name="adapter">Adapter that should be used to fetch the underlying object.</param>
		/// <param name="erfassungstyp">Input argument for entity field Erfassungstyp.</param>
		/// <param name="gridField">Input argument for entity field GridField.</param>
		/// <param name="belegkennzeichen">Input argument for entity field Belegkennzeichen.</param>
		public static bool Delete(IEntityAdapter adapter, short erfassungstyp, string gridField, string belegkennzeichen)
		{
		    // A key-only item is enough for the delete, so the record is not loaded first.
		    BelegerfassungGridDataItem tempBelegerfassungGridData = new BelegerfassungGridDataItem(erfassungstyp, gridField, belegkennzeichen);
			// Returns false when the delete does not succeed instead of throwing.
			return adapter.TryDelete(tempBelegerfassungGridData).IsSucceeded;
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
