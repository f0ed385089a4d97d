/*
 * Holds one entity row whose values live in the EntityItem field store, each under a string key
 * held in a constant and reached through typed accessors. Most fields appear twice: as a nullable
 * property that reads and writes the store, and as a read-only Value property over the same key.
 * ConnID and ID together form the key. The two-argument constructor sets them, Create adds an
 * adapter, Fetch turns them into clause parameters, and Delete builds an item holding only the key
 * for the adapter to remove.
 */
using System;
using System.ComponentModel;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class TempBilanzMehrfachzuordnungItem : EntityItem
	{
		/// <summary>
		/// These key names are used by the accessors and the Fetch clause parameters, and
		/// TempBilanzMehrfachzuordnungSet.FindItem repeats them as literals, so a renamed constant
		/// has to be changed there too.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";
		 
		public int ConnID
		{
			get
			{
				return GetInt32(ConnIDFieldID);
			}
			set
			{
				this [ConnIDFieldID] = value;
			}
		} 	
		public const string IDFieldID = "ID";
		 
		public int ID
		{
			get
			{
				return GetInt32(IDFieldID);
			}
			set
			{
				this [IDFieldID] = value;
			}
		} 	
		public const string SaldoOrigFieldID = "SaldoOrig";
		 
		/// <summary>
		/// Nullable&lt;short&gt; lets callers see and write a missing value; the read goes through
		/// GetNullableInt16, and the setter stores whatever is passed, null included.
		/// </summary>
		public Nullable<short> SaldoOrig
		{
			get
			{
				return GetNullableInt16(SaldoOrigFieldID);
			}
			set
			{
				this [SaldoOrigFieldID] = value;
			}
		} 
			
		/// <summary>
		/// Read-only short counterpart of SaldoOrig over the same key, read with GetInt16 instead.
		/// Browsable(false) keeps it out of property grids, and HiddenForDataBindingAttribute marks
		/// it as well.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public short SaldoOrigValue
		{
			get
			{
				return GetInt16(SaldoOrigFieldID);
			}
		} 
		public const string KontoBisOrigFieldID = "KontoBisOrig";
		 
		/// <summary>
		/// String fields follow the same pairing: GetNullableString backs the bound property and
		/// GetString backs the hidden Value property.
		/// </summary>
		public string KontoBisOrig
		{
			get
			{
				return GetNullableString(KontoBisOrigFieldID);
			}
			set
			{
				this [KontoBisOrigFieldID] = value;
			}
		} 
			
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string KontoBisOrigValue
		{
			get
			{
				return GetString(KontoBisOrigFieldID);
			}
		} 
		public const string KontoVonOrigFieldID = "KontoVonOrig";
		 
		public string KontoVonOrig
		{
			get
			{
				return GetNullableString(KontoVonOrigFieldID);
			}
			set
			{
				this [KontoVonOrigFieldID] = value;
			}
		} 
			
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string KontoVonOrigValue
		{
			get
			{
				return GetString(KontoVonOrigFieldID);
			}
		} 
		public const string PositionsNameKonfliktFieldID = "PositionsNameKonflikt";
		 
		public string PositionsNameKonflikt
		{
			get
			{
				return GetNullableString(PositionsNameKonfliktFieldID);
			}
			set
			{
				this [PositionsNameKonfliktFieldID] = value;
			}
		} 
			
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string PositionsNameKonfliktValue
		{
			get
			{
				return GetString(PositionsNameKonfliktFieldID);
			}
		} 
		public const string PositionsNameOrigFieldID = "PositionsNameOrig";
		 
		public string PositionsNameOrig
		{
			get
			{
				return GetNullableString(PositionsNameOrigFieldID);
			}
			set
			{
				this [PositionsNameOrigFieldID] = value;
			}
		} 
			
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string PositionsNameOrigValue
		{
			get
			{
				return GetString(PositionsNameOrigFieldID);
			}
		} 
		public const string SaldoKonfliktFieldID = "SaldoKonflikt";
		 
		public Nullable<short> SaldoKonflikt
		{
			get
			{
				return GetNullableInt16(SaldoKonfliktFieldID);
			}
			set
			{
				this [SaldoKonfliktFieldID] = value;
			}
		} 
			
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public short SaldoKonfliktValue
		{
			get
			{
				return GetInt16(SaldoKonfliktFieldID);
			}
		} 
		public const string KontoBisKonfliktFieldID = "KontoBisKonflikt";
		 
		public string KontoBisKonflikt
		{
			get
			{
				return GetNullableString(KontoBisKonfliktFieldID);
			}
			set
			{
				this [KontoBisKonfliktFieldID] = value;
			}
		} 
			
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string KontoBisKonfliktValue
		{
			get
			{
				return GetString(KontoBisKonfliktFieldID);
			}
		} 
		public const string KontoVonKonfliktFieldID = "KontoVonKonflikt";
		 
		public string KontoVonKonflikt
		{
			get
			{
				return GetNullableString(KontoVonKonfliktFieldID);
			}
			set
			{
				this [KontoVonKonfliktFieldID] = value;
			}
		} 
			
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string KontoVonKonfliktValue
		{
			get
			{
				return GetString(KontoVonKonfliktFieldID);
			}
		} 
		public const string PosIDFieldID = "PosID";
		 
		/// <summary>
		/// PosID, AnzeigeOrig and AnzeigeKonflikt use the same pairing with int, reading through
		/// GetNullableInt32 and GetInt32.
		/// </summary>
		public Nullable<int> PosID
		{
			get
			{
				return GetNullableInt32(PosIDFieldID);
			}
			set
			{
				this [PosIDFieldID] = value;
			}
		} 
			
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public int PosIDValue
		{
			get
			{
				return GetInt32(PosIDFieldID);
			}
		} 
		public const string AnzeigeOrigFieldID = "AnzeigeOrig";
		 
		public Nullable<int> AnzeigeOrig
		{
			get
			{
				return GetNullableInt32(AnzeigeOrigFieldID);
			}
			set
			{
				this [AnzeigeOrigFieldID] = value;
			}
		} 
			
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public int AnzeigeOrigValue
		{
			get
			{
				return GetInt32(AnzeigeOrigFieldID);
			}
		} 
		public const string AnzeigeKonfliktFieldID = "AnzeigeKonflikt";
		 
		public Nullable<int> AnzeigeKonflikt
		{
			get
			{
				return GetNullableInt32(AnzeigeKonfliktFieldID);
			}
			set
			{
				this [AnzeigeKonfliktFieldID] = value;
			}
		} 
			
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public int AnzeigeKonfliktValue
		{
			get
			{
				return GetInt32(AnzeigeKonfliktFieldID);
			}
		} 
		public const string TimestampFieldID = "Timestamp";
		 
		/// <summary>
		/// Timestamp has no Value property; the byte array is itself hidden and is read and written
		/// as a whole through GetBytes and the indexer.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				return GetBytes(TimestampFieldID);
			}
			set
			{
				this [TimestampFieldID] = value;
			}
		} 
		public override Type EntityType 
		{
			get
			{ 
				return typeof(TempBilanzMehrfachzuordnungItem); 
			}
		}
		
		
		public TempBilanzMehrfachzuordnungItem() 
		{ 
		}
 
		/// <summary>
		/// Sets only the two key fields; every other field stays unassigned until it is set or
		/// fetched.
		/// </summary>
		public TempBilanzMehrfachzuordnungItem(int connID, int iD) 
		{ 
			ConnID = connID;
			ID = iD;
		}
 
		/// <summary>
		/// Copy constructor: takes its values from source through the base Clone.
		/// </summary>
		public TempBilanzMehrfachzuordnungItem(TempBilanzMehrfachzuordnungItem source) 
		{ 
			Clone(source);
		}
		
		/// <summary>
		/// Built in memory: the constructor sets the key, then the object initializer attaches the
		/// adapter. Nothing is read or written here.
		/// </summary>
		public static TempBilanzMehrfachzuordnungItem Create(IEntityAdapter adapter, int connID, int iD)
		{
			return new TempBilanzMehrfachzuordnungItem(connID, iD) { Adapter = adapter };
		}
		
		/// <summary>
		/// Shortcut that fetches with uncommittedSnapshot set to false.
		/// </summary>
		public static TempBilanzMehrfachzuordnungItem Fetch(IEntityAdapter adapter, int connID, int iD)
		{
			return Fetch(adapter, connID, iD, false);
		}

		public static TempBilanzMehrfachzuordnungItem Fetch(IEntityAdapter adapter, int connID, int iD, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// The clause names come from the same constants the properties use, so the query
			// matches on exactly the two key fields.
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(IDFieldID, iD);
			return Fetch(adapter, parameters);
		}

		public static TempBilanzMehrfachzuordnungItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter's result is cast to this type, so a null result comes back as null and
			// any other type throws InvalidCastException.
			return (TempBilanzMehrfachzuordnungItem)adapter.Fetch<TempBilanzMehrfachzuordnungItem>(parameters);
		}

		public static bool Delete(IEntityAdapter adapter, int connID, int iD)
		{
			// Deletes by key alone: a new item carrying just ConnID and ID is passed to TryDelete.
			// Only IsSucceeded is returned, so the caller gets no detail about a failure.
			TempBilanzMehrfachzuordnungItem item = new TempBilanzMehrfachzuordnungItem(connID, iD);
			return adapter.TryDelete(item).IsSucceeded;
		}

		/// <summary>
		/// Empty override: this entity does no constrained-data update for child entities.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}


	} //TempBilanzMehrfachzuordnungItem
} //namespace
