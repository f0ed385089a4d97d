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
	/// Typed record for one material batch line in the temporary print table, keyed by ConnID and
	/// Id.
	/// </summary>
	[Serializable()]
	public class TempPpsPrintFfMatChargenItem : EntityItem
	{
		#region Field Constants
		
		/// <summary cref="TempPpsPrintFfMatChargenItem.ConnID">
		/// The entity field ConnID (integer, primary key). 
		/// </summary>
		public const string	ConnIDFieldID = "ConnID";
		
		/// <summary cref="TempPpsPrintFfMatChargenItem.Id">
		/// The entity field Id (integer, primary key). 
		/// </summary>
		public const string	IdFieldID = "Id";
		
		/// <summary cref="TempPpsPrintFfMatChargenItem.Menge">
		/// The entity field Menge (decimal). 
		/// </summary>
		public const string	MengeFieldID = "Menge";
		
		/// <summary cref="TempPpsPrintFfMatChargenItem.SMenge">
		/// The entity field SMenge (string). 
		/// </summary>
		public const string	SMengeFieldID = "SMenge";
		
		/// <summary cref="TempPpsPrintFfMatChargenItem.Mengeneinheit">
		/// The entity field Mengeneinheit (string). 
		/// </summary>
		public const string	MengeneinheitFieldID = "Mengeneinheit";
		
		/// <summary cref="TempPpsPrintFfMatChargenItem.Charge">
		/// The entity field Charge (string). 
		/// </summary>
		public const string	ChargeFieldID = "Charge";
		
		/// <summary cref="TempPpsPrintFfMatChargenItem.Nks">
		/// The entity field Nks (short). 
		/// </summary>
		public const string	NksFieldID = "Nks";
		
		/// <summary cref="TempPpsPrintFfMatChargenItem.Chargenlabel">
		/// The entity field Chargenlabel (string). 
		/// </summary>
		public const string	ChargenlabelFieldID = "Chargenlabel";
		
		/// <summary cref="TempPpsPrintFfMatChargenItem.Timestamp">
		/// The entity field Timestamp (binary). 
		/// </summary>
		public const string	TimestampFieldID = "Timestamp";
		#endregion


		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsPrintFfMatChargenItem"/> class.
		/// </summary>
		/// <remarks>
		/// This constructor is called by <see cref="EntitySet{TempPpsPrintFfMatChargenItem}"/> when loading an item.
		/// </remarks>
		public TempPpsPrintFfMatChargenItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsPrintFfMatChargenItem"/> class.
		/// </summary>
		/// <param name="connID">Primary key.</param>
		/// <param name="id">Primary key.</param>
		public TempPpsPrintFfMatChargenItem(int connID, int id)
		{
			// Sets both key parts, and both are needed to address a single batch line.
			ConnID = connID;
			Id = id;
		}
		
		/// <summary>
		/// Initializes this instance from another object (copy constructor).
		/// </summary>
		/// <param name="source">The source.</param>
		public TempPpsPrintFfMatChargenItem(TempPpsPrintFfMatChargenItem source)
		{
			// Copies every field value from the source through the base class.
			Clone(source);
		}

		/// <summary cref="TempPpsPrintFfMatChargenItem.ConnID">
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

		/// <summary cref="TempPpsPrintFfMatChargenItem.Id">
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

		/// <summary cref="TempPpsPrintFfMatChargenItem.Menge">
		/// The entity field Menge (decimal). 
		/// </summary>
		public System.Decimal? Menge
		{
			get
			{
				// Decimal quantity; SMenge holds a separate text form that is not derived from
				// this field here.
				return GetNullableDecimal(MengeFieldID);
			}
			set
			{
				this[MengeFieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfMatChargenItem.Menge">
		/// The entity field Menge (decimal). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal MengeValue
		{
			get
			{
				return GetDecimal(MengeFieldID);
			}
		}

		/// <summary cref="TempPpsPrintFfMatChargenItem.SMenge">
		/// The entity field SMenge (string). 
		/// </summary>
		public System.String SMenge
		{
			get
			{
				return GetNullableString(SMengeFieldID);
			}
			set
			{
				this[SMengeFieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfMatChargenItem.SMenge">
		/// The entity field SMenge (string). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String SMengeValue
		{
			get
			{
				return GetString(SMengeFieldID);
			}
		}

		/// <summary cref="TempPpsPrintFfMatChargenItem.Mengeneinheit">
		/// The entity field Mengeneinheit (string). 
		/// </summary>
		public System.String Mengeneinheit
		{
			get
			{
				return GetNullableString(MengeneinheitFieldID);
			}
			set
			{
				this[MengeneinheitFieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfMatChargenItem.Mengeneinheit">
		/// The entity field Mengeneinheit (string). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String MengeneinheitValue
		{
			get
			{
				return GetString(MengeneinheitFieldID);
			}
		}

		/// <summary cref="TempPpsPrintFfMatChargenItem.Charge">
		/// The entity field Charge (string). 
		/// </summary>
		public System.String Charge
		{
			get
			{
				// Batch identifier that may be null; ChargeValue below uses the non-nullable
				// reader.
				return GetNullableString(ChargeFieldID);
			}
			set
			{
				this[ChargeFieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfMatChargenItem.Charge">
		/// The entity field Charge (string). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String ChargeValue
		{
			get
			{
				return GetString(ChargeFieldID);
			}
		}

		/// <summary cref="TempPpsPrintFfMatChargenItem.Nks">
		/// The entity field Nks (short). 
		/// </summary>
		public System.Int16? Nks
		{
			get
			{
				// Short value that may be null; NksValue below gives the plain Int16.
				return GetNullableInt16(NksFieldID);
			}
			set
			{
				this[NksFieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfMatChargenItem.Nks">
		/// The entity field Nks (short). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int16 NksValue
		{
			get
			{
				return GetInt16(NksFieldID);
			}
		}

		/// <summary cref="TempPpsPrintFfMatChargenItem.Chargenlabel">
		/// The entity field Chargenlabel (string). 
		/// </summary>
		public System.String Chargenlabel
		{
			get
			{
				return GetNullableString(ChargenlabelFieldID);
			}
			set
			{
				this[ChargenlabelFieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfMatChargenItem.Chargenlabel">
		/// The entity field Chargenlabel (string). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String ChargenlabelValue
		{
			get
			{
				return GetString(ChargenlabelFieldID);
			}
		}

		/// <summary cref="TempPpsPrintFfMatChargenItem.Timestamp">
		/// The entity field Timestamp (binary). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Byte[] Timestamp
		{
			get
			{
				// Row version for optimistic concurrency; it has to keep the value last read for a
				// save to detect a concurrent change.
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
            	return typeof(TempPpsPrintFfMatChargenItem);
            }
        }
        
		#region Creation/Fetching

		/// <summary>
		/// Creates a new item and returns it.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="connID">The primary key.</param>
		/// <param name="id">The primary key.</param>
		public static TempPpsPrintFfMatChargenItem Create(IEntityAdapter adapter, int connID, int id)
		{
			// Builds the key in memory only; nothing is written until the caller saves.
			TempPpsPrintFfMatChargenItem entity = new TempPpsPrintFfMatChargenItem(connID, id);
			entity.Adapter = adapter;
			return entity;
		}

		/// <summary>
		/// Fetches an item and returns it.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="connID">The primary key.</param>
		/// <param name="id">The primary key.</param>
		public static TempPpsPrintFfMatChargenItem Fetch(IEntityAdapter adapter, int connID, int id)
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
		public static TempPpsPrintFfMatChargenItem Fetch(IEntityAdapter adapter, int connID, int id, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			queryParameters.AddClauseParameter(ConnIDFieldID, connID);
			// ConnID alone can match many batch lines; Id narrows the fetch to one row.
			queryParameters.AddClauseParameter(IdFieldID, id);
			return Fetch(adapter, queryParameters);
		}
		
		/// <summary>
		/// Fetches an item and returns it.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="parameters">Parameters for the query.</param>
		public static TempPpsPrintFfMatChargenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsPrintFfMatChargenItem>(parameters);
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
			TempPpsPrintFfMatChargenItem key = new TempPpsPrintFfMatChargenItem(connID, id);
			// A failed delete comes back as false rather than as an exception.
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
