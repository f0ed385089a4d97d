/*
 * Maps one Steuerklassen record, keyed by the pair Steuerklasse and Land, onto named fields of the
 * EntityItem base. Both key fields are non-nullable properties set by the two-argument
 * constructor, which Create and Delete rely on; the key Fetch adds clauses for the same two
 * fields. Bezeichnung, Lieferung and Erwerb are nullable, and each is paired with a read-only
 * Value property hidden from data binding. The Fetch overloads all end in one adapter call.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;
	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data;
	using Renlarex.OfficeLine.Data.Entities;
	#region SteuerklassenItem
	[Serializable()]
	public class SteuerklassenItem:EntityItem
	{
		#region Field List
		public const string SteuerklasseFieldID = "Steuerklasse";
		public const string LandFieldID = "Land";
		public const string BezeichnungFieldID = "Bezeichnung";
		public const string LieferungFieldID = "Lieferung";
		public const string ErwerbFieldID = "Erwerb";
		public const string TimestampFieldID = "Timestamp";
		#endregion
		#region SteuerklassenItem()
		public SteuerklassenItem() : 
				base()
		{
		}
		#endregion
		#region SteuerklassenItem(short steuerklasse, string land)
		/// <summary>
		/// Sets both key fields; Create and Delete use this constructor, so both share the same key
		/// layout.
		/// </summary>
		public SteuerklassenItem(short steuerklasse, string land) : 
				base()
		{
			Steuerklasse = steuerklasse;
			Land = land;
		}
		#endregion
		#region SteuerklassenItem(SteuerklassenItem source)
		public SteuerklassenItem(SteuerklassenItem source) : 
				base()
		{
			Clone(source);
		}
		#endregion
		#region Field Properties
		
		public short Steuerklasse
		{
			get
			{
				return GetInt16(SteuerklasseFieldID);
			}
			set
			{
				this[SteuerklasseFieldID] = value;
			}
		}
		/// <summary>
		/// Land is read with GetString rather than GetNullableString; as a key field it has no
		/// nullable variant.
		/// </summary>
		public string Land
		{
			get
			{
				return GetString(LandFieldID);
			}
			set
			{
				this[LandFieldID] = value;
			}
		}
		public string Bezeichnung
		{
			get
			{
				return GetNullableString(BezeichnungFieldID);
			}
			set
			{
				this[BezeichnungFieldID] = value;
			}
		}
		[Browsable(false)]
		[HiddenForDataBinding()]
		public string BezeichnungValue
		{
			get
			{
				return GetString(BezeichnungFieldID);
			}
		}
		public short? Lieferung
		{
			get
			{
				return GetNullableInt16(LieferungFieldID);
			}
			set
			{
				this[LieferungFieldID] = value;
			}
		}
		[Browsable(false)]
		[HiddenForDataBinding()]
		public short LieferungValue
		{
			get
			{
				return GetInt16(LieferungFieldID);
			}
		}
		public short? Erwerb
		{
			get
			{
				return GetNullableInt16(ErwerbFieldID);
			}
			set
			{
				this[ErwerbFieldID] = value;
			}
		}
		[Browsable(false)]
		[HiddenForDataBinding()]
		public short ErwerbValue
		{
			get
			{
				return GetInt16(ErwerbFieldID);
			}
		}
		[Browsable(false)]
		[HiddenForDataBinding()]
		public byte[] Timestamp
		{
			get
			{
				return GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}
		#endregion
		#region EntityType
		public override Type EntityType
		{
			get
			{
				return typeof(SteuerklassenItem);
			}
		}
		#endregion
		#region Create, FetchByID, DeleteByID
		/// <summary>
		/// Creates an unsaved item with both key fields already set and the adapter attached.
		/// </summary>
		public static SteuerklassenItem Create(IEntityAdapter adapter, short steuerklasse, string land) 
		{
			return new SteuerklassenItem(steuerklasse, land) { Adapter = adapter };
		}
		public static SteuerklassenItem Fetch(IEntityAdapter adapter, short steuerklasse, string land) 
		{
			return Fetch(adapter, steuerklasse, land, false);		
		}
		/// <summary>
		/// Adds one clause per key field, Steuerklasse then Land, together with the snapshot flag,
		/// then hands the list to the general overload.
		/// </summary>
		public static SteuerklassenItem Fetch(IEntityAdapter adapter, short steuerklasse, string land, bool uncommittedSnapshot) 
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(SteuerklasseFieldID, steuerklasse);
			parameters.AddClauseParameter(LandFieldID, land);
			return Fetch(adapter, parameters);		
		}
		public static SteuerklassenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
		{
			return adapter.Fetch<SteuerklassenItem>(parameters);		
		}
		/// <summary>
		/// Deletes by key without loading the row first: a blank item with only the two key fields
		/// set goes to TryDelete, and its IsSucceeded flag is returned.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, short steuerklasse, string land) 
		{
			SteuerklassenItem item = new SteuerklassenItem(steuerklasse, land);
			return adapter.TryDelete(item).IsSucceeded;		
		}
		#endregion
		#region UpdateConstrainedData
		/// <summary>
		/// Empty override, so nothing in a passed child entity is changed.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}
	#endregion
}
