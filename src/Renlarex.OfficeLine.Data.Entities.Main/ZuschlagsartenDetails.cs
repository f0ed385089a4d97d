/*
 * Defines the entity item and set for ZuschlagsartenDetails rows, keyed by ZuschlagID, AbWert and
 * Mandant, with values held in the base entity's field store under the string keys below. The
 * static members turn a key into either query parameters or a key-only item for an IEntityAdapter.
 * The set's Fetch by ZuschlagID and Mandant is the call ZuschlagsartenItem uses to fill its
 * details child set. That parent writes its ZuschlagID and Mandant into these items through its
 * own UpdateConstrainedData.
 */
using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class ZuschlagsartenDetailsItem  : EntityItem
	{
		/// <summary>
		/// These constants serve as value keys, query clause columns and find predicate names; the
		/// key spans three columns, including the decimal AbWert.
		/// </summary>
		public const string ZuschlagIDFieldID = "ZuschlagID";
		public const string AbWertFieldID = "AbWert";
		public const string MandantFieldID = "Mandant";
		public const string ZuschlagswertFieldID = "Zuschlagswert";
		public const string TimestampFieldID = "Timestamp";

		public ZuschlagsartenDetailsItem()
		{
		}
		
		public ZuschlagsartenDetailsItem(int zuschlagID, decimal abWert, short mandant)
		{
			ZuschlagID = zuschlagID;
			AbWert = abWert;
			Mandant = mandant;
		}
		
		/// <summary>
		/// Unlike the ZuschlagsartenItem copy constructor, this one does not reset the key after
		/// Clone, so the copy keeps the source's ZuschlagID, AbWert and Mandant.
		/// </summary>
		public ZuschlagsartenDetailsItem(ZuschlagsartenDetailsItem source)
		{
			Clone(source);
		}
		
		public int ZuschlagID
		{
			get { return this.GetInt32(ZuschlagIDFieldID); }
			set { this[ZuschlagIDFieldID] = value; }      
		}
        
		public decimal AbWert
		{
			get { return this.GetDecimal(AbWertFieldID); }
			set { this[AbWertFieldID] = value; }      
		}
        
		public short Mandant
		{
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }      
		}
        
		/// <summary>
		/// Zuschlagswert is the nullable view of the field; ZuschlagswertValue reads the same field
		/// through GetDecimal and is hidden from data binding and the property browser.
		/// </summary>
		public decimal? Zuschlagswert
		{
			get { return this.GetNullableDecimal(ZuschlagswertFieldID); }
			set { this[ZuschlagswertFieldID] = value; }      
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public decimal ZuschlagswertValue
		{
			get { return this.GetDecimal(ZuschlagswertFieldID); }
		} 
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }      
		}

		#region static
		public override Type EntityType
		{
			get { return typeof(ZuschlagsartenDetailsItem); }
		}
		
		public static ZuschlagsartenDetailsItem Create(IEntityAdapter adapter, int zuschlagID, decimal abWert, short mandant)
		{
			ZuschlagsartenDetailsItem item = new ZuschlagsartenDetailsItem(zuschlagID, abWert, mandant);
			item.Adapter = adapter;
			return item;
		}
		
		public static ZuschlagsartenDetailsItem Fetch(IEntityAdapter adapter, int zuschlagID, decimal abWert, short mandant)
		{
			return Fetch(adapter, zuschlagID, abWert, mandant, false);
		}
		
		/// <summary>
		/// All three key columns go into the clause, including AbWert, so a lookup needs the exact
		/// decimal key as well as ZuschlagID and Mandant.
		/// </summary>
		public static ZuschlagsartenDetailsItem Fetch(IEntityAdapter adapter, int zuschlagID, decimal abWert, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ZuschlagIDFieldID, zuschlagID);
            parameters.AddClauseParameter(AbWertFieldID, abWert);
            parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
		
		public static ZuschlagsartenDetailsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ZuschlagsartenDetailsItem>(parameters);
		}

		/// <summary>
		/// Deletes through a key-only item without fetching the row first, and returns only
		/// IsSucceeded from TryDelete.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int zuschlagID, decimal abWert, short mandant)
		{
			ZuschlagsartenDetailsItem item = new ZuschlagsartenDetailsItem(zuschlagID, abWert, mandant);
			return adapter.TryDelete(item).IsSucceeded;
		}
		
		#endregion

        #region Entity Update Methods

		/// <summary>
		/// Left empty, so this item passes no key values to child entities.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}


	[Serializable()]
	public class ZuschlagsartenDetailsSet : EntitySet<ZuschlagsartenDetailsItem>
	{
		public ZuschlagsartenDetailsSet()
		{
		}
		#region static
		public override Type EntityType
		{
			get { return typeof(ZuschlagsartenDetailsItem); }
		}
		
		/// <summary>
		/// Returns all detail rows of one Mandant across every ZuschlagID.
		/// </summary>
		public static ZuschlagsartenDetailsSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		public static ZuschlagsartenDetailsSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ZuschlagsartenDetailsItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
		
		public static ZuschlagsartenDetailsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ZuschlagsartenDetailsSet>(parameters);
		}
		#endregion
		
		/// <summary>
		/// Searches only the items already loaded in this set, matching all three key fields.
		/// </summary>
		public ZuschlagsartenDetailsItem FindItem(int zuschlagID, decimal abWert, short mandant)
		{
			PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();
			predicateProperties.AddEquals(ZuschlagsartenDetailsItem.ZuschlagIDFieldID, zuschlagID);
			predicateProperties.AddEquals(ZuschlagsartenDetailsItem.AbWertFieldID, abWert);
			predicateProperties.AddEquals(ZuschlagsartenDetailsItem.MandantFieldID, mandant);

			return FindFirst(predicateProperties);
		}

		/// <summary>
		/// Narrows the load to one ZuschlagID within a Mandant.
		/// ZuschlagsartenItem.GetRelatedZuschlagsartenDetails calls this with uncommittedSnapshot
		/// false.
		/// </summary>
		public static ZuschlagsartenDetailsSet Fetch(IEntityAdapter adapter, int zuschlagID, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ZuschlagsartenDetailsItem.ZuschlagIDFieldID, zuschlagID);
			parameters.AddClauseParameter(ZuschlagsartenDetailsItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
	}
}
