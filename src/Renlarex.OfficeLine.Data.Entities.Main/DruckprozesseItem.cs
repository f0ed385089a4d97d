namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.Xml.Serialization;
	using System.Runtime;
	using System.Runtime.Serialization.Formatters.Binary;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core.ComponentModel;
	
	
	/// <summary>
	/// The DruckprozesseItem class is a EntityItem.
	/// </summary>
	[Serializable]
	public class DruckprozesseItem : EntityItem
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
		/// Identifies Bezeichnung column.
		/// </summary>
		public const string BezeichnungFieldID = "Bezeichnung";

		/// <summary>
		/// Identifies Timestamp column.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Constructors
		
		/// <summary>
		/// Initializes a new instance of the <see cref="DruckprozesseItem"/> class.
		/// </summary>
		public DruckprozesseItem()
		{ 
		}


		/// <summary>
		/// Initializes a new instance of the <see cref="DruckprozesseItem"/> class.		/// </summary>
		/// <param name="druckprozess">Druckprozess value of Druckprozess property.</param>
		/// <param name="typ">Typ value of Typ property.</param>
		public DruckprozesseItem(int druckprozess, short typ)
		{
			// Druckprozess and Typ together form the key used by Fetch, FindItem and Delete.
			Druckprozess = druckprozess;
			Typ = typ;
		}


		/// <summary>
		/// Initializes a new instance of the <see cref="DruckprozesseItem"/> class.
		/// </summary>
		/// <param name="source">The source.</param>
		public DruckprozesseItem(DruckprozesseItem source)
		{
			// Every column is copied from the source, including the timestamp.
			Clone(source);
		
		// The process number is set back to 0 after the copy, so the copy does not keep the key of
		// the source row.
		Druckprozess = 0;
		}
		
		#endregion

		#region Columns

		/// <summary>
		/// Gets or sets the value of the Typ.
		/// </summary>
		public short Typ
		{
			// Typ is the second key column.
			get { return GetInt16(TypFieldID); }
			set { this[TypFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the Druckprozess.
		/// </summary>
		public int Druckprozess
		{
			get { return GetInt32(DruckprozessFieldID); }
			set { this[DruckprozessFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the Bezeichnung.
		/// </summary>
		public string Bezeichnung
		{
			// This returns null when the column holds no value.
			get { return GetNullableString(BezeichnungFieldID); }
			set { this[BezeichnungFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Bezeichnung.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string BezeichnungValue
		{
			// This reads the same column through GetString, for callers that do not want to handle
			// null.
			get { return GetString(BezeichnungFieldID); }
		}
				
		/// <summary>
		/// Gets or sets the value of the Timestamp.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			// This holds the row version as raw bytes and is hidden from data binding.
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
			get { return typeof(DruckprozesseItem); }
		}


		#endregion

		#region	Helper methods

		/// <summary>
		/// Creates a new instance of <strong>DruckprozesseItem</strong>.
		/// </summary>
		/// <param name="adapter">The EntityAdapter instance to associate the new entity with.</param>
		/// <param name="druckprozess">Druckprozess value of Druckprozess property.</param>
		/// <param name="typ">Typ value of Typ property.</param>
		/// <returns>A new <strong>DruckprozesseItem</strong> instance.</returns>
		public static DruckprozesseItem Create(IEntityAdapter adapter, int druckprozess, short typ)
		{
			// The item is only built here and tied to the adapter; nothing is saved at this point.
			return new DruckprozesseItem(druckprozess, typ) {Adapter = adapter};
		}


		/// <summary>
		/// Fetches a DruckprozesseItem of type <strong>DruckprozesseItem</strong>.
		/// </summary>
		/// <param name="adapter">The EntityAdapter instance to fetch the entity from.</param>
		/// <param name="druckprozess">Druckprozess value of Druckprozess property to be used when fetching.</param>
		/// <param name="typ">Typ value of Typ property to be used when fetching.</param>
		/// <returns>A new DruckprozesseItem instance with the content of the first found entity if any; otherwise <strong>null</strong>.</returns>
		public static DruckprozesseItem Fetch(IEntityAdapter adapter, int druckprozess, short typ)
		{
			// The default is a normal read, without the snapshot isolation level.
			return Fetch(adapter, druckprozess, typ, false);
		}


		/// <summary>
		/// Fetches a DruckprozesseItem of type <strong>DruckprozesseItem</strong>.
		/// </summary>
		/// <param name="adapter">The EntityAdapter instance to fetch the entity from.</param>
		/// <param name="druckprozess">Druckprozess value of Druckprozess property to be used when fetching.</param>
		/// <param name="typ">Typ value of Typ property to be used when fetching.</param>
		/// <param name="uncommittedSnapshot">Indicates if the snapshot isolation level should be used when executing the SQL statement.</param>
		/// <returns>A new DruckprozesseItem instance with the content of the first found entity if any; otherwise <strong>null</strong>.</returns>
		public static DruckprozesseItem Fetch(IEntityAdapter adapter, int druckprozess, short typ, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameterList = new QueryParameterList();
			queryParameterList.UncommittedSnapshot = uncommittedSnapshot;
			// Both key columns are matched, so at most one row is returned.
			queryParameterList.AddClauseParameter(DruckprozesseItem.DruckprozessFieldID, druckprozess);
			queryParameterList.AddClauseParameter(DruckprozesseItem.TypFieldID, typ);
			return Fetch(adapter, queryParameterList);
		}


		/// <summary>
		/// Fetches a DruckprozesseItem with the given type of items.
		/// </summary>
		/// <param name="adapter">The EntityAdapter instance to fetch the entity from.</param>
		/// <param name="parameters">The parameters used when fetching the entity.</param>
		/// <returns>A new DruckprozesseItem instance of type <strong>DruckprozesseItem</strong> with the content of the first found entity if any; otherwise <strong>null</strong>.</returns>
		public static DruckprozesseItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// This returns null when no row matches.
			return adapter.Fetch<DruckprozesseItem>(parameters);
		}


		/// <summary>
		/// Tries to delete the DruckprozesseItem ans its children from the database.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> instance to use when deleting data.</param>
		/// <param name="druckprozess">Druckprozess value of Druckprozess property</param>
		/// <param name="typ">Typ value of Typ property</param>
		/// <returns>True if successful; otherwise false.</returns>
		public static bool Delete(IEntityAdapter adapter, int druckprozess, short typ)
		{
			// An item holding only the key is enough for the delete, so the row is not loaded
			// first.
			DruckprozesseItem entity = new DruckprozesseItem(druckprozess, typ);
			
			// A failure is returned as false instead of being thrown.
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
