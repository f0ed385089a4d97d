/*
 * Maps one row of the TEMP_GRP_Ressourcenbelegung table to typed properties, each of which reads
 * or writes a named field through the indexer and typed getters inherited from EntityItem. A row
 * is identified by the pair ConnId and KnotenId. Create and the two-argument constructor set that
 * pair, and the key-based Fetch overload turns it into clause parameters for the adapter. Delete
 * sends the adapter a bare item that carries only the pair. Most nullable fields also have a
 * hidden Value property that reads the same field through the non-nullable getter.
 */
using System;
using System.Data;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.Core.ComponentModel;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Contains the data of a single entry of the 'TEMP_GRP_Ressourcenbelegung' table.
	/// </summary>
	[Serializable()]
	public class TempGRPRessourcenbelegungItem : EntityItem
	{
		#region " Properties "
		/// <summary>
		/// Each name serves as the indexer key in the properties below, and ConnIdFieldID and
		/// KnotenIdFieldID also serve as clause parameter names in Fetch, so renaming one changes
		/// both uses.
		/// </summary>
		public const string ConnIdFieldID = "ConnId";
		public const string KnotenIdFieldID = "KnotenId";
		public const string BezeichnungFieldID = "Bezeichnung";
		public const string StartterminFieldID = "Starttermin";
		public const string DauerFieldID = "Dauer";
		public const string ArtikelnummerFieldID = "Artikelnummer";
		public const string MatchcodeFieldID = "Matchcode";
		public const string LieferterminFieldID = "Liefertermin";
		public const string IstFixterminFieldID = "IstFixtermin";
		public const string FixterminFieldID = "Fixtermin";
		public const string StatusFieldID = "Status";
		public const string SortierungFieldID = "Sortierung";
		public const string TimestampFieldID = "Timestamp";
		public TempGRPRessourcenbelegungItem()
		{
		}
		/// <summary>
		/// Sets only the two key fields, and every other field stays unset until assigned; Create
		/// and Delete both build items this way.
		/// </summary>
		public TempGRPRessourcenbelegungItem(int connId, string knotenId)
		{
			this.ConnId = connId;
			this.KnotenId = knotenId;
		}
		/// <summary>
		/// Copy constructor; the copying is left entirely to the base Clone.
		/// </summary>
		public TempGRPRessourcenbelegungItem(TempGRPRessourcenbelegungItem source)
		{
			base.Clone(source);
		}
		public int ConnId
		{
			get
			{
				return GetInt32(ConnIdFieldID);
			}
			set
			{
				this[ConnIdFieldID] = value;
			}
		}
		public string KnotenId
		{
			get
			{
				return GetString(KnotenIdFieldID);
			}
			set
			{
				this[KnotenIdFieldID] = value;
			}
		}
		public string Bezeichnung
		{
			get
			{
				return this.GetNullableString(BezeichnungFieldID);
			}
			set
			{
				this[BezeichnungFieldID] = value;
			}
		}
		/// <summary>
		/// Hidden from data binding and property browsing; reads the same field as Bezeichnung but
		/// through GetString instead of GetNullableString, for callers that want a plain string.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string BezeichnungValue
		{
			get
			{
				return this.GetString(BezeichnungFieldID);
			}
		}
		public DateTime? Starttermin
		{
			get
			{
				return GetNullableDateTime(StartterminFieldID);
			}
			set
			{
				this[StartterminFieldID] = value;
			}
		}
		/// <summary>
		/// Non-nullable view of Starttermin through GetDateTime; the same pattern is used for
		/// Liefertermin and Fixtermin below.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime StartterminValue
		{
			get
			{
				return GetDateTime(StartterminFieldID);
			}
		}
		/// <summary>
		/// Dauer is a plain double with no nullable form and no Value companion.
		/// </summary>
		public double Dauer
		{
			get
			{
				return GetDouble(DauerFieldID);
			}
			set
			{
				this[DauerFieldID] = value;
			}
		}
		public string Artikelnummer
		{
			get
			{
				return this.GetNullableString(ArtikelnummerFieldID);
			}
			set
			{
				this[ArtikelnummerFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string ArtikelnummerValue
		{
			get
			{
				return this.GetString(ArtikelnummerFieldID);
			}
		}
		public string Matchcode
		{
			get
			{
				return this.GetNullableString(MatchcodeFieldID);
			}
			set
			{
				this[MatchcodeFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string MatchcodeValue
		{
			get
			{
				return this.GetString(MatchcodeFieldID);
			}
		}
		public DateTime? Liefertermin
		{
			get
			{
				return GetNullableDateTime(LieferterminFieldID);
			}
			set
			{
				this[LieferterminFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime LieferterminValue
		{
			get
			{
				return GetDateTime(LieferterminFieldID);
			}
		}
		/// <summary>
		/// True if the value is true, false if the value is false or null.
		/// </summary>
		public bool IstFixtermin
		{
			get
			{
				return Convert.ToBoolean(GetInt16(IstFixterminFieldID));
			}
			set
			{
				// True is written as -1 and false as 0. The getter uses Convert.ToBoolean, which
				// treats any non-zero short as true, so a stored 1 or -1 both read back as true.
				if (value)
				{
					this[IstFixterminFieldID] = (short)-1;
				}
				else
				{
					this[IstFixterminFieldID] = (short)0;
				}
			}
		}
		public DateTime? Fixtermin
		{
			get
			{
				return GetNullableDateTime(FixterminFieldID);
			}
			set
			{
				this[FixterminFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime FixterminValue
		{
			get
			{
				return GetDateTime(FixterminFieldID);
			}
		}
		public short Status
		{
			get
			{
				return GetInt16(StatusFieldID);
			}
			set
			{
				this[StatusFieldID] = value;
			}
		}
		public short Sortierung
		{
			get
			{
				return GetInt16(SortierungFieldID);
			}
			set
			{
				this[SortierungFieldID] = value;
			}
		}
		/// <summary>
		/// Row-version bytes, hidden from binding and browsing but still settable.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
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
		#region " Entity Properties "
		/// <summary>
		/// Returns this item class's own type.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(TempGRPRessourcenbelegungItem);
			}
		}
		#endregion
		#region " Creation "
		/// <summary>
		/// Creates a new item.
		/// </summary>
		/// <param name="connId"></param>
		/// <param name="knotenId"></param>
		/// <returns>A new TempGRPRessourcenbelegungItem object.</returns>
		public static TempGRPRessourcenbelegungItem Create(IEntityAdapter adapter, int connId, string knotenId)
		{
			// Builds the item from its key pair and attaches the adapter; nothing is fetched or
			// stored here.
			TempGRPRessourcenbelegungItem tempGRPRessourcenbelegungItem = new TempGRPRessourcenbelegungItem(connId, knotenId);
			tempGRPRessourcenbelegungItem.Adapter = adapter;
			return tempGRPRessourcenbelegungItem;
		}
		#endregion
		#region " Instance Methods "

		/// <summary>
		/// Overridden with an empty body, so no work happens here when the base calls it for a
		/// child entity.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
		#region " Static Methods "
		public static TempGRPRessourcenbelegungItem Fetch(IEntityAdapter adapter, int connId, string knotenId)
		{
			// Defaults uncommittedSnapshot to false.
			return TempGRPRessourcenbelegungItem.Fetch(adapter, connId, knotenId, false);
		}
		public static TempGRPRessourcenbelegungItem Fetch(IEntityAdapter adapter, int connId, string knotenId, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			// The snapshot flag travels on the parameter list rather than as a separate argument
			// to the adapter.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// One clause parameter per key field, named by the field constants.
			parameters.AddClauseParameter(TempGRPRessourcenbelegungItem.ConnIdFieldID, connId);
			parameters.AddClauseParameter(TempGRPRessourcenbelegungItem.KnotenIdFieldID, knotenId);
			return TempGRPRessourcenbelegungItem.Fetch(adapter, parameters);
		}
		public static TempGRPRessourcenbelegungItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// All Fetch overloads end here; what comes back when no row matches is decided by the
			// adapter.
			return adapter.Fetch<TempGRPRessourcenbelegungItem>(parameters);
		}
		public static bool Delete(IEntityAdapter adapter, int connId, string knotenId)
		{
			// Only the key pair is set on this throwaway item; the attempt's result is reduced to
			// its IsSucceeded flag.
			TempGRPRessourcenbelegungItem item = new TempGRPRessourcenbelegungItem(connId, knotenId);
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion
	}
}
