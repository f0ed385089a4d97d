/*
 * Defines the entity item and set for ZuschlagsartenGruppen rows, keyed by four columns:
 * ZuschlagID, the string Gruppe, the int Typ and Mandant. Values are kept in the base entity's
 * field store under the string keys below. The static members build either a query parameter list
 * or a key-only item and hand it to an IEntityAdapter. The set's Fetch by ZuschlagID and Mandant
 * loads the groups child set of a ZuschlagsartenItem. That parent stamps its ZuschlagID and
 * Mandant into these items through its UpdateConstrainedData.
 */
using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class ZuschlagsartenGruppenItem  : EntityItem
	{
		/// <summary>
		/// These constants serve as value keys, query clause columns and find predicate names; all
		/// except Timestamp form the key.
		/// </summary>
		public const string ZuschlagIDFieldID = "ZuschlagID";
		public const string GruppeFieldID = "Gruppe";
		public const string TypFieldID = "Typ";
		public const string MandantFieldID = "Mandant";
		public const string TimestampFieldID = "Timestamp";

		public ZuschlagsartenGruppenItem()
		{
		}
		
		public ZuschlagsartenGruppenItem(int zuschlagID, string gruppe, int typ, short mandant)
		{
			ZuschlagID = zuschlagID;
			Gruppe = gruppe;
			Typ = typ;
			Mandant = mandant;
		}
		
		/// <summary>
		/// Copies the source through Clone and leaves the full four-part key as it was, so the copy
		/// carries the same key as its source.
		/// </summary>
		public ZuschlagsartenGruppenItem(ZuschlagsartenGruppenItem source)
		{
			Clone(source);
		}
		
		public int ZuschlagID
		{
			get { return this.GetInt32(ZuschlagIDFieldID); }
			set { this[ZuschlagIDFieldID] = value; }      
		}
        
		public string Gruppe
		{
			get { return this.GetString(GruppeFieldID); }
			set { this[GruppeFieldID] = value; }      
		}
        
		/// <summary>
		/// Typ is a plain int and part of the key, so changing it on a loaded item changes which
		/// row the item identifies.
		/// </summary>
		public int Typ
		{
			get { return this.GetInt32(TypFieldID); }
			set { this[TypFieldID] = value; }      
		}
        
		public short Mandant
		{
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }      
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
			get { return typeof(ZuschlagsartenGruppenItem); }
		}
		
		public static ZuschlagsartenGruppenItem Create(IEntityAdapter adapter, int zuschlagID, string gruppe, int typ, short mandant)
		{
			ZuschlagsartenGruppenItem item = new ZuschlagsartenGruppenItem(zuschlagID, gruppe, typ, mandant);
			item.Adapter = adapter;
			return item;
		}
		
		public static ZuschlagsartenGruppenItem Fetch(IEntityAdapter adapter, int zuschlagID, string gruppe, int typ, short mandant)
		{
			return Fetch(adapter, zuschlagID, gruppe, typ, mandant, false);
		}
		
		/// <summary>
		/// Adds all four key columns to the clause; a null or mismatched Gruppe changes which row,
		/// if any, is matched.
		/// </summary>
		public static ZuschlagsartenGruppenItem Fetch(IEntityAdapter adapter, int zuschlagID, string gruppe, int typ, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ZuschlagIDFieldID, zuschlagID);
            parameters.AddClauseParameter(GruppeFieldID, gruppe);
            parameters.AddClauseParameter(TypFieldID, typ);
            parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
		
		public static ZuschlagsartenGruppenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ZuschlagsartenGruppenItem>(parameters);
		}

		/// <summary>
		/// Deletes by the four-part key without a prior fetch and returns only IsSucceeded from
		/// TryDelete.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int zuschlagID, string gruppe, int typ, short mandant)
		{
			ZuschlagsartenGruppenItem item = new ZuschlagsartenGruppenItem(zuschlagID, gruppe, typ, mandant);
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
	public class ZuschlagsartenGruppenSet : EntitySet<ZuschlagsartenGruppenItem>
	{
		public ZuschlagsartenGruppenSet()
		{
		}
		#region static
		public override Type EntityType
		{
			get { return typeof(ZuschlagsartenGruppenItem); }
		}
		
		/// <summary>
		/// Returns every group row of one Mandant across all ZuschlagIDs.
		/// </summary>
		public static ZuschlagsartenGruppenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		public static ZuschlagsartenGruppenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ZuschlagsartenGruppenItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
		
		public static ZuschlagsartenGruppenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ZuschlagsartenGruppenSet>(parameters);
		}
		#endregion
		
		/// <summary>
		/// Searches only the items already loaded in this set, with equality predicates on all four
		/// key fields; the adapter is not queried.
		/// </summary>
		public ZuschlagsartenGruppenItem FindItem(int zuschlagID, string gruppe, int typ, short mandant)
		{
			PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();
            predicateProperties.AddEquals(ZuschlagsartenGruppenItem.ZuschlagIDFieldID, zuschlagID);
            predicateProperties.AddEquals(ZuschlagsartenGruppenItem.GruppeFieldID, gruppe);
            predicateProperties.AddEquals(ZuschlagsartenGruppenItem.TypFieldID, typ);
			predicateProperties.AddEquals(ZuschlagsartenGruppenItem.MandantFieldID, mandant);

			return FindFirst(predicateProperties);
		}

		/// <summary>
		/// Loads the groups of one ZuschlagID within a Mandant, ignoring Gruppe and Typ.
		/// ZuschlagsartenItem.GetRelatedZuschlagsartenGruppen calls this with uncommittedSnapshot
		/// false.
		/// </summary>
		public static ZuschlagsartenGruppenSet Fetch(IEntityAdapter adapter, int zuschlagID, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ZuschlagsartenGruppenItem.ZuschlagIDFieldID, zuschlagID);
			parameters.AddClauseParameter(ZuschlagsartenGruppenItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
	}
}
