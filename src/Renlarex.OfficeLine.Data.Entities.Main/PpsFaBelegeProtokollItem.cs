/*
 * Maps one log row to typed properties: each property reads its column through a typed getter
 * keyed by a field ID constant and writes through the item's indexer. The key is the BelID,
 * AenderungsIndex and Mandant triple, which the keyed constructor, Create, Fetch and Delete all
 * take in that order. Create and Fetch return items tied to an adapter. Delete builds an item
 * holding only the key and lets the adapter remove the matching row. Flag columns are exposed as
 * bool over a stored Int16.
 */
using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
		/// <summary>
		/// One logged state of a production order header, per AenderungsIndex.
		/// </summary>
		[Serializable]
		public class PpsFaBelegeProtokollItem : EntityItem
		{
			/// <summary>
			/// Each constant is the column name the properties below use as the indexer and getter
			/// key. For the three key fields it is also the clause name in Fetch, so renaming one
			/// changes which column is read, written and filtered.
			/// </summary>
			public const string BelIDFieldID = "BelID";
			public const string AenderungsIndexFieldID = "AenderungsIndex";
			public const string MandantFieldID = "Mandant";
			public const string BelegjahrFieldID = "Belegjahr";
			public const string BelegnummerFieldID = "Belegnummer";
			public const string ArtikelnummerFieldID = "Artikelnummer";
			public const string VarianteFieldID = "Variante";
			public const string Bezeichnung1FieldID = "Bezeichnung1";
			public const string Bezeichnung2FieldID = "Bezeichnung2";
			public const string MatchcodeFieldID = "Matchcode";
			public const string MemoFieldID = "Memo";
			public const string ZeichnungsnummerFieldID = "Zeichnungsnummer";
			public const string TerminierungFieldID = "Terminierung";
			public const string SollmengeFieldID = "Sollmenge";
			public const string FertigungmengeFieldID = "Fertigungmenge";
			public const string BestellmengeFieldID = "Bestellmenge";
			public const string IstmengeFieldID = "Istmenge";
			public const string SollstartterminFieldID = "Sollstarttermin";
			public const string IststartterminFieldID = "Iststarttermin";
			public const string SollendterminFieldID = "Sollendtermin";
			public const string IstendterminFieldID = "Istendtermin";
			public const string VerursacherTypFieldID = "VerursacherTyp";
			public const string VerursacherIDFieldID = "VerursacherID";
			public const string VerursacherPosIDFieldID = "VerursacherPosID";
			public const string VerursacherIDExternFieldID = "VerursacherIDExtern";
			public const string IstEingelastetFieldID = "IstEingelastet";
			public const string IstBegonnenFieldID = "IstBegonnen";
			public const string IstBeendetFieldID = "IstBeendet";
			public const string AuspraegungIDFieldID = "AuspraegungID";
			public const string PlatzIDFieldID = "PlatzID";
			public const string IstGedrucktFieldID = "IstGedruckt";
			public const string AusfuehrungsArtFieldID = "AusfuehrungsArt";
			public const string IstEinlastungTerminFieldID = "IstEinlastungTermin";
			public const string IstBestelltTerminFieldID = "IstBestelltTermin";
			public const string IstGeliefertTerminFieldID = "IstGeliefertTermin";
			public const string DimTextFieldID = "DimText";
			public const string FertigungsartFieldID = "Fertigungsart";
			public const string ZeitAbsolutFieldID = "ZeitAbsolut";
			public const string IstGesperrtFieldID = "IstGesperrt";
			public const string IstCadFreigegebenFieldID = "IstCadFreigegeben";
			public const string ProjektFieldID = "Projekt";
			public const string KostentraegerFieldID = "Kostentraeger";
			public const string KapBelegungPruefenFieldID = "KapBelegungPruefen";
			public const string KostenstelleFieldID = "Kostenstelle";
			public const string IstReaktiviertFieldID = "IstReaktiviert";
			public const string PKonfigPosIDFieldID = "PKonfigPosID";
			public const string SpracheFieldID = "Sprache";
			public const string AktivFieldID = "Aktiv";
			public const string AngelegtVonFieldID = "AngelegtVon";
			public const string AngelegtAmFieldID = "AngelegtAm";
			public const string GeaendertVonFieldID = "GeaendertVon";
			public const string GeaendertAmFieldID = "GeaendertAm";
			public const string ArchiviertVonFieldID = "ArchiviertVon";
			public const string ArchiviertAmFieldID = "ArchiviertAm";
			/// <summary>
			/// This column name is used only by the byte-array Timestamp property near the end.
			/// </summary>
			public const string TimestampFieldID = "Timestamp";

			/// <summary>
			///		Initializes a new PpsFaBelegeProtokollItem instance.
			/// </summary>
			public PpsFaBelegeProtokollItem()
			{
			}

			/// <summary>
			///		Initializes a new PpsFaBelegeProtokollItem instance with its key.
			/// </summary>
			public PpsFaBelegeProtokollItem(System.Int32 belID, System.Int16 aenderungsIndex, System.Int16 mandant)
			{
				// The key is written through the property setters, so each value lands under the
				// same field ID that its getter reads.
				this.BelID = belID;
				this.AenderungsIndex = aenderungsIndex;
				this.Mandant = mandant;
			}

			/// <summary>
			/// The three key columns use the non-nullable Int32 and Int16 getters. Every other
			/// value column below uses a GetNullable variant, apart from the flags.
			/// </summary>
			public System.Int32 BelID
			{
				get { return this.GetInt32(BelIDFieldID); }
				set { this[BelIDFieldID] = value; }
			}
			/// <summary>
			/// AenderungsIndex is an Int16, so one BelID under one Mandant can hold at most 65,536
			/// distinct values, from -32768 to 32767.
			/// </summary>
			public System.Int16 AenderungsIndex
			{
				get { return this.GetInt16(AenderungsIndexFieldID); }
				set { this[AenderungsIndexFieldID] = value; }
			}
			/// <summary>
			/// Mandant is part of the key, so the same BelID and AenderungsIndex under two Mandant
			/// values are two separate rows.
			/// </summary>
			public System.Int16 Mandant
			{
				get { return this.GetInt16(MandantFieldID); }
				set { this[MandantFieldID] = value; }
			}
			/// <summary>
			/// From here on, value-type columns return Nullable types, and each setter passes
			/// whatever it is given, null included, to the indexer under its field ID.
			/// </summary>
			public System.Nullable<System.Int16> Belegjahr
			{
				get { return this.GetNullableInt16(BelegjahrFieldID); }
				set { this[BelegjahrFieldID] = value; }
			}
			public System.Nullable<System.Int32> Belegnummer
			{
				get { return this.GetNullableInt32(BelegnummerFieldID); }
				set { this[BelegnummerFieldID] = value; }
			}
			/// <summary>
			/// String columns go through GetNullableString. The setters pass the string to the
			/// indexer with no trimming or length check in this class.
			/// </summary>
			public System.String Artikelnummer
			{
				get { return this.GetNullableString(ArtikelnummerFieldID); }
				set { this[ArtikelnummerFieldID] = value; }
			}
			public System.String Variante
			{
				get { return this.GetNullableString(VarianteFieldID); }
				set { this[VarianteFieldID] = value; }
			}
			public System.String Bezeichnung1
			{
				get { return this.GetNullableString(Bezeichnung1FieldID); }
				set { this[Bezeichnung1FieldID] = value; }
			}
			public System.String Bezeichnung2
			{
				get { return this.GetNullableString(Bezeichnung2FieldID); }
				set { this[Bezeichnung2FieldID] = value; }
			}
			public System.String Matchcode
			{
				get { return this.GetNullableString(MatchcodeFieldID); }
				set { this[MatchcodeFieldID] = value; }
			}
			public System.String Memo
			{
				get { return this.GetNullableString(MemoFieldID); }
				set { this[MemoFieldID] = value; }
			}
			public System.String Zeichnungsnummer
			{
				get { return this.GetNullableString(ZeichnungsnummerFieldID); }
				set { this[ZeichnungsnummerFieldID] = value; }
			}
			/// <summary>
			/// Terminierung is a nullable Int16 code, and this class defines no values for it.
			/// </summary>
			public System.Nullable<System.Int16> Terminierung
			{
				get { return this.GetNullableInt16(TerminierungFieldID); }
				set { this[TerminierungFieldID] = value; }
			}
			/// <summary>
			/// The four quantity columns are decimals, so a value such as 12.5 is passed on
			/// unrounded by this class.
			/// </summary>
			public System.Nullable<System.Decimal> Sollmenge
			{
				get { return this.GetNullableDecimal(SollmengeFieldID); }
				set { this[SollmengeFieldID] = value; }
			}
			public System.Nullable<System.Decimal> Fertigungmenge
			{
				get { return this.GetNullableDecimal(FertigungmengeFieldID); }
				set { this[FertigungmengeFieldID] = value; }
			}
			public System.Nullable<System.Decimal> Bestellmenge
			{
				get { return this.GetNullableDecimal(BestellmengeFieldID); }
				set { this[BestellmengeFieldID] = value; }
			}
			public System.Nullable<System.Decimal> Istmenge
			{
				get { return this.GetNullableDecimal(IstmengeFieldID); }
				set { this[IstmengeFieldID] = value; }
			}
			/// <summary>
			/// The four start and end date columns are independent, and nothing in this class
			/// checks that a start lies before its end.
			/// </summary>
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
			/// <summary>
			/// The four Verursacher columns are all strings, ID columns included, so numeric
			/// identifiers must be passed as text.
			/// </summary>
			public System.String VerursacherTyp
			{
				get { return this.GetNullableString(VerursacherTypFieldID); }
				set { this[VerursacherTypFieldID] = value; }
			}
			public System.String VerursacherID
			{
				get { return this.GetNullableString(VerursacherIDFieldID); }
				set { this[VerursacherIDFieldID] = value; }
			}
			public System.String VerursacherPosID
			{
				get { return this.GetNullableString(VerursacherPosIDFieldID); }
				set { this[VerursacherPosIDFieldID] = value; }
			}
			public System.String VerursacherIDExtern
			{
				get { return this.GetNullableString(VerursacherIDExternFieldID); }
				set { this[VerursacherIDExternFieldID] = value; }
			}
			public bool IstEingelastet
			{
				// Any nonzero stored value reads as true. A row holding 1 reads true, and setting
				// it back to true rewrites it as -1.
				get { return this.GetInt16(IstEingelastetFieldID) != 0; }
				// Flags are stored as -1 for true and 0 for false.
				set { this[IstEingelastetFieldID] = value ? (System.Int16)(-1) : (System.Int16)0; }
			}
			public bool IstBegonnen
			{
				get { return this.GetInt16(IstBegonnenFieldID) != 0; }
				// Flags are stored as -1 for true and 0 for false.
				set { this[IstBegonnenFieldID] = value ? (System.Int16)(-1) : (System.Int16)0; }
			}
			public bool IstBeendet
			{
				// This flag is set independently of IstBegonnen, and this class does not keep the
				// two consistent.
				get { return this.GetInt16(IstBeendetFieldID) != 0; }
				// Flags are stored as -1 for true and 0 for false.
				set { this[IstBeendetFieldID] = value ? (System.Int16)(-1) : (System.Int16)0; }
			}
			/// <summary>
			/// AuspraegungID and PlatzID are plain nullable integers, and no related item is loaded
			/// through them in this class.
			/// </summary>
			public System.Nullable<System.Int32> AuspraegungID
			{
				get { return this.GetNullableInt32(AuspraegungIDFieldID); }
				set { this[AuspraegungIDFieldID] = value; }
			}
			public System.Nullable<System.Int32> PlatzID
			{
				get { return this.GetNullableInt32(PlatzIDFieldID); }
				set { this[PlatzIDFieldID] = value; }
			}
			public bool IstGedruckt
			{
				get { return this.GetInt16(IstGedrucktFieldID) != 0; }
				// Flags are stored as -1 for true and 0 for false.
				set { this[IstGedrucktFieldID] = value ? (System.Int16)(-1) : (System.Int16)0; }
			}
			/// <summary>
			/// AusfuehrungsArt is a free string, and this class defines no set of allowed values
			/// for it.
			/// </summary>
			public System.String AusfuehrungsArt
			{
				get { return this.GetNullableString(AusfuehrungsArtFieldID); }
				set { this[AusfuehrungsArtFieldID] = value; }
			}
			/// <summary>
			/// These three dates are separate from the flag columns, so setting IstEingelastet does
			/// not fill IstEinlastungTermin.
			/// </summary>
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
			public System.String DimText
			{
				get { return this.GetNullableString(DimTextFieldID); }
				set { this[DimTextFieldID] = value; }
			}
			public System.String Fertigungsart
			{
				get { return this.GetNullableString(FertigungsartFieldID); }
				set { this[FertigungsartFieldID] = value; }
			}
			public System.Nullable<System.Int32> ZeitAbsolut
			{
				get { return this.GetNullableInt32(ZeitAbsolutFieldID); }
				set { this[ZeitAbsolutFieldID] = value; }
			}
			public bool IstGesperrt
			{
				// For example, a stored -1, 1 or 5 reads true, and only 0 reads false.
				get { return this.GetInt16(IstGesperrtFieldID) != 0; }
				// Flags are stored as -1 for true and 0 for false.
				set { this[IstGesperrtFieldID] = value ? (System.Int16)(-1) : (System.Int16)0; }
			}
			public bool IstCadFreigegeben
			{
				get { return this.GetInt16(IstCadFreigegebenFieldID) != 0; }
				// Flags are stored as -1 for true and 0 for false.
				set { this[IstCadFreigegebenFieldID] = value ? (System.Int16)(-1) : (System.Int16)0; }
			}
			public System.String Projekt
			{
				get { return this.GetNullableString(ProjektFieldID); }
				set { this[ProjektFieldID] = value; }
			}
			public System.String Kostentraeger
			{
				get { return this.GetNullableString(KostentraegerFieldID); }
				set { this[KostentraegerFieldID] = value; }
			}
			/// <summary>
			/// KapBelegungPruefen is a nullable Int16 rather than one of the bool flags, so callers
			/// see the raw stored number, such as -1 or 0.
			/// </summary>
			public System.Nullable<System.Int16> KapBelegungPruefen
			{
				get { return this.GetNullableInt16(KapBelegungPruefenFieldID); }
				set { this[KapBelegungPruefenFieldID] = value; }
			}
			public System.String Kostenstelle
			{
				get { return this.GetNullableString(KostenstelleFieldID); }
				set { this[KostenstelleFieldID] = value; }
			}
			public bool IstReaktiviert
			{
				get { return this.GetInt16(IstReaktiviertFieldID) != 0; }
				// Flags are stored as -1 for true and 0 for false.
				set { this[IstReaktiviertFieldID] = value ? (System.Int16)(-1) : (System.Int16)0; }
			}
			/// <summary>
			/// PKonfigPosID is a nullable Int32, and no related item is loaded through it here.
			/// </summary>
			public System.Nullable<System.Int32> PKonfigPosID
			{
				get { return this.GetNullableInt32(PKonfigPosIDFieldID); }
				set { this[PKonfigPosIDFieldID] = value; }
			}
			public System.String Sprache
			{
				get { return this.GetNullableString(SpracheFieldID); }
				set { this[SpracheFieldID] = value; }
			}
			/// <summary>
			/// Aktiv uses the same -1/0 encoding. Setting it to false writes 0 and does not delete
			/// the row.
			/// </summary>
			public bool Aktiv
			{
				get { return this.GetInt16(AktivFieldID) != 0; }
				// Flags are stored as -1 for true and 0 for false.
				set { this[AktivFieldID] = value ? (System.Int16)(-1) : (System.Int16)0; }
			}
			/// <summary>
			/// The AngelegtVon/Am, GeaendertVon/Am and ArchiviertVon/Am pairs are plain columns,
			/// and no setter here fills them automatically.
			/// </summary>
			public System.String AngelegtVon
			{
				get { return this.GetNullableString(AngelegtVonFieldID); }
				set { this[AngelegtVonFieldID] = value; }
			}
			public System.Nullable<System.DateTime> AngelegtAm
			{
				get { return this.GetNullableDateTime(AngelegtAmFieldID); }
				set { this[AngelegtAmFieldID] = value; }
			}
			public System.String GeaendertVon
			{
				get { return this.GetNullableString(GeaendertVonFieldID); }
				set { this[GeaendertVonFieldID] = value; }
			}
			public System.Nullable<System.DateTime> GeaendertAm
			{
				get { return this.GetNullableDateTime(GeaendertAmFieldID); }
				set { this[GeaendertAmFieldID] = value; }
			}
			public System.String ArchiviertVon
			{
				get { return this.GetNullableString(ArchiviertVonFieldID); }
				set { this[ArchiviertVonFieldID] = value; }
			}
			/// <summary>
			/// Setting ArchiviertAm or ArchiviertVon changes only that column, not Aktiv or any
			/// other field.
			/// </summary>
			public System.Nullable<System.DateTime> ArchiviertAm
			{
				get { return this.GetNullableDateTime(ArchiviertAmFieldID); }
				set { this[ArchiviertAmFieldID] = value; }
			}
			/// <summary>
			/// Browsable(false) hides the raw Timestamp bytes from property grids and designers,
			/// and HiddenForDataBinding is applied as well. The value can still be read and written
			/// in code.
			/// </summary>
			[HiddenForDataBinding]
			[Browsable(false)]
			public System.Byte[] Timestamp
			{
				get { return this.GetBytes(TimestampFieldID); }
				set { this[TimestampFieldID] = value; }
			}

			/// <summary>
			/// Returns this item's own type, so code holding only the base EntityItem can tell
			/// which entity it has.
			/// </summary>
			public override Type EntityType
			{
				get { return typeof(PpsFaBelegeProtokollItem); }
			}

			/// <summary>
			/// Creates a <see cref="PpsFaBelegeProtokollItem"></see> with its key; it is not stored here.
			/// </summary>
			public static PpsFaBelegeProtokollItem Create(IEntityAdapter adapter, System.Int32 belID, System.Int16 aenderungsIndex, System.Int16 mandant)
			{
				// The keyed constructor sets only the three key fields.
				PpsFaBelegeProtokollItem result = new PpsFaBelegeProtokollItem(belID, aenderungsIndex, mandant);
				// Attaching the adapter is the only step beyond the constructor. Create neither
				// reads nor writes a row.
				result.Adapter = adapter;
				return result;
			}

			#region Fetch
			/// <summary>
			/// Fetches the <see cref="PpsFaBelegeProtokollItem"></see> with the given key.
			/// </summary>
			public static PpsFaBelegeProtokollItem Fetch(IEntityAdapter adapter, System.Int32 belID, System.Int16 aenderungsIndex, System.Int16 mandant, bool uncommittedSnapshot)
			{
				// Example: Fetch(adapter, 42, 3, 1, false) adds the clauses BelID = 42,
				// AenderungsIndex = 3 and Mandant = 1, which select one row by its full key. No
				// overload without the snapshot flag exists here.
				QueryParameterList queryParameters = new QueryParameterList();
				queryParameters.UncommittedSnapshot = uncommittedSnapshot;
				queryParameters.AddClauseParameter(PpsFaBelegeProtokollItem.BelIDFieldID, belID);
				queryParameters.AddClauseParameter(PpsFaBelegeProtokollItem.AenderungsIndexFieldID, aenderungsIndex);
				queryParameters.AddClauseParameter(PpsFaBelegeProtokollItem.MandantFieldID, mandant);
				return PpsFaBelegeProtokollItem.Fetch(adapter, queryParameters);
			}

			/// <summary>
			/// Fetches a <see cref="PpsFaBelegeProtokollItem"></see> using a specific <see cref="QueryParameterList"/>.
			/// </summary>
			public static PpsFaBelegeProtokollItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				// All single-item loading ends here. Callers with other filters can pass their own
				// list, and the adapter decides what comes back when no row or several rows match.
				return adapter.Fetch<PpsFaBelegeProtokollItem>(parameters);
			}
			#endregion Fetch

			#region Delete
			/// <summary>
			/// Deletes the <see cref="PpsFaBelegeProtokollItem"></see> with the given key.
			/// </summary>
			/// <returns>true if the deletion was successful; otherwise false.</returns>
			public static bool Delete(IEntityAdapter adapter, System.Int32 belID, System.Int16 aenderungsIndex, System.Int16 mandant)
			{
				// The temporary item holds only the key values and is never given an Adapter. The
				// adapter passed in performs the delete itself.
				PpsFaBelegeProtokollItem tempItem = new PpsFaBelegeProtokollItem(belID, aenderungsIndex, mandant);
				// Only IsSucceeded is kept from the TryDelete result, so callers learn whether the
				// delete worked but not why it failed.
				return adapter.TryDelete(tempItem).IsSucceeded;
			}
			#endregion Delete
		}
}
