/*
 * Maps one row, keyed by five values (ConnID, Artikelgruppe, Hauptartikelgruppe, Mandant and
 * Vaterartikelgruppe), onto an EntityItem whose values sit in the base field store. Each non-key
 * column comes as a pair: a bindable nullable property plus a hidden read-only ...Value property
 * over the same field. Create, the keyed Fetch overloads and Delete all take the five key values
 * in the same order as the constructor, and the matching FindItem in the set keeps that order too.
 * Every storage call is handed to the IEntityAdapter.
 */
using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Temporäre Tabelle für Abfragen
	/// </summary>
	[Serializable()]
	public class TempAbfArtGrpListeSortiertItem : EntityItem
	{
		#region FieldID constants
		/// <summary>
		/// Field keys shared by the properties and by the clause parameters of the keyed Fetch.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";
		public const string ArtikelgruppeFieldID = "Artikelgruppe";
		public const string HauptartikelgruppeFieldID = "Hauptartikelgruppe";
		public const string MandantFieldID = "Mandant";
		public const string VaterartikelgruppeFieldID = "Vaterartikelgruppe";
		public const string AusgabeFieldID = "Ausgabe";
		public const string BezeichnungFieldID = "Bezeichnung";
		public const string SortIndexFieldID = "SortIndex";
		public const string LieferantFieldID = "Lieferant";
		public const string TempSelectKeyFieldID = "TempSelectKey";
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors
		public TempAbfArtGrpListeSortiertItem()
		{
		}

		/// <summary>
		/// Assigns the five key fields only; Create and Delete rely on this, so adding a key column
		/// means updating this constructor, both keyed Fetch overloads, Delete and the set's
		/// FindItem together.
		/// </summary>
		public TempAbfArtGrpListeSortiertItem(int connID, string artikelgruppe, string hauptartikelgruppe, short mandant, string vaterartikelgruppe)
		{
			this.ConnID = connID;
			this.Artikelgruppe = artikelgruppe;
			this.Hauptartikelgruppe = hauptartikelgruppe;
			this.Mandant = mandant;
			this.Vaterartikelgruppe = vaterartikelgruppe;
		}

		/// <summary>
		/// Builds a new item from source through the base Clone method.
		/// </summary>
		public TempAbfArtGrpListeSortiertItem(TempAbfArtGrpListeSortiertItem source)
		{
			this.Clone(source);
		}
		#endregion

		#region Public properties

		public int ConnID
		{
			get => GetInt32(ConnIDFieldID);
			set => this[ConnIDFieldID] = value;
		}

		public string Artikelgruppe
		{
			get => GetString(ArtikelgruppeFieldID);
			set => this[ArtikelgruppeFieldID] = value;
		}

		public string Hauptartikelgruppe
		{
			get => GetString(HauptartikelgruppeFieldID);
			set => this[HauptartikelgruppeFieldID] = value;
		}

		public short Mandant
		{
			get => GetInt16(MandantFieldID);
			set => this[MandantFieldID] = value;
		}

		public string Vaterartikelgruppe
		{
			get => GetString(VaterartikelgruppeFieldID);
			set => this[VaterartikelgruppeFieldID] = value;
		}

		/// <summary>
		/// Reads through GetNullableString, while AusgabeValue reads the same field through
		/// GetString.
		/// </summary>
		public string Ausgabe
		{
			get => GetNullableString(AusgabeFieldID);
			set => this[AusgabeFieldID] = value;
		}

		/// <summary>
		/// Hidden, read-only second view of the Ausgabe field; writes go through Ausgabe.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string AusgabeValue => GetString(AusgabeFieldID);

		/// <summary>
		/// Same nullable-plus-Value pairing as Ausgabe, over the Bezeichnung field.
		/// </summary>
		public string Bezeichnung
		{
			get => GetNullableString(BezeichnungFieldID);
			set => this[BezeichnungFieldID] = value;
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string BezeichnungValue => GetString(BezeichnungFieldID);

		/// <summary>
		/// Nullable int view of SortIndex; SortIndexValue reads the same field through GetInt32 as
		/// a plain int.
		/// </summary>
		public int? SortIndex
		{
			get => GetNullableInt32(SortIndexFieldID);
			set => this[SortIndexFieldID] = value;
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public int SortIndexValue => GetInt32(SortIndexFieldID);

		/// <summary>
		/// Same pairing as Ausgabe, over the Lieferant field.
		/// </summary>
		public string Lieferant
		{
			get => GetNullableString(LieferantFieldID);
			set => this[LieferantFieldID] = value;
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string LieferantValue => GetString(LieferantFieldID);

		/// <summary>
		/// Nullable int view of TempSelectKey; TempSelectKeyValue reads the same field as a plain
		/// int.
		/// </summary>
		public int? TempSelectKey
		{
			get => GetNullableInt32(TempSelectKeyFieldID);
			set => this[TempSelectKeyFieldID] = value;
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public int TempSelectKeyValue => GetInt32(TempSelectKeyFieldID);

		/// <summary>
		/// The attributes keep this raw byte array out of data binding and property browsers.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get => GetBytes(TimestampFieldID);
			set => this[TimestampFieldID] = value;
		}
		#endregion

		#region Public methods

		public override Type EntityType => typeof(TempAbfArtGrpListeSortiertItem);
		#endregion

		#region Protected methods

		/// <summary>
		/// Empty override, so a child entity causes no constrained-data update here.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion

		#region Static methods

		/// <summary>
		/// Returns an item holding only the five key values, not loaded from storage, with Adapter
		/// set for later persistence calls.
		/// </summary>
		public static TempAbfArtGrpListeSortiertItem Create(IEntityAdapter adapter,
			int connID, string artikelgruppe, string hauptartikelgruppe, short mandant, string vaterartikelgruppe)
		{
			var newItem = new TempAbfArtGrpListeSortiertItem(connID, artikelgruppe, hauptartikelgruppe, mandant, vaterartikelgruppe);
			newItem.Adapter = adapter;
			return newItem;
		}

		/// <summary>
		/// Shorthand for the keyed Fetch with uncommittedSnapshot false.
		/// </summary>
		public static TempAbfArtGrpListeSortiertItem Fetch(IEntityAdapter adapter,
			int connID, string artikelgruppe, string hauptartikelgruppe, short mandant, string vaterartikelgruppe)
		{
			return TempAbfArtGrpListeSortiertItem.Fetch(adapter,
				connID, artikelgruppe, hauptartikelgruppe, mandant, vaterartikelgruppe, false);
		}

		/// <summary>
		/// Adds all five key values as clause parameters in constructor order, then defers to the
		/// parameter-list overload, which leaves the query entirely to the adapter.
		/// </summary>
		public static TempAbfArtGrpListeSortiertItem Fetch(IEntityAdapter adapter,
			int connID, string artikelgruppe, string hauptartikelgruppe, short mandant, string vaterartikelgruppe, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(ArtikelgruppeFieldID, artikelgruppe);
			parameters.AddClauseParameter(HauptartikelgruppeFieldID, hauptartikelgruppe);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(VaterartikelgruppeFieldID, vaterartikelgruppe);
			return TempAbfArtGrpListeSortiertItem.Fetch(adapter, parameters);
		}

		public static TempAbfArtGrpListeSortiertItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempAbfArtGrpListeSortiertItem>(parameters);
		}

		/// <summary>
		/// Builds a key-only item and passes it to TryDelete without loading the row; only the
		/// IsSucceeded flag comes back.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int connID, string artikelgruppe, string hauptartikelgruppe, short mandant, string vaterartikelgruppe)
		{
			var item = new TempAbfArtGrpListeSortiertItem(connID, artikelgruppe, hauptartikelgruppe, mandant, vaterartikelgruppe);
			return adapter.TryDelete(item).IsSucceeded;
		}

		#endregion
	}
}
