/*
 * Holds one row keyed by BelID, Mandant and VorID, and all three together form the key used by the
 * key constructor, Create, Fetch, Delete and VKBelegeVorgaengeSet.FindItem. Values live in the
 * EntityItem base and are accessed through the name constants. The static methods build query
 * parameters or key-only items and hand them to an IEntityAdapter.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.Data;
	using System.ComponentModel;
	using Renlarex.OfficeLine.Data;
	
	#pragma warning disable 1591
	
	
	[Serializable()]
	public class VKBelegeVorgaengeItem : EntityItem
	{
		#region Field Constants
		
		/// <summary>
		/// These names are used both by the accessors and by the query clauses. All four fields are
		/// non-nullable, so this type has no Value companions.
		/// </summary>
		public const string BelIDFieldID = "BelID";
		public const string VorIDFieldID = "VorID";
		public const string MandantFieldID = "Mandant";
		public const string TimestampFieldID = "Timestamp";
		
		#endregion
		
		#region Constructors
		
		public VKBelegeVorgaengeItem()
		{
		}
		
		/// <summary>
		/// The parameter order is belID, mandant, vorID, which differs from the declaration order
		/// of the properties; every static method passes its arguments in this same order.
		/// </summary>
		public VKBelegeVorgaengeItem(int belID, Int16 mandant, int vorID)
		{
			this.BelID = belID;
			this.Mandant = mandant;
			this.VorID = vorID;
		}
		
		/// <summary>
		/// Unlike the VKBelegeStuecklistenItem copy constructor, this one resets no key field after
		/// Clone, so the copy keeps whatever key values Clone brings over.
		/// </summary>
		public VKBelegeVorgaengeItem(VKBelegeVorgaengeItem source)
		{
			this.Clone(source);
		}
		
		#endregion
		#region Field Accessors
		
		public Int32 BelID
		{
			get
			{
				return this.GetInt32(BelIDFieldID);
			}
			set
			{
				this[BelIDFieldID] = value;
			}
		}
		
		
		public Int32 VorID
		{
			get
			{
				return this.GetInt32(VorIDFieldID);
			}
			set
			{
				this[VorIDFieldID] = value;
			}
		}
		
		
		public Int16 Mandant
		{
			get
			{
				return this.GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}
		
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Byte[] Timestamp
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
		#endregion
		
		public override Type EntityType
		{
			get
			{
				return typeof(VKBelegeVorgaengeItem);
			}
		}
		
		public static VKBelegeVorgaengeItem Create(IEntityAdapter adapter, int belID, Int16 mandant, int vorID)
		{
			VKBelegeVorgaengeItem newItem = new VKBelegeVorgaengeItem(belID, mandant, vorID);
			newItem.Adapter = adapter;
			return newItem;
		}
		
		public static VKBelegeVorgaengeItem Fetch(IEntityAdapter adapter, int belID, Int16 mandant, int vorID)
		{
			return Fetch(adapter, belID, mandant, vorID, false);
		}
		
		/// <summary>
		/// Adds one clause per key field, in the order BelID, Mandant, VorID, before passing the
		/// list to the parameter overload.
		/// </summary>
		public static VKBelegeVorgaengeItem Fetch(IEntityAdapter adapter, int belID, Int16 mandant, int vorID, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(VKBelegeVorgaengeItem.BelIDFieldID, belID);
			parameters.AddClauseParameter(VKBelegeVorgaengeItem.MandantFieldID, mandant);
			parameters.AddClauseParameter(VKBelegeVorgaengeItem.VorIDFieldID, vorID);
			return Fetch(adapter, parameters);
		}
		
		public static VKBelegeVorgaengeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<VKBelegeVorgaengeItem>(parameters);
		}
		
		/// <summary>
		/// Deletes by the full three-part key through a key-only item and returns only IsSucceeded.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int belID, Int16 mandant, int vorID)
		{
			VKBelegeVorgaengeItem item = new VKBelegeVorgaengeItem(belID, mandant, vorID);
			return adapter.TryDelete(item).IsSucceeded;
		}
		
		#region Child Cascading Updates
		
		/// <summary>
		/// Empty override, so no child data is updated from this item.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		
		#endregion
	}
}
