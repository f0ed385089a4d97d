/*
 * Maps rows of the TempBuchungserfassungTDiv table onto TempBuchungserfassungTDivItem and collects
 * them in TempBuchungserfassungTDivSet. It uses the same composite key of ConnID, Erfassung and ID
 * as the SDiv entity. Each property goes through the base class with its field ID constant as key.
 * The static Fetch overloads narrow down to one call on the IEntityAdapter with a
 * QueryParameterList. Beside KstStelle and KstTraeger, each row stores KstStelleBez,
 * KstTraegerBez, the IstSoll flag and one Betrag amount.
 */
using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Provides access to the '[[TempBuchungserfassungTDiv]]' table (or equivalent).<br />
	/// </summary>
	
	[global::System.Serializable]
	public class TempBuchungserfassungTDivItem : EntityItem
	{
		// Public field IDs
		
		public const string ConnIDFieldID = "ConnID";
		/// <summary>
		/// These are the three key columns; the keyed Fetch, Delete and FindItem all filter on
		/// these names.
		/// </summary>
		public const string ErfassungFieldID = "Erfassung";
		public const string IDFieldID = "ID";
		public const string IstSollFieldID = "IstSoll";
		public const string KstStelleFieldID = "KstStelle";
		public const string KstStelleBezFieldID = "KstStelleBez";
		public const string KstTraegerFieldID = "KstTraeger";
		public const string KstTraegerBezFieldID = "KstTraegerBez";
		public const string BetragFieldID = "Betrag";
		public const string TimestampFieldID = "Timestamp";
		

		
		// Constructors
		public TempBuchungserfassungTDivItem() {}
		/// <summary>
		/// ID is not set here. Create and Delete both use this constructor, so an item stays
		/// without an ID until one is assigned.
		/// </summary>
		public TempBuchungserfassungTDivItem(int connID, short erfassung)
		{
			ConnID = connID;
			Erfassung = erfassung;
		}
		/// <summary>
		/// Copying is delegated to the base Clone method.
		/// </summary>
		public TempBuchungserfassungTDivItem(TempBuchungserfassungTDivItem source)
		{
			Clone(source);
		}
		
		public int ConnID
		{
			get { return GetInt32(ConnIDFieldID); }
			set { this[ConnIDFieldID] = value; }
		}
		
		public short Erfassung
		{
			get { return GetInt16(ErfassungFieldID); }
			set { this[ErfassungFieldID] = value; }
		}
		
		public int ID
		{
			get { return GetInt32(IDFieldID); }
			set { this[IDFieldID] = value; }
		}
		
		/// <summary>
		/// Short flag: true is written as -1 and false as 0. Reading uses Convert.ToBoolean, so a
		/// stored 1 and a stored -1 both give true.
		/// </summary>
		public bool IstSoll
		{
			get { return Convert.ToBoolean(GetInt16(IstSollFieldID)); }
			set
			{
				if (value)
				{
					this[IstSollFieldID] = (short)-1;
				}
				else
				{
					this[IstSollFieldID] = (short)0;
				}
			}
		}
		
		public string KstStelle
		{
			get { return GetNullableString(KstStelleFieldID); }
			set { this[KstStelleFieldID] = value; }
		}
		/// <summary>
		/// Read-only GetString view of KstStelle, hidden from designers. KstStelleBezValue,
		/// KstTraegerValue and KstTraegerBezValue follow the same pattern for their own columns.
		/// </summary>
		[HiddenForDataBinding]
		[global::System.ComponentModel.Browsable(false)]
		public string KstStelleValue
		{
			get { return GetString(KstStelleFieldID); }
		}
		
		public string KstStelleBez
		{
			get { return GetNullableString(KstStelleBezFieldID); }
			set { this[KstStelleBezFieldID] = value; }
		}
		[HiddenForDataBinding]
		[global::System.ComponentModel.Browsable(false)]
		public string KstStelleBezValue
		{
			get { return GetString(KstStelleBezFieldID); }
		}
		
		public string KstTraeger
		{
			get { return GetNullableString(KstTraegerFieldID); }
			set { this[KstTraegerFieldID] = value; }
		}
		[HiddenForDataBinding]
		[global::System.ComponentModel.Browsable(false)]
		public string KstTraegerValue
		{
			get { return GetString(KstTraegerFieldID); }
		}
		
		public string KstTraegerBez
		{
			get { return GetNullableString(KstTraegerBezFieldID); }
			set { this[KstTraegerBezFieldID] = value; }
		}
		[HiddenForDataBinding]
		[global::System.ComponentModel.Browsable(false)]
		public string KstTraegerBezValue
		{
			get { return GetString(KstTraegerBezFieldID); }
		}
		
		public decimal? Betrag
		{
			get { return GetNullableDecimal(BetragFieldID); }
			set { this[BetragFieldID] = value; }
		}
		/// <summary>
		/// Plain decimal read of Betrag via GetDecimal, next to the decimal? property above.
		/// </summary>
		[HiddenForDataBinding]
		[global::System.ComponentModel.Browsable(false)]
		public decimal BetragValue
		{
			get { return GetDecimal(BetragFieldID); }
		}
		/// <summary>
		/// Timestamp is a byte array with a setter but no Value twin, and it is hidden from
		/// designers.
		/// </summary>
		[HiddenForDataBinding]
		[global::System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		
		// Entity Type
		public override global::System.Type EntityType
		{
			get { return typeof(TempBuchungserfassungTDivItem); }
		}
		
		
		// Static "Create" Method
		public static TempBuchungserfassungTDivItem Create(IEntityAdapter adapter, int connID, short erfassung)
		{
			// Sets the two constructor keys and stores the adapter. ID still has to be assigned
			// before the item names a single row.
			var entity = new TempBuchungserfassungTDivItem(connID, erfassung);
			entity.Adapter = adapter;
			return entity;
		}

		// Static "Fetch" Method
		public static TempBuchungserfassungTDivItem Fetch(IEntityAdapter adapter, int connID, short erfassung, int iD)
		{
			// Sets uncommittedSnapshot to false.
			return Fetch(adapter, connID, erfassung, iD, false);
		}
		
		// Static "Fetch" Method with snapshot isolation
		public static TempBuchungserfassungTDivItem Fetch(IEntityAdapter adapter, int connID, short erfassung, int iD, bool uncommittedSnapshot)
		{
			// Adds one clause parameter per key column, named by the field ID constants, plus the
			// snapshot flag from the caller.
			var parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(ErfassungFieldID, erfassung);
			parameters.AddClauseParameter(IDFieldID, iD);
			return Fetch(adapter, parameters);
		}
		
		// Static "Fetch" Method with parameter list
		public static TempBuchungserfassungTDivItem Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
		{
			// All keyed item fetches end in this single adapter call.
			return adapter.Fetch<TempBuchungserfassungTDivItem>(parameters);
		}

		// Static "Delete" method
		public static bool Delete(IEntityAdapter adapter, int connID, short erfassung, int iD)
		{
			// A transient item holding only the three key values is enough for TryDelete, and its
			// outcome is reduced to the bool IsSucceeded.
			var item = new TempBuchungserfassungTDivItem(connID, erfassung);
			item.ID = iD;
			return adapter.TryDelete(item).IsSucceeded;
		}
		
		// Update Parent Entities (if applicable)
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// No parent entities are specified...
		}
	}
	
	/// <summary>
	/// Provides access to a set of '[[TempBuchungserfassungTDiv]]' instances.<br />
	/// </summary>
	
	[global::System.Serializable]
	public class TempBuchungserfassungTDivSet : EntitySet<TempBuchungserfassungTDivItem>
	{
		// Constructors
		public TempBuchungserfassungTDivSet() : base() {}

		
		// Entity Type
		public override global::System.Type EntityType
		{
			// Returns the item type, not the set type.
			get { return typeof(TempBuchungserfassungTDivItem); }
		}
		
		// Static "Fetch" method that returns every item
		public static TempBuchungserfassungTDivSet Fetch(IEntityAdapter adapter)
		{
			// Forwards with uncommittedSnapshot set to false.
			return Fetch(adapter, false);
		}
		// Static "Fetch" method with snapshot isolation
		public static TempBuchungserfassungTDivSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			// No clause parameters are added, so the adapter receives no key filter.
			var parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}
		
		// Static "Fetch" method with parameter list
		public static TempBuchungserfassungTDivSet Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
		{
			// Makes the same generic adapter call as the item Fetch, typed to the set.
			return adapter.Fetch<TempBuchungserfassungTDivSet>(parameters);
		}
		
		public TempBuchungserfassungTDivItem FindItem(int connID, short erfassung, int iD)
		{
			// Tests equality on all three keys over the items this set already holds. The literal
			// names must stay equal to the item's field ID constants.
			var predicate = new PredicatePropertyCollection();
			predicate.AddEquals("ConnID", connID);
			predicate.AddEquals("Erfassung", erfassung);
			predicate.AddEquals("ID", iD);
			return FindFirst(predicate);
		}
	}
}
