using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a record in the Zessionare entity
	/// </summary>
	[Serializable]
	public  class ZessionareItem : EntityItem
	{
		#region Constructors

		/// <summary>
		/// Initializes a new instance of this type
		/// </summary>
		public ZessionareItem() : base()
		{
}
		
		
		/// <summary>
		/// Initializes a new instance of this type
		/// </summary>
		/// <param name="zessionarID">Value for the 'zessionarID' field</param>
		/// <param name="mandant">Value for the 'mandant' field</param>
		public ZessionareItem(Int32 zessionarID, Int16 mandant) : base()
		{
			// Both key parts are set so the item can be fetched or deleted by key.
			this.ZessionarID = zessionarID;
			this.Mandant = mandant;
		}
		
		
		/// <summary>
		/// Initializes a new instance of this type based on an existing 
		/// instance of this type
		/// </summary>
		/// <param name="source">ZessionareItem object to use as source.</param>
		public ZessionareItem(ZessionareItem source) : base()
		{
			// Clone copies all fields, including key and timestamp.
			Clone(source);
			// Only the numeric id is reset to 0; the company is kept from the source.
			ZessionarID = 0; // Make sure the primary key is reset to indicate new item
		}
		
		#endregion
		#region Public Properties
		
		public const string ZessionarIDFieldID = "ZessionarID";
		
		/// <summary>
		/// Gets or sets the value for the 'zessionarID' field
		/// </summary>
		public Int32 ZessionarID
		{
			get
			{
				// Part of the two-part primary key together with Mandant.
				return GetInt32(ZessionarIDFieldID);
			}
			set
			{
				this[ZessionarIDFieldID] = value;
			}
		}
		
		
		public const string MandantFieldID = "Mandant";
		
		/// <summary>
		/// Gets or sets the value for the 'mandant' field
		/// </summary>
		public Int16 Mandant
		{
			get
			{
				return GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}
		
		
		public const string BezeichnungFieldID = "Bezeichnung";
		
		/// <summary>
		/// Gets or sets the value for the 'bezeichnung' field
		/// </summary>
		public String Bezeichnung
		{
			get
			{
				return GetString(BezeichnungFieldID);
			}
			set
			{
				this[BezeichnungFieldID] = value;
			}
		}
		
		
		public const string ZessionstextFieldID = "Zessionstext";
		
		/// <summary>
		/// Gets or sets the value for the 'zessionstext' field
		/// </summary>
		public String Zessionstext
		{
			get
			{
				return GetString(ZessionstextFieldID);
			}
			set
			{
				this[ZessionstextFieldID] = value;
			}
		}
		
		
		public const string TimestampFieldID = "Timestamp";
		
		/// <summary>
		/// Gets or sets the value for the 'timestamp' field
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public Byte[] Timestamp
		{
			get
			{
				// Row version for updates and deletes; hidden from binding.
				return GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

		#endregion
		#region Overridden Properties

		/// <summary>
		/// Must name this item type.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(ZessionareItem);
			}
		}

		#endregion
		#region Public Static Methods
		
		/// <summary>
		/// Creates a new instance of this type and creates a new row that is
		/// associated with the new record.
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="zessionarID">Value for the 'zessionarID' field</param>
		/// <param name="mandant">Value for the 'mandant' field</param>
		/// <returns>The ZessionareItem instance</returns>
		public static ZessionareItem Create(IEntityAdapter adapter, Int32 zessionarID, Int16 mandant)
		{
			// Key and adapter only; nothing is stored until saved.
			return new ZessionareItem(zessionarID, mandant) { Adapter = adapter };
		}
		
		
		/// <summary>
		/// Fetches a new instance of ZessionareItem based on the
		/// values of the primary key
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="zessionarID">Value for the 'zessionarID' field</param>
		/// <param name="mandant">Value for the 'mandant' field</param>
		/// <returns>New instance of ZessionareItem if found; otherwise null</returns>
		public static ZessionareItem Fetch(IEntityAdapter adapter, Int32 zessionarID, Int16 mandant)
		{
			// Defaults to a committed read.
			return Fetch(adapter, zessionarID, mandant, false);
		}
		
		
		/// <summary>
		/// Fetches a new instance of ZessionareItem based on the
		/// values of the primary key and allows to specify to to enable 
		/// uncommitted snapshot for the transaction
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="zessionarID">Value for the 'zessionarID' field</param>
		/// <param name="mandant">Value for the 'mandant' field</param>
		/// <param name="uncommittedSnapshot">true to enable uncommitted snapshot for the transaction, otherwise false</param>
		/// <returns>New instance of ZessionareItem if found; otherwise null</returns>
		public static ZessionareItem Fetch(IEntityAdapter adapter, Int32 zessionarID, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// Both key parts are needed; the id alone is not unique across companies.
			parameters.AddClauseParameter(ZessionarIDFieldID, zessionarID);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			
			return Fetch(adapter, parameters);
		}
		
		
		/// <summary>
		/// Fetches an instance of ZessionareItem based on the
		/// values of the primary key and allows to specify to to enable 
		/// uncommitted snapshot for the transaction
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="parameters">The QueryParameterList object that contains all the parameters to be used while fetching the rows for this set</param>
		/// <returns>New instance of ZessionareItem if found; otherwise null</returns>
		public static ZessionareItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Returns null when no row matches.
			return adapter.Fetch<ZessionareItem>(parameters);
		}

		/// <summary>
		/// Deletes a specific row in the database based on the values
		/// of the primary key
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="zessionarID">Value for the 'zessionarID' field</param>
		/// <param name="mandant">Value for the 'mandant' field</param>
		/// <returns>true if record was deleted; otherwise false</returns>
		public static bool Delete(IEntityAdapter adapter, Int32 zessionarID, Int16 mandant)
		{
			// A bare key item suffices to delete.
			ZessionareItem item = new ZessionareItem(zessionarID, mandant);
			// Returns false on failure instead of throwing.
			return adapter.TryDelete(item).IsSucceeded;
		}

		#endregion

		
		#region Instance Helper Methods
		
		/// <summary>
		/// No dependent child data to update.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{


		}
		
		#endregion
	}
}
