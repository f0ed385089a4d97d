/*
 * Holds one record with an integer ID key, nullable Mandant, Tan and TanArchiv numbers, an IstSoll
 * flag, the strings KstStelle and KstTraeger, a decimal Betrag and a byte Timestamp. Every value
 * lives in the base EntityItem under the string names declared as constants below. Each nullable
 * property reads through a GetNullable helper, and its hidden ...Value twin reads the same field
 * through the plain typed getter. The static Create, Fetch and Delete methods do no data access
 * themselves. They hand an IEntityAdapter either a new item or a QueryParameterList keyed on ID,
 * and the adapter does the work.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;

	/// <summary>
	/// Serializable lets the runtime serializer persist the instance, including the field values
	/// held by the base class.
	/// </summary>
	[Serializable]
	public class BuchungserfassungTDivAItem : EntityItem
	{
		/// <summary>
		/// These names are the keys for the base indexer and getters, and also the clause names in
		/// Fetch. Renaming one changes which stored field both the property and the query use.
		/// </summary>
		public const string IDFieldID = "ID";
		public const string MandantFieldID = "Mandant";
		public const string TanFieldID = "Tan";
		public const string TanArchivFieldID = "TanArchiv";
		public const string IstSollFieldID = "IstSoll";
		public const string KstStelleFieldID = "KstStelle";
		public const string KstTraegerFieldID = "KstTraeger";
		public const string BetragFieldID = "Betrag";
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Constructor
		/// </summary>
		public BuchungserfassungTDivAItem() : base()
		{
		}

		/// <summary>
		/// Copy Constructor
		/// </summary>
		/// <param name="source">The source to be copied.</param>
		public BuchungserfassungTDivAItem(BuchungserfassungTDivAItem source)
		{
			// The whole copy is delegated to the base Clone, and no property of this class is
			// assigned here.
			Clone(source);
		}

		public int ID
		{
			get
			{
				return GetInt32(IDFieldID);
			}
			set
			{
				this[IDFieldID] = value;
			}
		}

		/// <summary>
		/// Nullable view of Mandant. The setter passes the value, null included, straight to the
		/// indexer.
		/// </summary>
		public short? Mandant
		{
			get
			{
				return GetNullableInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}

		/// <summary>
		/// Non-nullable twin of Mandant, read from the same field through GetInt16. It has no
		/// setter, and Browsable(false) keeps it out of designer property grids, so editing goes
		/// through the nullable property.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short MandantValue
		{
			get
			{
				return GetInt16(MandantFieldID);
			}
		}

		public int? Tan
		{
			get
			{
				return GetNullableInt32(TanFieldID);
			}
			set
			{
				this[TanFieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public int TanValue
		{
			get
			{
				return GetInt32(TanFieldID);
			}
		}

		public int? TanArchiv
		{
			get
			{
				return GetNullableInt32(TanArchivFieldID);
			}
			set
			{
				this[TanArchivFieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public int TanArchivValue
		{
			get
			{
				return GetInt32(TanArchivFieldID);
			}
		}

		/// <summary>
		/// Boolean view over a short field. The setter only ever writes -1 or 0. The getter treats
		/// any nonzero short as true, so a stored 1 also reads as true, and it becomes -1 the next
		/// time true is assigned.
		/// </summary>
		public bool IstSoll
		{
			get
			{
				return Convert.ToBoolean(GetInt16(IstSollFieldID));
			}
			set
			{
				if (value == true)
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
			get
			{
				return GetNullableString(KstStelleFieldID);
			}
			set
			{
				this[KstStelleFieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public string KstStelleValue
		{
			get
			{
				return GetString(KstStelleFieldID);
			}
		}

		public string KstTraeger
		{
			get
			{
				return GetNullableString(KstTraegerFieldID);
			}
			set
			{
				this[KstTraegerFieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public string KstTraegerValue
		{
			get
			{
				return GetString(KstTraegerFieldID);
			}
		}

		public decimal? Betrag
		{
			get
			{
				return GetNullableDecimal(BetragFieldID);
			}
			set
			{
				this[BetragFieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal BetragValue
		{
			get
			{
				return GetDecimal(BetragFieldID);
			}
		}

		/// <summary>
		/// Raw bytes of the Timestamp field. It can be set like the other fields, but
		/// Browsable(false) hides it from designers.
		/// </summary>
		[HiddenForDataBinding]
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

		#region Additional Codes

		/// <summary>
		/// Gets the type of the entity.
		/// </summary>
		/// <value>The type of the entity.</value>
		public override Type EntityType
		{
			get
			{
				return typeof(BuchungserfassungTDivAItem);
			}
		}

		#endregion Additional Codes

		#region Creator

		/// <summary>
		/// Builds an empty item bound to adapter. Nothing is loaded or saved here; the adapter is
		/// only stored for later calls on the item.
		/// </summary>
		public static BuchungserfassungTDivAItem Create(IEntityAdapter adapter)
		{
			var result = new BuchungserfassungTDivAItem();
			result.Adapter = adapter;
			return result;
		}
		#endregion

		#region Fetchers

		/// <summary>
		/// Shorthand for the three-argument Fetch with uncommittedSnapshot set to false.
		/// </summary>
		public static BuchungserfassungTDivAItem Fetch(IEntityAdapter adapter, int iD)
		{
			return Fetch(adapter, iD, false);
		}

		public static BuchungserfassungTDivAItem Fetch(IEntityAdapter adapter, int iD, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			// The flag reaches the adapter inside the parameter list; this class never interprets
			// it.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The ID constant doubles as the clause name, so the query filters on the same field
			// that the ID property reads.
			parameters.AddClauseParameter(BuchungserfassungTDivAItem.IDFieldID, iD);
			return Fetch(adapter, parameters);
		}

		public static BuchungserfassungTDivAItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<BuchungserfassungTDivAItem>(parameters);
		}
		#endregion

		#region Deleter

		/// <summary>
		/// Deletes by key without loading the record. A throwaway item carrying only ID is passed
		/// to TryDelete, and the method returns just the IsSucceeded flag of the result. The
		/// temporary item has no Adapter of its own, because the adapter is given to TryDelete
		/// directly.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int iD)
		{
			var tempEntity = new BuchungserfassungTDivAItem();
            tempEntity.ID = (int) iD;
			return adapter.TryDelete(tempEntity).IsSucceeded;
		}
		#endregion

		#region Updater
        /// <summary>
        /// Base hook for pushing key values into child entities. This class defines no related
        /// child sets, so the override copies nothing.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
        #endregion
    }
}
