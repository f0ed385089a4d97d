/*
 * Maps one row of temporary operation-position data onto the EntityItem field store. Every
 * property reads through a typed getter and writes through the indexer, both keyed by one of the
 * string constants declared at the top. ConnId, BelAGPosID and Mandant form the key: the key
 * constructor fills them, Create adds an adapter, and Delete builds a key-only item. The key Fetch
 * turns those three values into a QueryParameterList and hands it to the list overload, the only
 * fetch path that reaches the adapter.
 */
using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
		/// <summary>
		/// One temporary operation position of a production order for a connection (ConnId).
		/// </summary>
		[Serializable]
		public class TempPpsFaBelegeAGPositionenItem : EntityItem
		{
			/// <summary>
			/// Each constant is the key its matching property uses in the field store. For ConnId,
			/// BelAGPosID and Mandant it is also the clause parameter name in Fetch, so renaming
			/// one of those changes reads, writes and queries together.
			/// </summary>
			public const string ConnIdFieldID = "ConnId";
			public const string BelAGPosIDFieldID = "BelAGPosID";
			public const string MandantFieldID = "Mandant";
			public const string BelIDFieldID = "BelID";
			public const string BelPosIDFieldID = "BelPosID";
			public const string PositionFieldID = "Position";
			public const string RessourceTypAGFieldID = "RessourceTypAG";
			public const string RessourceNummerAgFieldID = "RessourceNummerAg";
			public const string MatchcodeFieldID = "Matchcode";
			public const string DimensionstextFieldID = "Dimensionstext";
			public const string LeistungsgradFieldID = "Leistungsgrad";
			public const string SollstartterminFieldID = "Sollstarttermin";
			public const string IststartterminFieldID = "Iststarttermin";
			public const string SollendterminFieldID = "Sollendtermin";
			public const string IstendterminFieldID = "Istendtermin";
			public const string StatusFieldID = "Status";
			public const string AenderungsIndexFieldID = "AenderungsIndex";
			public const string AenderungskennzeichenFieldID = "Aenderungskennzeichen";
			public const string SollArbeitsplatzkostenRuestenFieldID = "SollArbeitsplatzkostenRuesten";
			public const string SollArbeitsplatzkostenBetriebFieldID = "SollArbeitsplatzkostenBetrieb";
			public const string SollLohnkostenRuestenFieldID = "SollLohnkostenRuesten";
			public const string SollLohnkostenBetriebFieldID = "SollLohnkostenBetrieb";
			public const string WKzFieldID = "WKz";
			public const string IstEinlastungTerminFieldID = "IstEinlastungTermin";
			public const string IstBestelltTerminFieldID = "IstBestelltTermin";
			public const string IstGeliefertTerminFieldID = "IstGeliefertTermin";
			public const string IstArbeitsplatzkostenRuestenFieldID = "IstArbeitsplatzkostenRuesten";
			public const string IstArbeitsplatzkostenBetriebFieldID = "IstArbeitsplatzkostenBetrieb";
			public const string IstLohnkostenRuestenFieldID = "IstLohnkostenRuesten";
			public const string IstLohnkostenBetriebFieldID = "IstLohnkostenBetrieb";
			public const string BelPosIDRessourcenlisteFieldID = "BelPosIDRessourcenliste";
			public const string WartezeittextFieldID = "Wartezeittext";
			public const string WartezeitFieldID = "Wartezeit";
			public const string IstManuellFieldID = "IstManuell";
			public const string IstFixZuordnungFieldID = "IstFixZuordnung";
			public const string SollruestzeitFieldID = "Sollruestzeit";
			public const string BelegungDauerFieldID = "BelegungDauer";
			public const string TimestampFieldID = "Timestamp";

			/// <summary>
			///		Initializes a new TempPpsFaBelegeAGPositionenItem instance.
			/// </summary>
			public TempPpsFaBelegeAGPositionenItem()
			{
			}

			/// <summary>
			///		Initializes a new TempPpsFaBelegeAGPositionenItem instance with its key.
			/// </summary>
			public TempPpsFaBelegeAGPositionenItem(System.Int32 connId, System.Int32 belAGPosID, System.Int16 mandant)
			{
				// Assigning through the properties stores the key under the same constants that
				// Fetch and Delete use.
				this.ConnId = connId;
				this.BelAGPosID = belAGPosID;
				this.Mandant = mandant;
			}

			/// <summary>
			/// ConnId, BelAGPosID and Mandant together form the key taken by the constructor,
			/// Create, Fetch and Delete. All three have non-nullable types, matching their use as
			/// required key arguments.
			/// </summary>
			public System.Int32 ConnId
			{
				get { return this.GetInt32(ConnIdFieldID); }
				set { this[ConnIdFieldID] = value; }
			}
			public System.Int32 BelAGPosID
			{
				get { return this.GetInt32(BelAGPosIDFieldID); }
				set { this[BelAGPosIDFieldID] = value; }
			}
			public System.Int16 Mandant
			{
				get { return this.GetInt16(MandantFieldID); }
				set { this[MandantFieldID] = value; }
			}
			public System.Int32 BelID
			{
				get { return this.GetInt32(BelIDFieldID); }
				set { this[BelIDFieldID] = value; }
			}
			public System.Int32 BelPosID
			{
				get { return this.GetInt32(BelPosIDFieldID); }
				set { this[BelPosIDFieldID] = value; }
			}
			/// <summary>
			/// Position is read through GetNullableInt16, so the property can return null, and
			/// assigning null passes null to the indexer.
			/// </summary>
			public System.Nullable<System.Int16> Position
			{
				get { return this.GetNullableInt16(PositionFieldID); }
				set { this[PositionFieldID] = value; }
			}
			public System.Int16 RessourceTypAG
			{
				get { return this.GetInt16(RessourceTypAGFieldID); }
				set { this[RessourceTypAGFieldID] = value; }
			}
			public System.String RessourceNummerAg
			{
				get { return this.GetNullableString(RessourceNummerAgFieldID); }
				set { this[RessourceNummerAgFieldID] = value; }
			}
			public System.String Matchcode
			{
				get { return this.GetNullableString(MatchcodeFieldID); }
				set { this[MatchcodeFieldID] = value; }
			}
			public System.String Dimensionstext
			{
				get { return this.GetNullableString(DimensionstextFieldID); }
				set { this[DimensionstextFieldID] = value; }
			}
			public System.Nullable<System.Decimal> Leistungsgrad
			{
				get { return this.GetNullableDecimal(LeistungsgradFieldID); }
				set { this[LeistungsgradFieldID] = value; }
			}
			public System.Nullable<System.DateTime> Sollstarttermin
			{
				get { return this.GetNullableDateTime(SollstartterminFieldID); }
				set { this[SollstartterminFieldID] = value; }
			}
			public System.Nullable<System.DateTime> Iststarttermin
			{
				get { return this.GetNullableDateTime(IststartterminFieldID); }
				set { this[IststartterminFieldID] = value; }
			}
			public System.Nullable<System.DateTime> Sollendtermin
			{
				get { return this.GetNullableDateTime(SollendterminFieldID); }
				set { this[SollendterminFieldID] = value; }
			}
			public System.Nullable<System.DateTime> Istendtermin
			{
				get { return this.GetNullableDateTime(IstendterminFieldID); }
				set { this[IstendterminFieldID] = value; }
			}
			public System.Nullable<System.Int16> Status
			{
				get { return this.GetNullableInt16(StatusFieldID); }
				set { this[StatusFieldID] = value; }
			}
			public System.Nullable<System.Int16> AenderungsIndex
			{
				get { return this.GetNullableInt16(AenderungsIndexFieldID); }
				set { this[AenderungsIndexFieldID] = value; }
			}
			public System.String Aenderungskennzeichen
			{
				get { return this.GetNullableString(AenderungskennzeichenFieldID); }
				set { this[AenderungskennzeichenFieldID] = value; }
			}
			public System.Nullable<System.Decimal> SollArbeitsplatzkostenRuesten
			{
				get { return this.GetNullableDecimal(SollArbeitsplatzkostenRuestenFieldID); }
				set { this[SollArbeitsplatzkostenRuestenFieldID] = value; }
			}
			public System.Nullable<System.Decimal> SollArbeitsplatzkostenBetrieb
			{
				get { return this.GetNullableDecimal(SollArbeitsplatzkostenBetriebFieldID); }
				set { this[SollArbeitsplatzkostenBetriebFieldID] = value; }
			}
			public System.Nullable<System.Decimal> SollLohnkostenRuesten
			{
				get { return this.GetNullableDecimal(SollLohnkostenRuestenFieldID); }
				set { this[SollLohnkostenRuestenFieldID] = value; }
			}
			public System.Nullable<System.Decimal> SollLohnkostenBetrieb
			{
				get { return this.GetNullableDecimal(SollLohnkostenBetriebFieldID); }
				set { this[SollLohnkostenBetriebFieldID] = value; }
			}
			public System.String WKz
			{
				get { return this.GetNullableString(WKzFieldID); }
				set { this[WKzFieldID] = value; }
			}
			public System.Nullable<System.DateTime> IstEinlastungTermin
			{
				get { return this.GetNullableDateTime(IstEinlastungTerminFieldID); }
				set { this[IstEinlastungTerminFieldID] = value; }
			}
			public System.Nullable<System.DateTime> IstBestelltTermin
			{
				get { return this.GetNullableDateTime(IstBestelltTerminFieldID); }
				set { this[IstBestelltTerminFieldID] = value; }
			}
			public System.Nullable<System.DateTime> IstGeliefertTermin
			{
				get { return this.GetNullableDateTime(IstGeliefertTerminFieldID); }
				set { this[IstGeliefertTerminFieldID] = value; }
			}
			public System.Nullable<System.Decimal> IstArbeitsplatzkostenRuesten
			{
				get { return this.GetNullableDecimal(IstArbeitsplatzkostenRuestenFieldID); }
				set { this[IstArbeitsplatzkostenRuestenFieldID] = value; }
			}
			public System.Nullable<System.Decimal> IstArbeitsplatzkostenBetrieb
			{
				get { return this.GetNullableDecimal(IstArbeitsplatzkostenBetriebFieldID); }
				set { this[IstArbeitsplatzkostenBetriebFieldID] = value; }
			}
			public System.Nullable<System.Decimal> IstLohnkostenRuesten
			{
				get { return this.GetNullableDecimal(IstLohnkostenRuestenFieldID); }
				set { this[IstLohnkostenRuestenFieldID] = value; }
			}
			public System.Nullable<System.Decimal> IstLohnkostenBetrieb
			{
				get { return this.GetNullableDecimal(IstLohnkostenBetriebFieldID); }
				set { this[IstLohnkostenBetriebFieldID] = value; }
			}
			public System.Nullable<System.Int32> BelPosIDRessourcenliste
			{
				get { return this.GetNullableInt32(BelPosIDRessourcenlisteFieldID); }
				set { this[BelPosIDRessourcenlisteFieldID] = value; }
			}
			public System.String Wartezeittext
			{
				get { return this.GetNullableString(WartezeittextFieldID); }
				set { this[WartezeittextFieldID] = value; }
			}
			public System.Nullable<System.Decimal> Wartezeit
			{
				get { return this.GetNullableDecimal(WartezeitFieldID); }
				set { this[WartezeitFieldID] = value; }
			}
			public bool IstManuell
			{
				// The getter treats any nonzero value as true. A row holding 1 reads as true, but
				// writing true back stores -1, so a read-then-write round trip turns 1 into -1.
				get { return this.GetInt16(IstManuellFieldID) != 0; }
				// Flags are stored as -1 for true and 0 for false.
				set { this[IstManuellFieldID] = value ? (System.Int16)(-1) : (System.Int16)0; }
			}
			public bool IstFixZuordnung
			{
				// Uses the same mapping as IstManuell: 1 or -1 reads as true, 0 reads as false,
				// and true is written as -1.
				get { return this.GetInt16(IstFixZuordnungFieldID) != 0; }
				// Flags are stored as -1 for true and 0 for false.
				set { this[IstFixZuordnungFieldID] = value ? (System.Int16)(-1) : (System.Int16)0; }
			}
			/// <summary>
			/// Sollruestzeit and BelegungDauer are the only decimal fields here read through
			/// GetDecimal rather than GetNullableDecimal. Their property type therefore cannot hold
			/// null, unlike every other decimal field of this item.
			/// </summary>
			public System.Decimal Sollruestzeit
			{
				get { return this.GetDecimal(SollruestzeitFieldID); }
				set { this[SollruestzeitFieldID] = value; }
			}
			public System.Decimal BelegungDauer
			{
				get { return this.GetDecimal(BelegungDauerFieldID); }
				set { this[BelegungDauerFieldID] = value; }
			}
			/// <summary>
			/// Browsable(false) keeps this byte array out of designer property grids. It is still
			/// read and written by field key like the other properties.
			/// </summary>
			[HiddenForDataBinding]
			[Browsable(false)]
			public System.Byte[] Timestamp
			{
				get { return this.GetBytes(TimestampFieldID); }
				set { this[TimestampFieldID] = value; }
			}

			/// <summary>
			/// Reports this concrete item type. TempPpsFaBelegeAGPositionenSet returns the same
			/// type for its rows.
			/// </summary>
			public override Type EntityType
			{
				get { return typeof(TempPpsFaBelegeAGPositionenItem); }
			}

			/// <summary>
			/// Creates a <see cref="TempPpsFaBelegeAGPositionenItem"></see> with its key; it is not stored here.
			/// </summary>
			public static TempPpsFaBelegeAGPositionenItem Create(IEntityAdapter adapter, System.Int32 connId, System.Int32 belAGPosID, System.Int16 mandant)
			{
				// The key constructor sets only ConnId, BelAGPosID and Mandant. Every other field
				// stays unassigned until a caller sets it.
				TempPpsFaBelegeAGPositionenItem result = new TempPpsFaBelegeAGPositionenItem(connId, belAGPosID, mandant);
				// Storing the caller's adapter in Adapter is the only difference from calling the
				// key constructor directly.
				result.Adapter = adapter;
				return result;
			}

			#region Fetch
			/// <summary>
			/// Fetches the <see cref="TempPpsFaBelegeAGPositionenItem"></see> with the given key.
			/// </summary>
			public static TempPpsFaBelegeAGPositionenItem Fetch(IEntityAdapter adapter, System.Int32 connId, System.Int32 belAGPosID, System.Int16 mandant, bool uncommittedSnapshot)
			{
				// The uncommittedSnapshot flag travels on the same list as the clause parameters,
				// so the list overload receives both together.
				QueryParameterList queryParameters = new QueryParameterList();
				queryParameters.UncommittedSnapshot = uncommittedSnapshot;
				// All three key fields are added as clause parameters, each named by its field
				// constant.
				queryParameters.AddClauseParameter(TempPpsFaBelegeAGPositionenItem.ConnIdFieldID, connId);
				queryParameters.AddClauseParameter(TempPpsFaBelegeAGPositionenItem.BelAGPosIDFieldID, belAGPosID);
				queryParameters.AddClauseParameter(TempPpsFaBelegeAGPositionenItem.MandantFieldID, mandant);
				// Delegating to the list overload keeps a single call to adapter.Fetch for single
				// items.
				return TempPpsFaBelegeAGPositionenItem.Fetch(adapter, queryParameters);
			}

			/// <summary>
			/// Fetches a <see cref="TempPpsFaBelegeAGPositionenItem"></see> using a specific <see cref="QueryParameterList"/>.
			/// </summary>
			public static TempPpsFaBelegeAGPositionenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				// The generic argument fixes the result type. What comes back when no row matches
				// is decided by the adapter.
				return adapter.Fetch<TempPpsFaBelegeAGPositionenItem>(parameters);
			}
			#endregion Fetch

			#region Delete
			/// <summary>
			/// Deletes the <see cref="TempPpsFaBelegeAGPositionenItem"></see> with the given key.
			/// </summary>
			/// <returns>true if the deletion was successful; otherwise false.</returns>
			public static bool Delete(IEntityAdapter adapter, System.Int32 connId, System.Int32 belAGPosID, System.Int16 mandant)
			{
				// A new item carrying only the three key fields is passed to TryDelete, and the
				// row is not fetched first.
				TempPpsFaBelegeAGPositionenItem tempItem = new TempPpsFaBelegeAGPositionenItem(connId, belAGPosID, mandant);
				// Only IsSucceeded is returned. Any other information on the TryDelete result is
				// dropped, and a failure reaches the caller as false.
				return adapter.TryDelete(tempItem).IsSucceeded;
			}
			#endregion Delete
		}
}
