/*
 * Holds one record keyed by ConnID, PlanID, Datum and Mandant, plus a nullable Periode text and a
 * Timestamp byte array. Properties store their values in the base EntityItem field store under the
 * FieldID strings, and the same strings serve as clause names in the Fetch query. Create, Fetch
 * and Delete take the four key values in the keyed constructor's order. They hand either an item
 * or a QueryParameterList to an IEntityAdapter.
 */
using System;
using System.ComponentModel;
using Renlarex.Core.Data;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class TempArtikelPlanungPeriodenItem : EntityItem
	{
		#region field ids
		
		/// <summary>
		/// ConnID, PlanID, Datum and Mandant are the key fields. They are used by the keyed
		/// constructor, by Fetch and Delete, and by the set's FindItem.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";
		public const string PlanIDFieldID = "PlanID";
		public const string DatumFieldID = "Datum";
		public const string MandantFieldID = "Mandant";
		public const string PeriodeFieldID = "Periode";
		public const string TimestampFieldID = "Timestamp";
		#endregion
		#region constructors
		
		public TempArtikelPlanungPeriodenItem()
		{
		}
		
		/// <summary>
		/// Sets only the four key fields. Adapter is attached only by Create.
		/// </summary>
		public TempArtikelPlanungPeriodenItem(int connID, int planID, DateTime datum, short mandant)
		{
			ConnID = connID;
			PlanID = planID;
			Datum = datum;
			Mandant = mandant;
		}
		
		public TempArtikelPlanungPeriodenItem(TempArtikelPlanungPeriodenItem source)
		{
			Clone(source);
		}
		#endregion
		#region properties
		
		public int ConnID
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
		
		public int PlanID
		{
			get
			{
				return GetInt32(PlanIDFieldID);
			}
			set
			{
				this[PlanIDFieldID] = value;
			}
		}
		
		public DateTime Datum
		{
			get
			{
				return GetDateTime(DatumFieldID);
			}
			set
			{
				this[DatumFieldID] = value;
			}
		}
		
		public short Mandant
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
		
		/// <summary>
		/// This property reads through GetNullableString, while PeriodeValue reads the same field
		/// through GetString, so the two can differ when no value is stored.
		/// </summary>
		public string Periode
		{
			get
			{
				return GetNullableString(PeriodeFieldID);
			}
			set
			{
				this[PeriodeFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string PeriodeValue
		{
			get
			{
				return GetString(PeriodeFieldID);
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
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
		#region parent accessors
		#endregion
		#region operations
		public override Type EntityType
		{
			get
			{
				return typeof(Renlarex.OfficeLine.Data.Entities.Main.TempArtikelPlanungPeriodenItem);
			}
		}
		#endregion
		#region specific operations
		
		/// <summary>
		/// Builds a key-only item and binds it to the adapter. No Fetch call is made, so no other
		/// fields are filled.
		/// </summary>
		public static TempArtikelPlanungPeriodenItem Create(IEntityAdapter adapter, int connID, int planID, DateTime datum, short mandant)
		{
			TempArtikelPlanungPeriodenItem item = new TempArtikelPlanungPeriodenItem(connID, planID, datum, mandant);
			item.Adapter = adapter;
			return item;
		}
		
		public static TempArtikelPlanungPeriodenItem Fetch(IEntityAdapter adapter, int connID, int planID, DateTime datum, short mandant)
		{
			return TempArtikelPlanungPeriodenItem.Fetch(adapter, connID, planID, datum, mandant, false);
		}
		
		/// <summary>
		/// Adds one clause parameter per key field in ConnID, PlanID, Datum, Mandant order, plus
		/// the UncommittedSnapshot flag. The five-argument overload passes false for that flag.
		/// </summary>
		public static TempArtikelPlanungPeriodenItem Fetch(IEntityAdapter adapter, int connID, int planID, DateTime datum, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			queryParameters.AddClauseParameter(ConnIDFieldID, connID);
			queryParameters.AddClauseParameter(PlanIDFieldID, planID);
			queryParameters.AddClauseParameter(DatumFieldID, datum);
			queryParameters.AddClauseParameter(MandantFieldID, mandant);
			return TempArtikelPlanungPeriodenItem.Fetch(adapter, queryParameters);
		}
		
		public static TempArtikelPlanungPeriodenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempArtikelPlanungPeriodenItem>(parameters);
		}
		
		/// <summary>
		/// Deletes by key without fetching first. A fresh key-only item is passed to TryDelete, and
		/// its IsSucceeded is returned.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int connID, int planID, DateTime datum, short mandant)
		{
			TempArtikelPlanungPeriodenItem item = new TempArtikelPlanungPeriodenItem(connID, planID, datum, mandant);
			return adapter.TryDelete(item).IsSucceeded;
		}

		/// <summary>
		/// An empty override, so a child entity passed in causes no change here.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		
		#endregion
	}
}
