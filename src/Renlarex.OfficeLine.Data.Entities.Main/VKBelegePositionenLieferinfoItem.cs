/*
 * Holds one row keyed by LieferinfoID and Mandant, keeping all columns in the base EntityItem
 * under the string names declared below. Getters read through typed base accessors and setters
 * write through the indexer. Every column except the two keys is nullable and has a read-only
 * ...Value twin that reads the same column without the nullable wrapper. Create, Fetch and Delete
 * turn the two key values into a new item or a QueryParameterList and leave the data access to an
 * IEntityAdapter.
 */
using System;
using System.Data;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class VKBelegePositionenLieferinfoItem : EntityItem
	{

		#region Constructors and Copy

		public VKBelegePositionenLieferinfoItem()
			: base()
		{

		}

		/// <summary>
		/// Sets only the two key columns, and Create and Delete both rely on this; all other
		/// columns stay as the base class leaves them.
		/// </summary>
		public VKBelegePositionenLieferinfoItem(int lieferinfoID, short mandant)
		{
			this.LieferinfoID = lieferinfoID;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Unlike the other item types here, this copy constructor zeroes LieferinfoID after
		/// cloning, so the copy does not keep the source's ID. The reset has to follow Clone,
		/// because otherwise whatever Clone copies into LieferinfoID would overwrite it.
		/// </summary>
		public VKBelegePositionenLieferinfoItem(VKBelegePositionenLieferinfoItem source)
			: base()
		{
			this.Clone(source);
			this.LieferinfoID = 0;
		}
		#endregion

		#region Fields and Properties

		/// <summary>
		/// These column names are shared by the indexer, the Fetch clauses and the set's FindItem
		/// predicate.
		/// </summary>
		public const string LieferinfoIDFieldID = "LieferinfoID";

		public const string MandantFieldID = "Mandant";

		public const string BelPosIDFieldID = "BelPosID";

		public const string BelIDLieferbelegFieldID = "BelIDLieferbeleg";

		public const string BelegjahrFieldID = "Belegjahr";

		public const string BelegnummerFieldID = "Belegnummer";

		public const string BelegartFieldID = "Belegart";

		public const string LieferdatumFieldID = "Lieferdatum";

		public const string LieferwocheFieldID = "Lieferwoche";

		public const string MengeFieldID = "Menge";

		public const string MengeneinheitFieldID = "Mengeneinheit";

		public const string TimestampFieldID = "Timestamp";

		public int LieferinfoID
		{
			get
			{
				return base.GetInt32(LieferinfoIDFieldID);
			}
			set
			{
				this[LieferinfoIDFieldID] = value;
			}
		}

		public short Mandant
		{
			get
			{
				return base.GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}

		public int? BelPosID
		{
			get
			{
				return base.GetNullableInt32(BelPosIDFieldID);
			}
			set
			{
				this[BelPosIDFieldID] = value;
			}
		}

		/// <summary>
		/// Reads the same column as BelPosID through GetInt32, has no setter, and is hidden from
		/// data binding and property grids.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int BelPosIDValue
		{
			get
			{
				return base.GetInt32(BelPosIDFieldID);
			}
		}

		public int? BelIDLieferbeleg
		{
			get
			{
				return base.GetNullableInt32(BelIDLieferbelegFieldID);
			}
			set
			{
				this[BelIDLieferbelegFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public int BelIDLieferbelegValue
		{
			get
			{
				return base.GetInt32(BelIDLieferbelegFieldID);
			}
		}

		public short? Belegjahr
		{
			get
			{
				return base.GetNullableInt16(BelegjahrFieldID);
			}
			set
			{
				this[BelegjahrFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public short BelegjahrValue
		{
			get
			{
				return base.GetInt16(BelegjahrFieldID);
			}
		}

		public int? Belegnummer
		{
			get
			{
				return base.GetNullableInt32(BelegnummerFieldID);
			}
			set
			{
				this[BelegnummerFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public int BelegnummerValue
		{
			get
			{
				return base.GetInt32(BelegnummerFieldID);
			}
		}

		/// <summary>
		/// Belegart reads its column through GetNullableString, while BelegartValue reads the same
		/// column through GetString. Both return string, so the two differ only in which base
		/// accessor they use.
		/// </summary>
		public string Belegart
		{
			get
			{
				return base.GetNullableString(BelegartFieldID);
			}
			set
			{
				this[BelegartFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string BelegartValue
		{
			get
			{
				return base.GetString(BelegartFieldID);
			}
		}

		public DateTime? Lieferdatum
		{
			get
			{
				return base.GetNullableDateTime(LieferdatumFieldID);
			}
			set
			{
				this[LieferdatumFieldID] = value;
			}
		}

		/// <summary>
		/// This is the DateTime twin of Lieferdatum, and like every ...Value property here it
		/// cannot be set.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime LieferdatumValue
		{
			get
			{
				return base.GetDateTime(LieferdatumFieldID);
			}
		}

		public int? Lieferwoche
		{
			get
			{
				return base.GetNullableInt32(LieferwocheFieldID);
			}
			set
			{
				this[LieferwocheFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public int LieferwocheValue
		{
			get
			{
				return base.GetInt32(LieferwocheFieldID);
			}
		}

		public decimal? Menge
		{
			get
			{
				return base.GetNullableDecimal(MengeFieldID);
			}
			set
			{
				this[MengeFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal MengeValue
		{
			get
			{
				return base.GetDecimal(MengeFieldID);
			}
		}

		public string Mengeneinheit
		{
			get
			{
				return base.GetNullableString(MengeneinheitFieldID);
			}
			set
			{
				this[MengeneinheitFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string MengeneinheitValue
		{
			get
			{
				return base.GetString(MengeneinheitFieldID);
			}
		}

		/// <summary>
		/// Exposed as raw bytes and hidden from binding; the key constructor, and therefore Delete,
		/// leaves it unset.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				return base.GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

		#endregion

		#region Overridden Properties

		public override Type EntityType
		{
			get
			{
				return typeof(VKBelegePositionenLieferinfoItem);
			}
		}

		#endregion

		#region Static Methods

		public static VKBelegePositionenLieferinfoItem Create(IEntityAdapter adapter, int lieferinfoID, short mandant)
		{
			return new VKBelegePositionenLieferinfoItem(lieferinfoID, mandant)
			{
				Adapter = adapter
			};
		}

		public static VKBelegePositionenLieferinfoItem Fetch(IEntityAdapter adapter, int lieferinfoID, short mandant)
		{
			return Fetch(adapter, lieferinfoID, mandant, false);
		}

		/// <summary>
		/// Adds one equality clause each for LieferinfoID and Mandant and then delegates to the
		/// QueryParameterList overload; the two-key overload above passes false for
		/// uncommittedSnapshot.
		/// </summary>
		public static VKBelegePositionenLieferinfoItem Fetch(IEntityAdapter adapter, int lieferinfoID, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList queryParams = new QueryParameterList();
			queryParams.UncommittedSnapshot = uncommittedSnapshot;
			queryParams.AddClauseParameter(LieferinfoIDFieldID, lieferinfoID);
			queryParams.AddClauseParameter(MandantFieldID, mandant);
			return VKBelegePositionenLieferinfoItem.Fetch(adapter, queryParams);
		}

		public static VKBelegePositionenLieferinfoItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<VKBelegePositionenLieferinfoItem>(parameters);
		}

		/// <summary>
		/// Sends a key-only item to TryDelete and reduces the result to IsSucceeded.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int lieferinfoID, short mandant)
		{
			VKBelegePositionenLieferinfoItem item = new VKBelegePositionenLieferinfoItem(lieferinfoID, mandant);
			return adapter.TryDelete(item).IsSucceeded;
		}

		#endregion

		#region Overridden Methods

		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}
}
