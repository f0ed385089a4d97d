#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;
	using System.Data;
	using System.Text;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core;
	using Renlarex.Core.ComponentModel;


	/// <summary>
	/// Implementation of the TempBilanzBereicheItem class.
	/// </summary>
	[Serializable]
	public class TempBilanzBereicheItem : EntityItem
	{
		#region Constants: Field Ids

		/// <summary>
		/// ConnID and KontoVon form the key used by Fetch, Delete and FindItem.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";
		public const string KontoVonFieldID = "KontoVon";
		public const string KontoBisFieldID = "KontoBis";
		public const string SaldoFieldID = "Saldo";
		public const string CheckFieldID = "Check";
		public const string KontoVonAltFieldID = "KontoVonAlt";
		public const string TimestampFieldID = "Timestamp";

		#endregion

		/// <summary>
		/// Default constructor.
		/// </summary>
		public TempBilanzBereicheItem()
			: base()
		{
		}

		/// <summary>
		/// Creating a new instance for the current connection.
		/// </summary>
		public TempBilanzBereicheItem(int connID, string kontoVon)
		{
			// KontoVon is a string key, so account numbers are compared as text, not as numbers.
			this.ConnID = connID;
			this.KontoVon = kontoVon;
		}

		/// <summary>
		/// Initializing a new instance as a copy of the given source.
		/// </summary>
		/// <param name="source">Copy source.</param>
		public TempBilanzBereicheItem(TempBilanzBereicheItem source)
			: base()
		{
			// Copies all fields of the source record through the base class Clone.
			this.Clone(source);
		}

		#region Public Properties

		public int ConnID
		{
			get
			{
				return this.GetInt32(ConnIDFieldID);
			}
			set
			{
				this[ConnIDFieldID] = value;
			}
		}

		/// <summary>
		/// KontoVon has no nullable accessor because it is part of the key.
		/// </summary>
		public string KontoVon
		{
			get
			{
				return this.GetString(KontoVonFieldID);
			}
			set
			{
				this[KontoVonFieldID] = value;
			}
		}

		public string KontoBis
		{
			get
			{
				return this.GetNullableString(KontoBisFieldID);
			}
			set
			{
				this[KontoBisFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string KontoBisValue
		{
			get
			{
				return this.GetString(KontoBisFieldID);
			}
		}

		/// <summary>
		/// Saldo is stored as a 16-bit integer and may be null.
		/// </summary>
		public Int16? Saldo
		{
			get
			{
				return this.GetNullableInt16(SaldoFieldID);
			}
			set
			{
				this[SaldoFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Int16 SaldoValue
		{
			get
			{
				return this.GetInt16(SaldoFieldID);
			}
		}

		/// <summary>
		/// Check is stored as an Int16 column, not as a bit column.
		/// </summary>
		public bool Check
		{
			get
			{
				// Any non-zero stored value reads as true, so both -1 and 1 count as checked.
				return Convert.ToBoolean(this.GetInt16(CheckFieldID));
			}
			set
			{
				// True is written as -1 and false as 0; other code reading the raw column should
				// expect -1, not 1.
				if (value) { this[CheckFieldID] = (Int16)(-1); } else { this[CheckFieldID] = (Int16)0; }
			}
		}

		/// <summary>
		/// KontoVonAlt is a separate nullable column and is not part of the key.
		/// </summary>
		public string KontoVonAlt
		{
			get
			{
				return this.GetNullableString(KontoVonAltFieldID);
			}
			set
			{
				this[KontoVonAltFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string KontoVonAltValue
		{
			get
			{
				return this.GetString(KontoVonAltFieldID);
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				return this.GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

		/// <summary>
		/// Implementation of base class.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(TempBilanzBereicheItem);
			}
		}
		#endregion

		#region Public Static Methodes

		/// <summary>
		/// Create a new data entry.
		/// </summary>
		/// <param name="adapter">Data adapter.</param>
		/// <param name="connID">Value of field ConnID.</param>
		/// <param name="kontoVon">Value of field KontoVon.</param>
		public static TempBilanzBereicheItem Create(IEntityAdapter adapter, int connID, string kontoVon)
		{
			// The item exists only in memory until it is saved through the adapter.
			TempBilanzBereicheItem newItem = new TempBilanzBereicheItem(connID, kontoVon);
			newItem.Adapter = adapter;
			return newItem;
		}

		/// <summary>
		/// Fetch a new data entry.
		/// </summary>
		/// <param name="adapter">Data adapter.</param>
		/// <param name="connID">Value of field ConnID.</param>
		/// <param name="kontoVon">Value of field KontoVon.</param>
		public static TempBilanzBereicheItem Fetch(IEntityAdapter adapter, int connID, string kontoVon)
		{
			// Defaults to a committed read of the single row for this connection and start
			// account.
			return Fetch(adapter, connID, kontoVon, false);
		}

		/// <summary>
		/// Fetch a new data entry.
		/// </summary>
		/// <param name="adapter">Data adapter.</param>
		/// <param name="connID">Value of field ConnID.</param>
		/// <param name="kontoVon">Value of field KontoVon.</param>
		/// <param name="uncommittedSnapshot">Flag for fetching uncommitted snapshot.</param>
		public static TempBilanzBereicheItem Fetch(IEntityAdapter adapter, int connID, string kontoVon, Boolean uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Both key parts are added so the query matches at most one row.
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(KontoVonFieldID, kontoVon);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetch a new data entry.
		/// </summary>
		/// <param name="adapter">Data adapter.</param>
		/// <param name="parameters">A list of query parameters.</param>
		public static TempBilanzBereicheItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return (TempBilanzBereicheItem)adapter.Fetch<TempBilanzBereicheItem>(parameters);
		}

		/// <summary>
		/// Delete a data entry.
		/// </summary>
		/// <param name="adapter">Data adapter.</param>
		/// <param name="connID">Value of field ConnID.</param>
		/// <param name="kontoVon">Value of field KontoVon.</param>
		public static bool Delete(IEntityAdapter adapter, int connID, string kontoVon)
		{
			// A key-only item is enough to identify the row to delete.
			TempBilanzBereicheItem deleteItem = new TempBilanzBereicheItem(connID, kontoVon);
			// Returns false instead of throwing when the delete does not succeed.
			return adapter.TryDelete(deleteItem).IsSucceeded;
		}
		#endregion

		#region Protected Methodes

		/// <summary>
		/// Empty because this entity has no child entities to update.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion
	}
}
