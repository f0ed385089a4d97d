namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.Xml.Serialization;
	using System.Runtime;
	using System.Runtime.Serialization.Formatters.Binary;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core.ComponentModel;
	
	
	/// <summary>
	/// The DruckprozesseDruckbelegeItem class is a EntityItem.
	/// </summary>
	[Serializable]
	public class DruckprozesseDruckbelegeItem : EntityItem
	{
		#region Fields

		/// <summary>
		/// Identifies Typ column.
		/// </summary>
		public const string TypFieldID = "Typ";

		/// <summary>
		/// Identifies Druckprozess column.
		/// </summary>
		public const string DruckprozessFieldID = "Druckprozess";

		/// <summary>
		/// Identifies Druckbeleg column.
		/// </summary>
		public const string DruckbelegFieldID = "Druckbeleg";

		/// <summary>
		/// Identifies Druckindex column.
		/// </summary>
		public const string DruckindexFieldID = "Druckindex";

		/// <summary>
		/// Identifies Druckmodus column.
		/// </summary>
		public const string DruckmodusFieldID = "Druckmodus";

		/// <summary>
		/// Identifies Warten column.
		/// </summary>
		public const string WartenFieldID = "Warten";

		/// <summary>
		/// Identifies Exemplare column.
		/// </summary>
		public const string ExemplareFieldID = "Exemplare";

		/// <summary>
		/// Identifies Timestamp column.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Constructors
		
		/// <summary>
		/// Initializes a new instance of the <see cref="DruckprozesseDruckbelegeItem"/> class.
		/// </summary>
		public DruckprozesseDruckbelegeItem()
		{ 
		}


		/// <summary>
		/// Initializes a new instance of the <see cref="DruckprozesseDruckbelegeItem"/> class.		/// </summary>
		/// <param name="druckprozess">Druckprozess value of Druckprozess property.</param>
		/// <param name="typ">Typ value of Typ property.</param>
		/// <param name="druckbeleg">Druckbeleg value of Druckbeleg property.</param>
		public DruckprozesseDruckbelegeItem(int druckprozess, short typ, int druckbeleg)
		{
			// These three values form the key that Fetch, FindItem and Delete match on, so an item
			// built here can address an existing row without any other column set.
			Druckprozess = druckprozess;
			Typ = typ;
			Druckbeleg = druckbeleg;
		}


		/// <summary>
		/// Initializes a new instance of the <see cref="DruckprozesseDruckbelegeItem"/> class.
		/// </summary>
		/// <param name="source">The source.</param>
		public DruckprozesseDruckbelegeItem(DruckprozesseDruckbelegeItem source)
		{
			// Every column is copied from the source, key included, so the copy still refers to
			// the same row as the source.
			Clone(source);	
		}
		
		#endregion

		#region Columns

		/// <summary>
		/// Gets or sets the value of the Typ.
		/// </summary>
		public short Typ
		{
			// The Typ column is stored as a short and is part of the three-column key.
			get { return GetInt16(TypFieldID); }
			set { this[TypFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the Druckprozess.
		/// </summary>
		public int Druckprozess
		{
			// Druckprozess links this row to its print job and is the first key column.
			get { return GetInt32(DruckprozessFieldID); }
			set { this[DruckprozessFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the Druckbeleg.
		/// </summary>
		public int Druckbeleg
		{
			get { return GetInt32(DruckbelegFieldID); }
			set { this[DruckbelegFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the Druckindex.
		/// </summary>
		public Nullable<short> Druckindex
		{
			get { return GetNullableInt16(DruckindexFieldID); }
			set { this[DruckindexFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Druckindex.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public short DruckindexValue
		{
			// This reads the same column as Druckindex but as a plain short, for callers that do
			// not want to handle null.
			get { return GetInt16(DruckindexFieldID); }
		}
				
		/// <summary>
		/// Gets or sets the value of the Druckmodus.
		/// </summary>
		public Nullable<short> Druckmodus
		{
			get { return GetNullableInt16(DruckmodusFieldID); }
			set { this[DruckmodusFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Druckmodus.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public short DruckmodusValue
		{
			// This reads the same column as Druckmodus but without the nullable wrapper.
			get { return GetInt16(DruckmodusFieldID); }
		}
				
		/// <summary>
		/// Gets or sets the value of the Warten.
		/// </summary>
		public bool Warten
		{
			get 
			{
				// Any non-zero stored value reads as true, so both -1 and 1 count as waiting.
				return Convert.ToBoolean(GetInt16(WartenFieldID));
			}
			set
			{
				if (value)
				{	
					// True is written as -1, not 1, so the column keeps the same convention for
					// true that the rest of the table uses.
					this[WartenFieldID] = (short) -1;
				}
				else
				{
					// False is always written as 0, which Convert.ToBoolean reads back as false.
					this[WartenFieldID] = (short) 0;
				}
			}
		}

		/// <summary>
		/// Gets or sets the value of the Exemplare.
		/// </summary>
		public Nullable<short> Exemplare
		{
			get { return GetNullableInt16(ExemplareFieldID); }
			set { this[ExemplareFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Exemplare.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public short ExemplareValue
		{
			// This reads the same column as Exemplare but as a plain short.
			get { return GetInt16(ExemplareFieldID); }
		}
				
		/// <summary>
		/// Gets or sets the value of the Timestamp.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			// The timestamp is kept as raw bytes and is hidden from data binding, so it is not
			// offered for editing.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
				
		#endregion
		
		#region EntityItem overrides

		/// <summary>
		/// Gets the type of the items.
		/// </summary>
		public override System.Type EntityType
		{
			// This type is what the adapter uses to choose the table and the columns.
			get { return typeof(DruckprozesseDruckbelegeItem); }
		}


		#endregion

		#region	Helper methods

		/// <summary>
		/// Creates a new instance of <strong>DruckprozesseDruckbelegeItem</strong>.
		/// </summary>
		/// <param name="adapter">The EntityAdapter instance to associate the new entity with.</param>
		/// <param name="druckprozess">Druckprozess value of Druckprozess property.</param>
		/// <param name="typ">Typ value of Typ property.</param>
		/// <param name="druckbeleg">Druckbeleg value of Druckbeleg property.</param>
		/// <returns>A new <strong>DruckprozesseDruckbelegeItem</strong> instance.</returns>
		public static DruckprozesseDruckbelegeItem Create(IEntityAdapter adapter, int druckprozess, short typ, int druckbeleg)
		{
			// The item is only built here and tied to the adapter; nothing is written to the
			// database at this point.
			return new DruckprozesseDruckbelegeItem(druckprozess, typ, druckbeleg) {Adapter = adapter};
		}


		/// <summary>
		/// Fetches a DruckprozesseDruckbelegeItem of type <strong>DruckprozesseDruckbelegeItem</strong>.
		/// </summary>
		/// <param name="adapter">The EntityAdapter instance to fetch the entity from.</param>
		/// <param name="druckprozess">Druckprozess value of Druckprozess property to be used when fetching.</param>
		/// <param name="typ">Typ value of Typ property to be used when fetching.</param>
		/// <param name="druckbeleg">Druckbeleg value of Druckbeleg property to be used when fetching.</param>
		/// <returns>A new DruckprozesseDruckbelegeItem instance with the content of the first found entity if any; otherwise <strong>null</strong>.</returns>
		public static DruckprozesseDruckbelegeItem Fetch(IEntityAdapter adapter, int druckprozess, short typ, int druckbeleg)
		{
			// The default is a normal read, without the snapshot isolation level.
			return Fetch(adapter, druckprozess, typ, druckbeleg, false);
		}


		/// <summary>
		/// Fetches a DruckprozesseDruckbelegeItem of type <strong>DruckprozesseDruckbelegeItem</strong>.
		/// </summary>
		/// <param name="adapter">The EntityAdapter instance to fetch the entity from.</param>
		/// <param name="druckprozess">Druckprozess value of Druckprozess property to be used when fetching.</param>
		/// <param name="typ">Typ value of Typ property to be used when fetching.</param>
		/// <param name="druckbeleg">Druckbeleg value of Druckbeleg property to be used when fetching.</param>
		/// <param name="uncommittedSnapshot">Indicates if the snapshot isolation level should be used when executing the SQL statement.</param>
		/// <returns>A new DruckprozesseDruckbelegeItem instance with the content of the first found entity if any; otherwise <strong>null</strong>.</returns>
		public static DruckprozesseDruckbelegeItem Fetch(IEntityAdapter adapter, int druckprozess, short typ, int druckbeleg, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameterList = new QueryParameterList();
			queryParameterList.UncommittedSnapshot = uncommittedSnapshot;
			// All three key columns are added as clause parameters, so at most the row with this
			// exact key matches.
			queryParameterList.AddClauseParameter(DruckprozesseDruckbelegeItem.DruckprozessFieldID, druckprozess);
			queryParameterList.AddClauseParameter(DruckprozesseDruckbelegeItem.TypFieldID, typ);
			queryParameterList.AddClauseParameter(DruckprozesseDruckbelegeItem.DruckbelegFieldID, druckbeleg);
			return Fetch(adapter, queryParameterList);
		}


		/// <summary>
		/// Fetches a DruckprozesseDruckbelegeItem with the given type of items.
		/// </summary>
		/// <param name="adapter">The EntityAdapter instance to fetch the entity from.</param>
		/// <param name="parameters">The parameters used when fetching the entity.</param>
		/// <returns>A new DruckprozesseDruckbelegeItem instance of type <strong>DruckprozesseDruckbelegeItem</strong> with the content of the first found entity if any; otherwise <strong>null</strong>.</returns>
		public static DruckprozesseDruckbelegeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Per the contract above, this returns null when no row matches.
			return adapter.Fetch<DruckprozesseDruckbelegeItem>(parameters);
		}


		/// <summary>
		/// Tries to delete the DruckprozesseDruckbelegeItem ans its children from the database.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> instance to use when deleting data.</param>
		/// <param name="druckprozess">Druckprozess value of Druckprozess property</param>
		/// <param name="typ">Typ value of Typ property</param>
		/// <param name="druckbeleg">Druckbeleg value of Druckbeleg property</param>
		/// <returns>True if successful; otherwise false.</returns>
		public static bool Delete(IEntityAdapter adapter, int druckprozess, short typ, int druckbeleg)
		{
			// A new item holding only the key is enough for the delete, so the row does not have
			// to be loaded first.
			DruckprozesseDruckbelegeItem entity = new DruckprozesseDruckbelegeItem(druckprozess, typ, druckbeleg);
			
			// A failed delete is reported as false, not as an exception.
			return adapter.TryDelete(entity).IsSucceeded;
		}

		#endregion

		#region Unsupported EntityItem/IEntityItem overrides

			
		/// <summary>
		/// Updates the parent fields of the item using the given parent item.
		/// </summary>
		/// <param name="childEntity">The child entity.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{ 
		}
		#endregion
	}
}
