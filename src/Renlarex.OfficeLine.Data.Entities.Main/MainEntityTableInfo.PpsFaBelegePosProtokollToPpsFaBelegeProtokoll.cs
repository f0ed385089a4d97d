/*
 * Builds the column schemas of two tables. Each of the two static methods creates a new TableInfo,
 * registers every column with one AddColumn call in a fixed order, and returns the result as
 * ITableInfo. GetInfoPpsFaBelegePosProtokoll describes 99 columns and GetInfoPpsFaBelegeProtokoll
 * describes 55. Both lists start with BelID, AenderungsIndex and Mandant, flagged by the sixth
 * AddColumn argument, and both end with a Byte[] Timestamp. The methods share no state and cache
 * nothing, so they can be called in any order and as often as needed; each call gets a separate
 * object.
 */
using System;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <include file="doc\MainEntityTableInfo.doc.xml" path='doc/comment[@file="Main.cs" and @class="MainEntityTableInfo"]'/>
	public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider   
	{

		/// <include file="doc\MainEntityTableInfo.doc.xml" path='doc/comment[@file="Main.cs" and @class="MainEntityTableInfo" and @name="GetInfoPpsFaBelegePosProtokoll"]'/>
		public static ITableInfo GetInfoPpsFaBelegePosProtokoll()
		{
			// A new TableInfo is built on every call, so one caller's changes to the returned
			// object never reach another caller. The table name and the two constructor flags are
			// the only table-level settings given here; everything else is added column by column
			// below.
			TableInfo info = new TableInfo("ELBELORPpsFaBelegePosProtokoll", true, true);
			
			// Every AddColumn call takes the same 13 positional arguments: name, a running index,
			// a flag, a number, eight more flags, and the CLR type. Only the position decides
			// which setting a value feeds, so a value moved by one place silently changes meaning
			// without a compile error. The index runs from 0x0000 up to 0x0062 in call order with
			// no gaps.
			info.AddColumn("BelID", 0x0000, false, 0x0000, false, true, false, false, false, false, false, false, typeof(System.Int32));
			// The leading four columns, BelID, BelPosID, AenderungsIndex and Mandant, are the only
			// ones in this method whose sixth argument is true. All four have false as their fifth
			// argument, unlike most of the columns that follow.
			info.AddColumn("BelPosID", 0x0001, false, 0x0000, false, true, false, false, false, false, false, false, typeof(System.Int32));
			// AenderungsIndex is Int16 while BelID and BelPosID are Int32. Values handed over for
			// these columns should match the typeof given in the last argument.
			info.AddColumn("AenderungsIndex", 0x0002, false, 0x0000, false, true, false, false, false, false, false, false, typeof(System.Int16));			
			// Mandant is the only column in either method whose tenth argument is true. Besides
			// that, it shares the sixth-argument flag with the other leading columns.
			info.AddColumn("Mandant", 0x0003, false, 0x0000, false, true, false, false, false, true, false, false, typeof(System.Int16));
			// From here on, most columns pass true as the fifth argument. The exceptions in this
			// method are a few Int16 flag columns, KapazAnzahlMax, MindestmengeAG, Aktiv and
			// Timestamp.
			info.AddColumn("Position", 0x0004, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("BelIDNachfolger", 0x0005, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Int32));			
			// Every String column here passes a nonzero fourth argument, except the ones whose
			// twelfth argument is true. Here RessourceTyp gets 0x0002, while numeric and date
			// columns always pass 0x0000. New string columns should follow the same split.
			info.AddColumn("RessourceTyp", 0x0006, false, 0x0002, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("RessourceNummer", 0x0007, false, 0x001F, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("ArbeitsgangNummer", 0x0008, false, 0x001F, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("Matchcode", 0x0009, false, 0x0032, true, false, false, false, false, false, false, false, typeof(System.String));			
			// Dimensionstext is a String with 0x0000 as its fourth argument and true as its
			// twelfth argument. That pairing is shared only with Memo and DimText in the second
			// method; no other column in the file sets the twelfth flag.
			info.AddColumn("Dimensionstext", 0x000A, false, 0x0000, true, false, false, false, false, false, false, true, typeof(System.String));			
			info.AddColumn("Menge", 0x000B, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));			
			// MengeNKS is an Int32 stored next to the Decimal Menge. Menge's own call carries no
			// precision setting, so that value lives in this separate column.
			info.AddColumn("MengeNKS", 0x000C, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Int32));			
			info.AddColumn("MengeBerechnung", 0x000D, false, 0x0032, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("MengeDimensionen", 0x000E, false, 0x0032, true, false, false, false, false, false, false, false, typeof(System.String));			
			// Umrechnungsfaktor is a Decimal like the quantity columns around it. AddColumn calls
			// for Decimal columns never pass a precision or scale; the fourth argument stays
			// 0x0000 for them.
			info.AddColumn("Umrechnungsfaktor", 0x000F, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			// IstEinmalmenge is an Int16 flag column and, unlike its neighbours, passes false as
			// its fifth argument. The later flag columns IstFixtermin, IstCadFixPos and Aktiv
			// follow the same pattern.
			info.AddColumn("IstEinmalmenge", 0x0010, false, 0x0000, false, false, false, false, false, false, false, false, typeof(System.Int16));			
			// Ruestzeittext (String, 0x000D) pairs with Ruestzeit (Decimal) on the next line. The
			// same text-plus-number pairing with 0x000D recurs for Stueckzeit, Planzeit,
			// Pufferzeit, Ueberlappungzeit and Transportzeit.
			info.AddColumn("Ruestzeittext", 0x0011, false, 0x000D, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("Ruestzeit", 0x0012, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));			
			info.AddColumn("Stueckzeittext", 0x0013, false, 0x000D, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("Stueckzeit", 0x0014, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));			
			info.AddColumn("Planzeit", 0x0015, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));			
			// Ueberlappungtyp, Aenderungskennzeichen, AusfuehrungsArt and AusfuehrungsArtAG all
			// pass 0x0001 as the fourth argument. They hold a single-character-sized String, by
			// the same rule that ties nonzero fourth arguments to String columns.
			info.AddColumn("Ueberlappungtyp", 0x0016, false, 0x0001, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("Ueberlappungprozent", 0x0017, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));			
			info.AddColumn("Bedarfstermin", 0x0018, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.DateTime));			
			info.AddColumn("Planzeittext", 0x0019, false, 0x000D, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("Pufferzeittext", 0x001A, false, 0x000D, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("Pufferzeit", 0x001B, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));			
			info.AddColumn("Ueberlappungzeittext", 0x001C, false, 0x000D, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("Ueberlappungzeit", 0x001D, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));			
			info.AddColumn("Ueberlappungmenge", 0x001E, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));			
			info.AddColumn("Preis", 0x001F, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));			
			info.AddColumn("Lagermengeneinheit", 0x0020, false, 0x0005, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("Sollmenge", 0x0021, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));			
			info.AddColumn("Fertigungmenge", 0x0022, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));			
			info.AddColumn("Istmenge", 0x0023, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			// Four DateTime columns, Sollstarttermin, Iststarttermin, Sollendtermin and
			// Istendtermin, appear in the same relative order here and in the second method. There
			// they sit at indexes 0x0011 to 0x0014 instead of 0x0024 to 0x0027, so the index must
			// be read per table.
			info.AddColumn("Sollstarttermin", 0x0024, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			info.AddColumn("Iststarttermin", 0x0025, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			info.AddColumn("Sollendtermin", 0x0026, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			info.AddColumn("Istendtermin", 0x0027, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			// IstFixtermin passes false as the fifth argument while the surrounding DateTime and
			// Decimal columns pass true. It is an Int16 flag like IstEinmalmenge.
			info.AddColumn("IstFixtermin", 0x0028, false, 0x0000, false, false, false, false, false, false, false, false, typeof(System.Int16));			
			info.AddColumn("SollRuestzeit", 0x0029, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));			
			info.AddColumn("IstRuestzeit", 0x002A, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));			
			info.AddColumn("SollStueckzeit", 0x002B, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));			
			info.AddColumn("IstStueckzeit", 0x002C, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));			
			info.AddColumn("Status", 0x002D, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Int16));			
			info.AddColumn("Aenderungskennzeichen", 0x002E, false, 0x0001, true, false, false, false, false, false, false, false, typeof(System.String));			
			// The Soll… and Ist… cost columns from here to IstGesamtpreis are all Decimal with
			// identical flags. They differ only by name and running index, so inserting one means
			// renumbering every column after it.
			info.AddColumn("SollArbeitsplatzkostenRuesten", 0x002F, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));			
			info.AddColumn("SollArbeitsplatzkostenBetrieb", 0x0030, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));			
			info.AddColumn("SollLohnkostenRuesten", 0x0031, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));			
			info.AddColumn("SollLohnkostenBetrieb", 0x0032, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));			
			info.AddColumn("SollEinzelpreis", 0x0033, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));			
			info.AddColumn("IstArbeitsplatzkostenRuesten", 0x0034, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));			
			info.AddColumn("IstArbeitsplatzkostenBetrieb", 0x0035, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));			
			info.AddColumn("IstLohnkostenRuesten", 0x0036, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));			
			info.AddColumn("IstLohnkostenBetrieb", 0x0037, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));			
			info.AddColumn("IstGesamtpreis", 0x0038, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));			
			// WKz gets 0x0003 as its fourth argument, the same as Materialteileart here and
			// Sprache in the second method.
			info.AddColumn("WKz", 0x0039, false, 0x0003, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("Bestellmenge", 0x003A, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));			
			info.AddColumn("AusfuehrungsArt", 0x003B, false, 0x0001, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("IstEinlastungTermin", 0x003C, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			info.AddColumn("IstBestelltTermin", 0x003D, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			info.AddColumn("IstGeliefertTermin", 0x003E, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			// PositionExtern is an Int32, while PositionExternPraefix and PositionExternSuffix are
			// Strings with 0x0009 each. PositionExternAnzeige further down is a String with
			// 0x000B.
			info.AddColumn("PositionExtern", 0x003F, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Int32));			
			info.AddColumn("PositionExternPraefix", 0x0040, false, 0x0009, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("PositionExternSuffix", 0x0041, false, 0x0009, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("Lieferausgangsmenge", 0x0042, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));			
			info.AddColumn("Transportzeittext", 0x0043, false, 0x000D, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("Transportzeit", 0x0044, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));			
			info.AddColumn("AusfuehrungsArtAG", 0x0045, false, 0x0001, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("AuspraegungID", 0x0046, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Int32));			
			info.AddColumn("PlatzID", 0x0047, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Int32));			
			info.AddColumn("BelPosIDRessourcenliste", 0x0048, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Int32));			
			info.AddColumn("Materialteileart", 0x0049, false, 0x0003, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("ZeitAbsolut", 0x004A, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Int32));			
			info.AddColumn("Schwundart", 0x004B, false, 0x0005, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("Schwund", 0x004C, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("IstCadFixPos", 0x004D, false, 0x0000, false, false, false, false, false, false, false, false, typeof(System.Int16));			
			// PositionCAD is a String with 0x0014. That value is shared by FormelID,
			// Fremdfertiger, BdeTerminalId, BdeMitarbeiter and, in the second method, the
			// Verursacher columns, Kostentraeger and Kostenstelle.
			info.AddColumn("PositionCAD", 0x004E, false, 0x0014, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("BelPosIdAP", 0x004F, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Int32));			
			info.AddColumn("RessourcenummerAP", 0x0050, false, 0x0032, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("Anzahl", 0x0051, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Int32));			
			info.AddColumn("FormelID", 0x0052, false, 0x0014, true, false, false, false, false, false, false, false, typeof(System.String));
			// DIM1, DIM2 and DIM3 are plain nullable-style Decimal columns with identical flags
			// and consecutive indexes 0x0053 to 0x0055.
			info.AddColumn("DIM1", 0x0053, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));			
			info.AddColumn("DIM2", 0x0054, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));			
			info.AddColumn("DIM3", 0x0055, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));			
			info.AddColumn("Projektlager", 0x0056, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Int32));			
			info.AddColumn("Fremdfertiger", 0x0057, false, 0x0014, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("Leistungsgrad", 0x0058, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("BdeTerminalId", 0x0059, false, 0x0014, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("BdeMitarbeiter", 0x005A, false, 0x0014, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("PKonfigPosID", 0x005B, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Int32));			
			// RessourceTypAg is Int16, whereas RessourceTyp near the top is a String with 0x0002.
			// Code that copies between the two columns has to convert the value; a direct
			// assignment does not carry over.
			info.AddColumn("RessourceTypAg", 0x005C, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Int16));			
			info.AddColumn("RessourceNummerAg", 0x005D, false, 0x001F, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("PositionExternAnzeige", 0x005E, false, 0x000B, true, false, false, false, false, false, false, false, typeof(System.String));			
			// KapazAnzahlMax, MindestmengeAG and Aktiv pass false as the fifth argument.
			// MindestmengeAG is the only Decimal in the file with that setting.
			info.AddColumn("KapazAnzahlMax", 0x005F, false, 0x0000, false, false, false, false, false, false, false, false, typeof(System.Int16));			
			info.AddColumn("MindestmengeAG", 0x0060, false, 0x0000, false, false, false, false, false, false, false, false, typeof(System.Decimal));			
			info.AddColumn("Aktiv", 0x0061, false, 0x0000, false, false, false, false, false, false, false, false, typeof(System.Int16));			
			// Timestamp is the only column in this method with true as the third and eighth
			// arguments, and the only Byte[] column. It closes the list at index 0x0062, the 99th
			// column.
			info.AddColumn("Timestamp", 0x0062, true, 0x0000, false, false, false, true, false, false, false, false, typeof(System.Byte[]));


			// The finished TableInfo is returned as ITableInfo. Callers see only the interface,
			// and nothing here keeps a reference to the object.
			return info;
		}

		/// <include file="doc\MainEntityTableInfo.doc.xml" path='doc/comment[@file="Main.cs" and @class="MainEntityTableInfo" and @name="GetInfoPpsFaBelege"]'/>
		public static ITableInfo GetInfoPpsFaBelegeProtokoll()
		{
			// Builds the second table's schema the same way, with a new TableInfo per call and the
			// same two constructor flags. The column order and indexes are independent of the
			// first method.
			TableInfo info = new TableInfo("ELBELORPpsFaBelegeProtokoll", true, true);
			
			// BelID, AenderungsIndex and Mandant are again the columns with true as the sixth
			// argument, and there are only three of them here, since no BelPosID column exists.
			// Mandant again alone sets the tenth argument, at index 0x0002 instead of 0x0003.
			info.AddColumn("BelID", 0x0000, false, 0x0000, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("AenderungsIndex", 0x0001, false, 0x0000, false, true, false, false, false, false, false, false, typeof(System.Int16));			
			info.AddColumn("Mandant", 0x0002, false, 0x0000, false, true, false, false, false, true, false, false, typeof(System.Int16));
			// Belegjahr (Int16) and Belegnummer (Int32) are ordinary columns with true as the
			// fifth argument, not part of the sixth-argument group above.
			info.AddColumn("Belegjahr", 0x0003, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Int16));			
			info.AddColumn("Belegnummer", 0x0004, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Int32));			
			info.AddColumn("Artikelnummer", 0x0005, false, 0x001F, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("Variante", 0x0006, false, 0x0004, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("Bezeichnung1", 0x0007, false, 0x0032, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("Bezeichnung2", 0x0008, false, 0x0032, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("Matchcode", 0x0009, false, 0x0032, true, false, false, false, false, false, false, false, typeof(System.String));			
			// Memo follows the same rule as Dimensionstext: a String with 0x0000 as the fourth
			// argument and true as the twelfth. DimText further down is the only other column like
			// it.
			info.AddColumn("Memo", 0x000A, false, 0x0000, true, false, false, false, false, false, false, true, typeof(System.String));			
			info.AddColumn("Zeichnungsnummer", 0x000B, false, 0x0032, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("Terminierung", 0x000C, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Int16));			
			info.AddColumn("Sollmenge", 0x000D, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));			
			info.AddColumn("Fertigungmenge", 0x000E, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));			
			info.AddColumn("Bestellmenge", 0x000F, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));			
			info.AddColumn("Istmenge", 0x0010, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("Sollstarttermin", 0x0011, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			info.AddColumn("Iststarttermin", 0x0012, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			info.AddColumn("Sollendtermin", 0x0013, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			info.AddColumn("Istendtermin", 0x0014, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			// VerursacherTyp gets 0x000A. VerursacherID, VerursacherPosID and VerursacherIDExtern
			// are Strings with 0x0014 each, even where the name suggests a numeric ID.
			info.AddColumn("VerursacherTyp", 0x0015, false, 0x000A, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("VerursacherID", 0x0016, false, 0x0014, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("VerursacherPosID", 0x0017, false, 0x0014, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("VerursacherIDExtern", 0x0018, false, 0x0014, true, false, false, false, false, false, false, false, typeof(System.String));			
			// IstEingelastet, IstBegonnen and IstBeendet are Int16 flag columns passing false as
			// the fifth argument. IstGedruckt, IstGesperrt, IstCadFreigegeben, IstReaktiviert and
			// Aktiv below follow the same pattern.
			info.AddColumn("IstEingelastet", 0x0019, false, 0x0000, false, false, false, false, false, false, false, false, typeof(System.Int16));			
			info.AddColumn("IstBegonnen", 0x001A, false, 0x0000, false, false, false, false, false, false, false, false, typeof(System.Int16));			
			info.AddColumn("IstBeendet", 0x001B, false, 0x0000, false, false, false, false, false, false, false, false, typeof(System.Int16));			
			info.AddColumn("AuspraegungID", 0x001C, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Int32));			
			info.AddColumn("PlatzID", 0x001D, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Int32));			
			info.AddColumn("IstGedruckt", 0x001E, false, 0x0000, false, false, false, false, false, false, false, false, typeof(System.Int16));			
			info.AddColumn("AusfuehrungsArt", 0x001F, false, 0x0001, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("IstEinlastungTermin", 0x0020, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			info.AddColumn("IstBestelltTermin", 0x0021, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			info.AddColumn("IstGeliefertTermin", 0x0022, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			info.AddColumn("DimText", 0x0023, false, 0x0000, true, false, false, false, false, false, false, true, typeof(System.String));			
			info.AddColumn("Fertigungsart", 0x0024, false, 0x0002, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("ZeitAbsolut", 0x0025, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Int32));			
			info.AddColumn("IstGesperrt", 0x0026, false, 0x0000, false, false, false, false, false, false, false, false, typeof(System.Int16));			
			info.AddColumn("IstCadFreigegeben", 0x0027, false, 0x0000, false, false, false, false, false, false, false, false, typeof(System.Int16));			
			info.AddColumn("Projekt", 0x0028, false, 0x001F, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("Kostentraeger", 0x0029, false, 0x0014, true, false, false, false, false, false, false, false, typeof(System.String));			
			// KapBelegungPruefen is an Int16 like the Ist… flags, but it passes true as the fifth
			// argument. It does not share their setting.
			info.AddColumn("KapBelegungPruefen", 0x002A, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Int16));			
			info.AddColumn("Kostenstelle", 0x002B, false, 0x0014, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("IstReaktiviert", 0x002C, false, 0x0000, false, false, false, false, false, false, false, false, typeof(System.Int16));			
			// PKonfigPosID, AuspraegungID, PlatzID and ZeitAbsolut appear in both methods with the
			// same type and flags but different indexes.
			info.AddColumn("PKonfigPosID", 0x002D, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.Int32));			
			info.AddColumn("Sprache", 0x002E, false, 0x0003, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("Aktiv", 0x002F, false, 0x0000, false, false, false, false, false, false, false, false, typeof(System.Int16));			
			// AngelegtVon, GeaendertVon and ArchiviertVon pass 0x0080, the largest fourth argument
			// in the file. Each is followed by a DateTime column for the matching …Am value.
			info.AddColumn("AngelegtVon", 0x0030, false, 0x0080, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("AngelegtAm", 0x0031, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			info.AddColumn("GeaendertVon", 0x0032, false, 0x0080, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("GeaendertAm", 0x0033, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			info.AddColumn("ArchiviertVon", 0x0034, false, 0x0080, true, false, false, false, false, false, false, false, typeof(System.String));			
			info.AddColumn("ArchiviertAm", 0x0035, false, 0x0000, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			// Timestamp closes this list at index 0x0036, the 55th column, with the same arguments
			// and Byte[] type as in the first method.
			info.AddColumn("Timestamp", 0x0036, true, 0x0000, false, false, false, true, false, false, false, false, typeof(System.Byte[]));


			// Returns the populated schema as ITableInfo; each call hands back a separate object.
			return info;
		}


	}

}
