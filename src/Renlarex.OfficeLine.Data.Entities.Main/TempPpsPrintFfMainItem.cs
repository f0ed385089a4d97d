#region Using directives

using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

#endregion


// Entity implements concurrency by "Optimistic Concurrency Control"

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Typed record for one main print position, keyed by ConnID and Id, with a PrintPosType field
	/// for the kind of position.
	/// </summary>
	[Serializable()]
	public class TempPpsPrintFfMainItem : EntityItem
	{
		#region Field Constants
		
		/// <summary cref="TempPpsPrintFfMainItem.ConnID">
		/// The entity field ConnID (integer, primary key). 
		/// </summary>
		public const string	ConnIDFieldID = "ConnID";
		
		/// <summary cref="TempPpsPrintFfMainItem.Id">
		/// The entity field Id (integer, primary key). 
		/// </summary>
		public const string	IdFieldID = "Id";
		
		/// <summary cref="TempPpsPrintFfMainItem.BelId">
		/// The entity field BelId (integer). 
		/// </summary>
		public const string	BelIdFieldID = "BelId";
		
		/// <summary cref="TempPpsPrintFfMainItem.BelPosId">
		/// The entity field BelPosId (integer). 
		/// </summary>
		public const string	BelPosIdFieldID = "BelPosId";
		
		/// <summary cref="TempPpsPrintFfMainItem.PrintPosType">
		/// The entity field PrintPosType (short). 
		/// </summary>
		public const string	PrintPosTypeFieldID = "PrintPosType";
		
		/// <summary cref="TempPpsPrintFfMainItem.Timestamp">
		/// The entity field Timestamp (binary). 
		/// </summary>
		public const string	TimestampFieldID = "Timestamp";
		#endregion


		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsPrintFfMainItem"/> class.
		/// </summary>
		/// <remarks>
		/// This constructor is called by <see cref="EntitySet{TempPpsPrintFfMainItem}"/> when loading an item.
		/// </remarks>
		public TempPpsPrintFfMainItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsPrintFfMainItem"/> class.
		/// </summary>
		/// <param name="connID">Primary key.</param>
		/// <param name="id">Primary key.</param>
		public TempPpsPrintFfMainItem(int connID, int id)
		{
			// Both key parts must be set before the item can be fetched, deleted or found.
			ConnID = connID;
			Id = id;
		}
		
		/// <summary>
		/// Initializes this instance from another object (copy constructor).
		/// </summary>
		/// <param name="source">The source.</param>
		public TempPpsPrintFfMainItem(TempPpsPrintFfMainItem source)
		{
			// Copies every field value from the source, the key included.
			Clone(source);
		}

		/// <summary cref="TempPpsPrintFfMainItem.ConnID">
		/// The entity field ConnID (integer, primary key). 
		/// </summary>
		public System.Int32 ConnID
		{
			get
			{
				return GetInt32(ConnIDFieldID);
			}
			set
			{
				this[ConnIDFieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfMainItem.Id">
		/// The entity field Id (integer, primary key). 
		/// </summary>
		public System.Int32 Id
		{
			get
			{
				return GetInt32(IdFieldID);
			}
			set
			{
				this[IdFieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfMainItem.BelId">
		/// The entity field BelId (integer). 
		/// </summary>
		public System.Int32? BelId
		{
			get
			{
				return GetNullableInt32(BelIdFieldID);
			}
			set
			{
				this[BelIdFieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfMainItem.BelId">
		/// The entity field BelId (integer). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int32 BelIdValue
		{
			get
			{
				return GetInt32(BelIdFieldID);
			}
		}

		/// <summary cref="TempPpsPrintFfMainItem.BelPosId">
		/// The entity field BelPosId (integer). 
		/// </summary>
		public System.Int32? BelPosId
		{
			get
			{
				return GetNullableInt32(BelPosIdFieldID);
			}
			set
			{
				this[BelPosIdFieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfMainItem.BelPosId">
		/// The entity field BelPosId (integer). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int32 BelPosIdValue
		{
			get
			{
				return GetInt32(BelPosIdFieldID);
			}
		}

		/// <summary cref="TempPpsPrintFfMainItem.PrintPosType">
		/// The entity field PrintPosType (short). 
		/// </summary>
		public System.Int16? PrintPosType
		{
			get
			{
				// Null means no position type is set; PrintPosTypeValue below gives the plain
				// Int16.
				return GetNullableInt16(PrintPosTypeFieldID);
			}
			set
			{
				this[PrintPosTypeFieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfMainItem.PrintPosType">
		/// The entity field PrintPosType (short). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int16 PrintPosTypeValue
		{
			get
			{
				return GetInt16(PrintPosTypeFieldID);
			}
		}

		/// <summary cref="TempPpsPrintFfMainItem.Timestamp">
		/// The entity field Timestamp (binary). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Byte[] Timestamp
		{
			get
			{
				// Row version for optimistic concurrency, hidden from binding so that no user edit
				// can change it.
				return GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

        /// <summary>
        /// Returns the type of this entity.
        /// </summary>
        /// <returns>An object that indicates the entity type</returns>
        public override Type EntityType
        {
            get
            {
            	return typeof(TempPpsPrintFfMainItem);
            }
        }
        
		#region Creation/Fetching

		/// <summary>
		/// Creates a new item and returns it.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="connID">The primary key.</param>
		/// <param name="id">The primary key.</param>
		public static TempPpsPrintFfMainItem Create(IEntityAdapter adapter, int connID, int id)
		{
			// Only the key and the adapter are set; saving is left to the caller.
			TempPpsPrintFfMainItem entity = new TempPpsPrintFfMainItem(connID, id);
			entity.Adapter = adapter;
			return entity;
		}

		/// <summary>
		/// Fetches an item and returns it.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="connID">The primary key.</param>
		/// <param name="id">The primary key.</param>
		public static TempPpsPrintFfMainItem Fetch(IEntityAdapter adapter, int connID, int id)
		{
			return Fetch(adapter, connID, id, false);
		}

		/// <summary>
		/// Fetches an item and returns it.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="connID">The primary key.</param>
		/// <param name="id">The primary key.</param>
		/// <param name="uncommittedSnapshot">Whether to fetch the uncommitted snapshot.</param>
		public static TempPpsPrintFfMainItem Fetch(IEntityAdapter adapter, int connID, int id, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			queryParameters.AddClauseParameter(ConnIDFieldID, connID);
			// Both clauses together form the key, so at most one row matches.
			queryParameters.AddClauseParameter(IdFieldID, id);
			return Fetch(adapter, queryParameters);
		}
		
		/// <summary>
		/// Fetches an item and returns it.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="parameters">Parameters for the query.</param>
		public static TempPpsPrintFfMainItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsPrintFfMainItem>(parameters);
		}

		/// <summary>
		/// Deletes an entity from the data store using the specified adapter.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="connID">The primary key.</param>
		/// <param name="id">The primary key.</param>
		/// <returns>Whether the record was deleted.</returns>
	    public static bool Delete(IEntityAdapter adapter, int connID, int id)
		{
			TempPpsPrintFfMainItem key = new TempPpsPrintFfMainItem(connID, id);
			// Returns false instead of throwing when the delete fails.
			return adapter.TryDelete(key).IsSucceeded;
		}
		#endregion

		#region Reverse Constrained Data
		/// <summary>
		/// Empty because this table keeps no data derived from child entities.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}
}
