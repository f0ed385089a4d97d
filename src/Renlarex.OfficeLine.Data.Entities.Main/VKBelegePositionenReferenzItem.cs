/*
 * Holds one row whose key has seven columns: BelPosID, five integer references and Mandant. All
 * values live in the base EntityItem under the string names below; getters go through typed base
 * accessors and setters through the indexer. The non-key columns are nullable, and each has a
 * read-only ...Value twin. Create, Fetch and Delete all take the seven key values in the same
 * order and pass them to an IEntityAdapter, either as a new item or as a QueryParameterList.
 */
using System;
using System.Data;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class VKBelegePositionenReferenzItem : EntityItem
	{

		#region Constructors and Copy

		public VKBelegePositionenReferenzItem()
			: base()
		{

		}

		/// <summary>
		/// Sets all seven key columns and nothing else. The five references are plain ints, so each
		/// one must be supplied, and Fetch, Delete and FindItem match every one of them exactly.
		/// </summary>
		public VKBelegePositionenReferenzItem(int belPosID, int referenz1, int referenz2, int referenz3, int referenz4, int referenz5, short mandant)
		{
			this.BelPosID = belPosID;
			this.Referenz1 = referenz1;
			this.Referenz2 = referenz2;
			this.Referenz3 = referenz3;
			this.Referenz4 = referenz4;
			this.Referenz5 = referenz5;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Takes its values from source through Clone, and no key column is reset afterwards,
		/// unlike the Lieferinfo item.
		/// </summary>
		public VKBelegePositionenReferenzItem(VKBelegePositionenReferenzItem source)
			: base()
		{
			this.Clone(source);
		}
		#endregion

		#region Fields and Properties

		/// <summary>
		/// The key column names come first and the data columns follow; all of them are reused as
		/// clause and predicate names.
		/// </summary>
		public const string BelPosIDFieldID = "BelPosID";

		public const string Referenz1FieldID = "Referenz1";

		public const string Referenz2FieldID = "Referenz2";

		public const string Referenz3FieldID = "Referenz3";

		public const string Referenz4FieldID = "Referenz4";

		public const string Referenz5FieldID = "Referenz5";

		public const string MandantFieldID = "Mandant";

		public const string VorIDFieldID = "VorID";

		public const string BelIDFieldID = "BelID";

		public const string VorPosIDFieldID = "VorPosID";

		public const string GleichgewichtsstatistikFieldID = "Gleichgewichtsstatistik";

		public const string GleichgewichtsstatistikReferenzFieldID = "GleichgewichtsstatistikReferenz";

		public const string MengeFieldID = "Menge";

		public const string MengeBasisFieldID = "MengeBasis";

		public const string TimestampFieldID = "Timestamp";

		public int BelPosID
		{
			get
			{
				return base.GetInt32(BelPosIDFieldID);
			}
			set
			{
				this[BelPosIDFieldID] = value;
			}
		}

		public int Referenz1
		{
			get
			{
				return base.GetInt32(Referenz1FieldID);
			}
			set
			{
				this[Referenz1FieldID] = value;
			}
		}

		public int Referenz2
		{
			get
			{
				return base.GetInt32(Referenz2FieldID);
			}
			set
			{
				this[Referenz2FieldID] = value;
			}
		}

		public int Referenz3
		{
			get
			{
				return base.GetInt32(Referenz3FieldID);
			}
			set
			{
				this[Referenz3FieldID] = value;
			}
		}

		public int Referenz4
		{
			get
			{
				return base.GetInt32(Referenz4FieldID);
			}
			set
			{
				this[Referenz4FieldID] = value;
			}
		}

		public int Referenz5
		{
			get
			{
				return base.GetInt32(Referenz5FieldID);
			}
			set
			{
				this[Referenz5FieldID] = value;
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

		/// <summary>
		/// VorID, BelID and VorPosID are nullable ints, and their ...Value twins read the same
		/// columns through GetInt32.
		/// </summary>
		public int? VorID
		{
			get
			{
				return base.GetNullableInt32(VorIDFieldID);
			}
			set
			{
				this[VorIDFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public int VorIDValue
		{
			get
			{
				return base.GetInt32(VorIDFieldID);
			}
		}

		public int? BelID
		{
			get
			{
				return base.GetNullableInt32(BelIDFieldID);
			}
			set
			{
				this[BelIDFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public int BelIDValue
		{
			get
			{
				return base.GetInt32(BelIDFieldID);
			}
		}

		public int? VorPosID
		{
			get
			{
				return base.GetNullableInt32(VorPosIDFieldID);
			}
			set
			{
				this[VorPosIDFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public int VorPosIDValue
		{
			get
			{
				return base.GetInt32(VorPosIDFieldID);
			}
		}

		/// <summary>
		/// Gleichgewichtsstatistik and its Referenz counterpart are exposed as short, with no
		/// boolean conversion like the KZ flags in the Lager and SerienNr items, so callers get the
		/// raw number.
		/// </summary>
		public short? Gleichgewichtsstatistik
		{
			get
			{
				return base.GetNullableInt16(GleichgewichtsstatistikFieldID);
			}
			set
			{
				this[GleichgewichtsstatistikFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public short GleichgewichtsstatistikValue
		{
			get
			{
				return base.GetInt16(GleichgewichtsstatistikFieldID);
			}
		}

		public short? GleichgewichtsstatistikReferenz
		{
			get
			{
				return base.GetNullableInt16(GleichgewichtsstatistikReferenzFieldID);
			}
			set
			{
				this[GleichgewichtsstatistikReferenzFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public short GleichgewichtsstatistikReferenzValue
		{
			get
			{
				return base.GetInt16(GleichgewichtsstatistikReferenzFieldID);
			}
		}

		/// <summary>
		/// Menge and MengeBasis are separate decimal columns, and nothing in this class derives one
		/// from the other.
		/// </summary>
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

		public decimal? MengeBasis
		{
			get
			{
				return base.GetNullableDecimal(MengeBasisFieldID);
			}
			set
			{
				this[MengeBasisFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal MengeBasisValue
		{
			get
			{
				return base.GetDecimal(MengeBasisFieldID);
			}
		}

		/// <summary>
		/// A raw byte array kept out of binding; the key constructor does not set it.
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
				return typeof(VKBelegePositionenReferenzItem);
			}
		}

		#endregion

		#region Static Methods

		/// <summary>
		/// The arguments come in the same order as in the constructor and in Fetch, so swapping two
		/// references addresses a different key.
		/// </summary>
		public static VKBelegePositionenReferenzItem Create(IEntityAdapter adapter, int belPosID, int referenz1, int referenz2, int referenz3, int referenz4, int referenz5, short mandant)
		{
			return new VKBelegePositionenReferenzItem(belPosID, referenz1, referenz2, referenz3, referenz4, referenz5, mandant)
			{
				Adapter = adapter
			};
		}

		public static VKBelegePositionenReferenzItem Fetch(IEntityAdapter adapter, int belPosID, int referenz1, int referenz2, int referenz3, int referenz4, int referenz5, short mandant)
		{
			return Fetch(adapter, belPosID, referenz1, referenz2, referenz3, referenz4, referenz5, mandant, false);
		}

		/// <summary>
		/// Adds seven equality clauses, one per key column, and then delegates to the
		/// QueryParameterList overload; the overload above supplies false for uncommittedSnapshot.
		/// For example, Fetch(adapter, 10, 1, 2, 0, 0, 0, 1) matches only the row with BelPosID 10,
		/// Referenz1 1, Referenz2 2, the other three references 0 and Mandant 1.
		/// </summary>
		public static VKBelegePositionenReferenzItem Fetch(IEntityAdapter adapter, int belPosID, int referenz1, int referenz2, int referenz3, int referenz4, int referenz5, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList queryParams = new QueryParameterList();
			queryParams.UncommittedSnapshot = uncommittedSnapshot;
			queryParams.AddClauseParameter(BelPosIDFieldID, belPosID);
			queryParams.AddClauseParameter(Referenz1FieldID, referenz1);
			queryParams.AddClauseParameter(Referenz2FieldID, referenz2);
			queryParams.AddClauseParameter(Referenz3FieldID, referenz3);
			queryParams.AddClauseParameter(Referenz4FieldID, referenz4);
			queryParams.AddClauseParameter(Referenz5FieldID, referenz5);
			queryParams.AddClauseParameter(MandantFieldID, mandant);
			return VKBelegePositionenReferenzItem.Fetch(adapter, queryParams);
		}

		public static VKBelegePositionenReferenzItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<VKBelegePositionenReferenzItem>(parameters);
		}

		/// <summary>
		/// Builds a key-only item from all seven values and returns only IsSucceeded from
		/// TryDelete.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int belPosID, int referenz1, int referenz2, int referenz3, int referenz4, int referenz5, short mandant)
		{
			VKBelegePositionenReferenzItem item = new VKBelegePositionenReferenzItem(belPosID, referenz1, referenz2, referenz3, referenz4, referenz5, mandant);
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
