/*
 * Maps one record onto the base EntityItem's field store, keyed by seven values: ConnId, RahmenId,
 * RavPosId, VorPosId, Mandant, DeletePos and NewPos. The seven-argument constructor sets exactly
 * these, and Create, Fetch and Delete all take the same seven values in the same order, so
 * together they act as the key for lookups and deletes. Unlike TempProtokollItem, no property here
 * has a nullable type, and Typ and BelPosIDDel sit outside the key.
 */
using System;
using System.ComponentModel;
using System.Data;

using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class TempRahmenvertragPosVorgaengeItem : EntityItem
	{
		/// <summary>
		/// Field names for the base getters and indexer; the seven key names are also used as
		/// clause names in Fetch, so changing one changes what the query filters on.
		/// </summary>
		public const string ConnIdFieldID = "ConnId";
		public const string RahmenIdFieldID = "RahmenId";
		public const string RavPosIdFieldID = "RavPosId";
		public const string VorPosIdFieldID = "VorPosId";
		public const string TypFieldID = "Typ";
		public const string MandantFieldID = "Mandant";
		public const string DeletePosFieldID = "DeletePos";
		public const string NewPosFieldID = "NewPos";
		public const string BelPosIDDelFieldID = "BelPosIDDel";
		public const string TimestampFieldID = "Timestamp";

		public TempRahmenvertragPosVorgaengeItem()
		{
		}

		/// <summary>
		/// Sets only the seven key fields; Typ, BelPosIDDel and Timestamp stay unset, and Adapter
		/// is not assigned here.
		/// </summary>
		public TempRahmenvertragPosVorgaengeItem(int connId, int rahmenId, int ravPosId, int vorPosId, short mandant, short deletePos, short newPos)
		{
			this.ConnId = connId;
			this.RahmenId = rahmenId;
			this.RavPosId = ravPosId;
			this.VorPosId = vorPosId;
			this.Mandant = mandant;
			this.DeletePos = deletePos;
			this.NewPos = newPos;
		}

		/// <summary>
		/// Copies source's field state through base.Clone, including columns the key constructor
		/// leaves unset.
		/// </summary>
		public TempRahmenvertragPosVorgaengeItem(TempRahmenvertragPosVorgaengeItem source)
		{
			base.Clone(source);
		}

		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public int ConnId
		{
			get
			{
				return base.GetInt32(ConnIdFieldID);
			}
			set
			{
				base[ConnIdFieldID] = value;
			}
		}
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public int RahmenId
		{
			get
			{
				return base.GetInt32(RahmenIdFieldID);
			}
			set
			{
				base[RahmenIdFieldID] = value;
			}
		}
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public int RavPosId
		{
			get
			{
				return base.GetInt32(RavPosIdFieldID);
			}
			set
			{
				base[RavPosIdFieldID] = value;
			}
		}
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public int VorPosId
		{
			get
			{
				return base.GetInt32(VorPosIdFieldID);
			}
			set
			{
				base[VorPosIdFieldID] = value;
			}
		}
		/// <summary>
		/// Read with GetString rather than a nullable getter, and not part of the key, so two items
		/// may differ in Typ and still match the same Fetch.
		/// </summary>
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public string Typ
		{
			get
			{
				return base.GetString(TypFieldID);
			}
			set
			{
				base[TypFieldID] = value;
			}
		}
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public short Mandant
		{
			get
			{
				return base.GetInt16(MandantFieldID);
			}
			set
			{
				base[MandantFieldID] = value;
			}
		}
		/// <summary>
		/// DeletePos and NewPos are plain short key columns; this class gives them no boolean
		/// meaning and accepts any short value.
		/// </summary>
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public short DeletePos
		{
			get
			{
				return base.GetInt16(DeletePosFieldID);
			}
			set
			{
				base[DeletePosFieldID] = value;
			}
		}
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public short NewPos
		{
			get
			{
				return base.GetInt16(NewPosFieldID);
			}
			set
			{
				base[NewPosFieldID] = value;
			}
		}
		/// <summary>
		/// Outside the key and never set by the constructors, so it keeps whatever the store holds
		/// until written.
		/// </summary>
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public int BelPosIDDel
		{
			get
			{
				return base.GetInt32(BelPosIDDelFieldID);
			}
			set
			{
				base[BelPosIDDelFieldID] = value;
			}
		}
		/// <summary>
		/// Raw bytes via GetBytes, hidden from property grids, and not passed to Fetch or Delete.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				return base.GetBytes(TimestampFieldID);
			}
			set
			{
				base[TimestampFieldID] = value;
			}
		}

		public override Type EntityType
		{
			get
			{
				return typeof(TempRahmenvertragPosVorgaengeItem);
			}
		}

		#region Create
		/// <summary>
		/// Same seven-value construction as the public constructor, plus the adapter binding that
		/// constructor leaves out.
		/// </summary>
		public static TempRahmenvertragPosVorgaengeItem Create(IEntityAdapter adapter, int connId, int rahmenId, int ravPosId, int vorPosId, short mandant, short deletePos, short newPos)
		{
			return new TempRahmenvertragPosVorgaengeItem(connId, rahmenId, ravPosId, vorPosId, mandant, deletePos, newPos) { Adapter = adapter };
		}
		#endregion

		#region Fetch
		/// <summary>
		/// Shortcut for a committed read: forwards the seven key values and false for
		/// uncommittedSnapshot.
		/// </summary>
		public static TempRahmenvertragPosVorgaengeItem Fetch(IEntityAdapter adapter, int connId, int rahmenId, int ravPosId, int vorPosId, short mandant, short deletePos, short newPos)
		{
			return TempRahmenvertragPosVorgaengeItem.Fetch(adapter, connId, rahmenId, ravPosId, vorPosId, mandant, deletePos, newPos, false);
		}

		/// <summary>
		/// Adds one equality clause per key column, all seven in constructor order, after setting
		/// UncommittedSnapshot. Example: mandant 1 with deletePos 0 and newPos 1 yields clauses
		/// Mandant = 1, DeletePos = 0, NewPos = 1 alongside the four ids.
		/// </summary>
		public static TempRahmenvertragPosVorgaengeItem Fetch(IEntityAdapter adapter, int connId, int rahmenId, int ravPosId, int vorPosId, short mandant, short deletePos, short newPos, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ConnIdFieldID, connId);
			parameters.AddClauseParameter(RahmenIdFieldID, rahmenId);
			parameters.AddClauseParameter(RavPosIdFieldID, ravPosId);
			parameters.AddClauseParameter(VorPosIdFieldID, vorPosId);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(DeletePosFieldID, deletePos);
			parameters.AddClauseParameter(NewPosFieldID, newPos);
			return TempRahmenvertragPosVorgaengeItem.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Single point where the adapter is called for this type; callers needing another filter
		/// pass their own QueryParameterList here.
		/// </summary>
		public static TempRahmenvertragPosVorgaengeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempRahmenvertragPosVorgaengeItem>(parameters);
		}
		#endregion

		#region Delete
		/// <summary>
		/// Deletes by the full key without loading the row: the throwaway item is built with the
		/// same seven values as Fetch, and only the result's IsSucceeded flag reaches the caller.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int connId, int rahmenId, int ravPosId, int vorPosId, short mandant, short deletePos, short newPos)
		{
			TempRahmenvertragPosVorgaengeItem item = new TempRahmenvertragPosVorgaengeItem(connId, rahmenId, ravPosId, vorPosId, mandant, deletePos, newPos);
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion
		/// <summary>
		/// Left empty, so passing a child entity to this hook changes nothing on this item.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}
