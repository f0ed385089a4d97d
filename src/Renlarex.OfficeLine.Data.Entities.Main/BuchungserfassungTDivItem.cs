/*
 * Represents one record with an integer ID, nullable Mandant and Tan values, an IstSoll flag, two
 * nullable strings, a nullable decimal Betrag and a byte Timestamp. The values sit in the base
 * EntityItem and are addressed by the constant field names. Each nullable property has a hidden,
 * read-only ...Value counterpart over the same field. Static helpers create an adapter-bound item,
 * fetch one by ID through a QueryParameterList, or delete one by ID through a key-only item.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;
	

	[Serializable]
	public class BuchungserfassungTDivItem : EntityItem
	{
		/// <summary>
		/// Field names shared by the property accessors and the Fetch clause, so a change here
		/// affects both.
		/// </summary>
		public const string IDFieldID = "ID";
		public const string MandantFieldID = "Mandant";
		public const string TanFieldID = "Tan";
		public const string IstSollFieldID = "IstSoll";
		public const string KstStelleFieldID = "KstStelle";
		public const string KstTraegerFieldID = "KstTraeger";
		public const string BetragFieldID = "Betrag";
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Constructor
		/// </summary>
		public BuchungserfassungTDivItem() : base()
		{
		}

		/// <summary>
		/// Copy Constructor
		/// </summary>
		/// <param name="source">The source to be copied.</param>
		public BuchungserfassungTDivItem(BuchungserfassungTDivItem source)
		{
			// Relies entirely on the base Clone to take over source's data.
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
		/// Nullable access to Mandant, with null passed through in both directions.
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
		/// Plain short view of Mandant via GetInt16, read-only and hidden from designers.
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

		/// <summary>
		/// Stored as a short: true is written as -1 and false as 0. The getter accepts any nonzero
		/// value as true, so values written elsewhere as 1 still read correctly.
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
		/// Timestamp bytes, get and set passed straight through and hidden by Browsable(false).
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
				return typeof(BuchungserfassungTDivItem);
			}
		}

		#endregion Additional Codes

		#region Creator

		/// <summary>
		/// Creates an item in memory and attaches adapter. No record is read or written.
		/// </summary>
		public static BuchungserfassungTDivItem Create(IEntityAdapter adapter)
		{
			var result = new BuchungserfassungTDivItem();
			result.Adapter = adapter;
			return result;
		}
		#endregion

		#region Fetchers

		/// <summary>
		/// Delegates with uncommittedSnapshot false.
		/// </summary>
		public static BuchungserfassungTDivItem Fetch(IEntityAdapter adapter, int iD)
		{
			return Fetch(adapter, iD, false);
		}

		public static BuchungserfassungTDivItem Fetch(IEntityAdapter adapter, int iD, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The key clause uses IDFieldID, matching the field the ID property reads.
			parameters.AddClauseParameter(BuchungserfassungTDivItem.IDFieldID, iD);
			return Fetch(adapter, parameters);
		}

		public static BuchungserfassungTDivItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<BuchungserfassungTDivItem>(parameters);
		}
		#endregion

		#region Deleter

		/// <summary>
		/// Deletes without a prior fetch by handing TryDelete a new item whose only value is ID.
		/// Success is reported as the boolean IsSucceeded.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int iD)
		{
			var tempEntity = new BuchungserfassungTDivItem();
            tempEntity.ID = (int) iD;
			return adapter.TryDelete(tempEntity).IsSucceeded;
		}
		#endregion

		#region Updater
        /// <summary>
        /// Empty because the class has no related child collections whose key fields would need
        /// updating.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
        #endregion
    }
}
